' SHELL: to be replaced by the real module.
Module modContabilizacao
	Public Sub ContabilizarFatura(ByVal idFatura As String)
	End Sub
	Public Sub ContabilizarRecebimento(ByVal idFatura As String, ByVal idParcela As String, ByVal idSubParcela As String)
	End Sub
	Public Sub ContabilizarFaturaSintetico(ByVal idConcessao As String, ByVal tipoFatura As String, ByVal lote As String, ByVal avcNumero As String, ByVal avcData As String, ByVal valorCofins As String, ByVal valorPis As String, ByVal valorTotal As String)
	End Sub
	Public Function GetNomeContaContabil(ByVal conta As String) As String
		Return ""
	End Function
	Public Function VerificaLote(ByVal dataLote As Date, ByVal dtInicial As Date, ByVal dtFinal As Date, ByVal faturamento As Boolean, ByVal exibirMensagem As Boolean) As Boolean
		Return False
	End Function
End Module
