Imports ADODB

''' <summary>
''' Sends the entries that frmIntegracaoContabilidadeLancto analysed to accounting: into the
''' database of the SELTEZA accounting system that contab.bancoDados names (chart ctb_plano_contas,
''' monthly lots ctb_lotes, entries ctb_lancamentos) or, while ArquivoRm is open, as lines of the RM
''' import file. Each invoice, receipt or synthetic group is then marked exported.
''' </summary>
Module modContabilizacao

	''' <summary>While set, the Contabilizar routines write RM import lines here instead of posting.</summary>
	Friend ArquivoRm As IO.StreamWriter

	''' <summary>One entry: account, amount, side ("D" or "C") and history.</summary>
	Private Class LanctoContabil
		Public Conta As String
		Public Valor As Double
		Public Tipo As String
		Public Historico As String
	End Class

	''' <summary>
	''' The entries of one invoice, receipt or synthetic group, with their lot ("MMyyyy"), date and
	''' document, and the UPDATE (with its values) that marks the source rows exported.
	''' </summary>
	Private Class LoteContabil
		Public Lanctos As New List(Of LanctoContabil)
		Public Lote As String
		Public Data As Date
		Public Documento As String
		Public IdFatura As Object
		Public IdParcela As Object
		Public IdSubParcela As Object
		Public SqlMarcar As String
		Public Chave() As Object
	End Class

	Public Sub ContabilizarFatura(ByVal idFatura As String)
		Contabilizar(idFatura, Function() LanctosFatura(idFatura))
	End Sub

	Public Sub ContabilizarRecebimento(ByVal idFatura As String, ByVal idParcela As String, ByVal idSubParcela As String)
		Contabilizar(idFatura & "-" & idParcela & "-" & idSubParcela, Function() LanctosRecebimento(idFatura, idParcela, idSubParcela))
	End Sub

	''' <summary>
	''' One group of the synthetic analysis: the pending invoices of one type and concession in the
	''' lot's month, posted as one credit and one debit (and PIS/COFINS) with no invoice number.
	''' </summary>
	Public Sub ContabilizarFaturaSintetico(ByVal idConcessao As String, ByVal tipoFatura As String, ByVal lote As String, ByVal avcNumero As String, ByVal avcData As String, ByVal valorCofins As String, ByVal valorPis As String, ByVal valorTotal As String)
		Contabilizar(tipoFatura & " " & lote, Function() LanctosFaturaSintetico(idConcessao, tipoFatura, lote, avcNumero, avcData, valorCofins, valorPis, valorTotal))
	End Sub

	''' <summary>
	''' Posts the entries (or writes them to ArquivoRm), then marks the source rows exported. An
	''' error is shown and leaves them pending.
	''' </summary>
	Private Sub Contabilizar(ByVal documento As String, ByVal obter As Func(Of LoteContabil))
		Dim strRet As String
		Try
			Dim lote As LoteContabil = obter()
			strRet = If(ArquivoRm Is Nothing, Lancar(lote), EscreverRm(lote))
			If strRet = "" Then strRet = Executar(lote.SqlMarcar, lote.Chave)
		Catch ex As Exception
			strRet = ex.Message
		End Try
		If strRet <> "" Then
			MsgBox("Ocorreu um erro ao exportar " & documento & "!" & vbNewLine & vbNewLine & strRet, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
		End If
	End Sub

	''' <summary>Opens the lot when it is new and inserts the entries, in one call.</summary>
	Private Function Lancar(ByVal lote As LoteContabil) As String
		Dim banco As String = BancoContabil()
		Dim sql As String = "INSERT IGNORE INTO `" & banco & "`.`ctb_lotes` (`lote`) VALUES (?); "
		Dim valores As New List(Of Object) From {lote.Lote}

		For Each lancto As LanctoContabil In lote.Lanctos
			sql &= "INSERT INTO `" & banco & "`.`ctb_lancamentos` (`lote`, `data`, `conta`, `tipo`, `valor`, `historico`, `id_fatura`, `id_parcela`, `id_sub_parcela`) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?); "
			valores.AddRange({lote.Lote, lote.Data, lancto.Conta, lancto.Tipo, lancto.Valor, lancto.Historico, lote.IdFatura, lote.IdParcela, lote.IdSubParcela})
		Next

		Return Executar(sql, valores.ToArray())
	End Function

	''' <summary>
	''' Writes one RM import line an entry, in fixed-width fields: coligada, date, branch, document,
	''' debit account, credit account, amount (000000000000,00), history code, history complement,
	''' cost centre and origin lot. The widths come from GetCamposContabilizacaoRm; coligada and
	''' history code go as configured.
	''' </summary>
	Private Function EscreverRm(ByVal lote As LoteContabil) As String
		Dim tamanhoConta As String = "", tamanhoCentroCusto As String = "", tamanhoFilial As String = ""
		Dim tamanhoComplemento As String = "", tamanhoLote As String = "", tamanhoDocumento As String = ""
		Dim anoQuatroDigitos As Boolean

		GetCamposContabilizacaoRm(tamanhoConta, tamanhoCentroCusto, tamanhoFilial, tamanhoComplemento, tamanhoLote, tamanhoDocumento, anoQuatroDigitos)

		For Each lancto As LanctoContabil In lote.Lanctos
			ArquivoRm.WriteLine(GetConfig("contabilizacao.rm.codigoColigada") & _
				Format(lote.Data, If(anoQuatroDigitos, "dd/MM/yyyy", "dd/MM/yy")) & _
				Campo(GetConfig("contabilizacao.rm.filialLancamento"), tamanhoFilial) & _
				Campo(lote.Documento, tamanhoDocumento) & _
				Campo(If(lancto.Tipo = "D", lancto.Conta, ""), tamanhoConta) & _
				Campo(If(lancto.Tipo = "C", lancto.Conta, ""), tamanhoConta) & _
				Format(lancto.Valor, "000000000000.00") & _
				GetConfig("contabilizacao.rm.codigoHistorico") & _
				Campo(lancto.Historico, tamanhoComplemento) & _
				Campo(GetConfig("contabilizacao.rm.centroCusto"), tamanhoCentroCusto) & _
				Campo(GetConfig("contabilizacao.rm.numeroLote"), tamanhoLote))
		Next

		Return ""
	End Function

	''' <summary>Text cut or padded with spaces to a fixed width.</summary>
	Friend Function Campo(ByVal texto As String, ByVal tamanho As Integer) As String
		Return Left(texto, tamanho).PadRight(tamanho)
	End Function

	Private Function LanctosFatura(ByVal idFatura As String) As LoteContabil
		' The aliases are the fields that the contabilizacao.faturamento.* templates name.
		Dim rs As Recordset = Ler("SELECT `f`.*, `c`.`codigo_ons` AS `codigo_ons_usuaria`, `c`.`razao_social` AS `razao_social_usuaria` " & _
			"FROM `faturas` `f`, " & strTabelaClientes & " `c` WHERE `f`.`codigo_ons` = `c`.`codigo_ons` AND `f`.`id_fatura` = ?", CInt(idFatura))
		Dim l As New LoteContabil With {.Lote = Format(rs("mes_fatura").Value, "00") & rs("ano_fatura").Value, .Documento = idFatura, .IdFatura = CInt(idFatura)}

		l.Data = If(IsDBNull(rs("data_emissao").Value), DateSerial(rs("ano_fatura").Value, rs("mes_fatura").Value, 1), rs("data_emissao").Value)
		LanctosReceita(l, rs("id_concessao").Value, rs("tipo_fatura").Value, rs("valor_total").Value, rs("valor_pis").Value, rs("valor_cofins").Value, _
			ExpandirHistorico("contabilizacao.faturamento.mensagemFatura" & StrConv(rs("tipo_fatura").Value, VbStrConv.ProperCase), rs), _
			ExpandirHistorico("contabilizacao.faturamento.mensagemImpostoPis", rs), ExpandirHistorico("contabilizacao.faturamento.mensagemImpostoCofins", rs))
		l.SqlMarcar = "UPDATE `faturas` SET `data_exportacao_contabil` = NOW() WHERE `id_fatura` = ?"
		l.Chave = {l.IdFatura}
		Return l
	End Function

	Private Function LanctosFaturaSintetico(ByVal idConcessao As String, ByVal tipoFatura As String, ByVal lote As String, ByVal avcNumero As String, ByVal avcData As String, ByVal valorCofins As String, ByVal valorPis As String, ByVal valorTotal As String) As LoteContabil
		Dim historico As String = "Faturamento " & tipoFatura & " de " & Left(lote, 2) & "/" & Right(lote, 4) & ", AVC " & avcNumero & " de " & avcData & "."
		Dim l As New LoteContabil With {.Lote = lote, .Data = DateSerial(Right(lote, 4), Left(lote, 2), 1), .Documento = lote}

		LanctosReceita(l, idConcessao, tipoFatura, CDbl(valorTotal), CDbl(valorPis), CDbl(valorCofins), historico, "PIS - " & historico, "COFINS - " & historico)
		l.SqlMarcar = "UPDATE `faturas` SET `data_exportacao_contabil` = NOW() WHERE `id_concessao` = ? AND `tipo_fatura` = ? AND `mes_fatura` = ? AND `ano_fatura` = ? AND `flag_cancelada` = 'N' AND `data_exportacao_contabil` IS NULL"
		l.Chave = {CInt(idConcessao), tipoFatura, CInt(Left(lote, 2)), CInt(Right(lote, 4))}
		Return l
	End Function

	''' <summary>
	''' The entries that the analysis computes for an invoice or synthetic group: the total credited
	''' and debited on the accounts of its type and, with contabilizacao.contabilizarPisCofins, PIS
	''' and COFINS the same way.
	''' </summary>
	Private Sub LanctosReceita(ByVal l As LoteContabil, ByVal idConcessao As Object, ByVal tipoFatura As String, ByVal total As Double, ByVal pis As Double, ByVal cofins As Double, ByVal historico As String, ByVal historicoPis As String, ByVal historicoCofins As String)
		Dim rsConcessao As Recordset = Ler("SELECT * FROM `concessoes` WHERE `id` = ?", idConcessao)
		Dim sufixo As String = SufixoConta(tipoFatura)

		If sufixo <> "" Then
			Lancto(l, rsConcessao("conta_fat_cred_" & sufixo).Value, total, "C", historico)
			Lancto(l, rsConcessao("conta_fat_deb_" & sufixo).Value, total, "D", historico)
		End If
		If GetConfig("contabilizacao.contabilizarPisCofins", False, False) Then
			Lancto(l, rsConcessao("conta_fat_cred_pis").Value, pis, "C", historicoPis)
			Lancto(l, rsConcessao("conta_fat_deb_pis").Value, pis, "D", historicoPis)
			Lancto(l, rsConcessao("conta_fat_cred_cofins").Value, cofins, "C", historicoCofins)
			Lancto(l, rsConcessao("conta_fat_deb_cofins").Value, cofins, "D", historicoCofins)
		End If
	End Sub

	''' <summary>
	''' The entries that the analysis computes for a receipt: the parcel credited on the account of
	''' its type, the amount paid debited on the bank, withheld taxes debited on their accounts, and
	''' the difference (paid plus taxes minus parcel) as a rounding gain or loss within
	''' fatura.toleranciaArredondamento, a return above it; below it the credit is cut to what came in.
	''' </summary>
	Private Function LanctosRecebimento(ByVal idFatura As String, ByVal idParcela As String, ByVal idSubParcela As String) As LoteContabil
		' The aliases are the fields that the contabilizacao.arrecadacao.* templates name.
		Dim rs As Recordset = Ler("SELECT `p`.*, `f`.`tipo_fatura`, `f`.`id_concessao`, `c`.`razao_social`, `b`.`id` AS `conta_banco`, `b`.`nome` " & _
			"FROM " & strTabelaClientes & " `c`, `faturas` `f`, `faturas_det` `p`, `bancos` `b` " & _
			"WHERE `c`.`codigo_ons` = `f`.`codigo_ons` AND `f`.`id_fatura` = `p`.`id_fatura` AND `p`.`conta_contabil` = `b`.`id` " & _
			"AND `p`.`id_fatura` = ? AND `p`.`id_parcela` = ? AND `p`.`id_sub_parcela` = ?", CInt(idFatura), CInt(idParcela), CInt(idSubParcela))
		Dim rsConcessao As Recordset = Ler("SELECT * FROM `concessoes` WHERE `id` = ?", rs("id_concessao").Value)
		Dim rsImposto As New Recordset
		Dim impostos As New Dictionary(Of String, LanctoContabil)
		Dim historico As String = ExpandirHistorico("contabilizacao.arrecadacao.mensagemFatura" & StrConv(rs("tipo_fatura").Value, VbStrConv.ProperCase), rs)
		Dim sufixo As String = SufixoConta(rs("tipo_fatura").Value)
		Dim valorPago As Double = rs("valor_pago").Value
		Dim valorCredito As Double = rs("valor_parcela").Value
		Dim tolerancia As Double = GetConfig("fatura.toleranciaArredondamento", 0.0, False)
		Dim l As New LoteContabil With {.Lote = Format(rs("data_pagamento").Value, "MMyyyy"), .Data = rs("data_pagamento").Value, .Documento = idFatura, _
			.IdFatura = CInt(idFatura), .IdParcela = CInt(idParcela), .IdSubParcela = CInt(idSubParcela)}

		' As in the analysis, taxes are read by invoice and parcel, and the last row of a type wins.
		If rs("valor_retido").Value > 0 AndAlso Consultar("SELECT * FROM `faturas_impostos` WHERE `id_fatura` = ? AND `id_parcela` = ?", rsImposto, l.IdFatura, l.IdParcela) = "" Then
			Do While Not rsImposto.EOF
				If {"COFINS", "CSLL", "IRRF", "PIS"}.Contains(rsImposto("tipo").Value) Then
					impostos(rsImposto("tipo").Value) = New LanctoContabil With {.Conta = rsImposto("conta_contabil").Value, .Valor = rsImposto("valor").Value, .Tipo = "D", .Historico = historico}
				End If
				rsImposto.MoveNext()
			Loop
		End If

		Dim totalImpostos As Double = impostos.Values.Sum(Function(i) i.Valor)
		Dim diferenca As Double = Math.Round(valorPago + totalImpostos - valorCredito, 2)

		If diferenca < -tolerancia Then valorCredito = valorPago + totalImpostos
		If sufixo <> "" Then Lancto(l, rsConcessao("conta_arrec_cred_" & sufixo).Value, valorCredito, "C", historico)
		If diferenca < 0 And diferenca >= -tolerancia Then
			Lancto(l, rsConcessao("conta_arrec_deb_arred_perda").Value, -diferenca, "D", ExpandirHistorico("contabilizacao.arrecadacao.mensagemArredondamentoPrejuizo", rs))
		ElseIf diferenca > 0 And diferenca <= tolerancia Then
			Lancto(l, rsConcessao("conta_arrec_cred_arred_ganho").Value, diferenca, "C", ExpandirHistorico("contabilizacao.arrecadacao.mensagemArredondamentoLucro", rs))
		ElseIf diferenca > tolerancia Then
			Lancto(l, rsConcessao("conta_arrec_cred_devolucao").Value, diferenca, "C", ExpandirHistorico("contabilizacao.arrecadacao.mensagemDevolucao", rs))
		End If
		Lancto(l, "111.01.2.0.00." & rs("conta_banco").Value, valorPago, "D", historico)
		l.Lanctos.AddRange(impostos.Values.Where(Function(i) i.Valor > 0))

		l.SqlMarcar = "UPDATE `faturas_det` SET `data_exportacao_contabil` = NOW() WHERE `id_fatura` = ? AND `id_parcela` = ? AND `id_sub_parcela` = ?"
		l.Chave = {l.IdFatura, l.IdParcela, l.IdSubParcela}
		Return l
	End Function

	''' <summary>Adds an entry; a zero amount adds none, as in the analysis.</summary>
	Private Sub Lancto(ByVal l As LoteContabil, ByVal conta As String, ByVal valor As Double, ByVal tipo As String, ByVal historico As String)
		If valor > 0 Then l.Lanctos.Add(New LanctoContabil With {.Conta = conta, .Valor = valor, .Tipo = tipo, .Historico = historico})
	End Sub

	''' <summary>The suffix of the concession's account columns for an invoice type, "" for an unknown type.</summary>
	Private Function SufixoConta(ByVal tipoFatura As String) As String
		Select Case LCase(tipoFatura)
			Case "avc"
				Return "rede_basica"
			Case "cct", "juros", "avulsa"
				Return LCase(tipoFatura)
		End Select
		Return ""
	End Function

	''' <summary>
	''' The setting's template expanded over the row. A field the row lacks or holds as NULL leaves
	''' the template unexpanded.
	''' </summary>
	Private Function ExpandirHistorico(ByVal chave As String, ByVal rs As Recordset) As String
		Try
			Return LocalizaCampoDescricao(GetConfig(chave), rs)
		Catch ex As Exception
			Return GetConfig(chave)
		End Try
	End Function

	''' <summary>The first row of a query; no row or an error is thrown as an exception.</summary>
	Private Function Ler(ByVal sql As String, ByVal ParamArray valores() As Object) As Recordset
		Dim rs As New Recordset
		Dim strRet As String = Consultar(sql, rs, valores)
		If strRet = "-1" Then strRet = "Registro não encontrado."
		If strRet <> "" Then Throw New Exception(strRet)
		Return rs
	End Function

	''' <summary>The accounting database; a missing setting is created with its usual default.</summary>
	Private Function BancoContabil() As String
		Return GetConfig("contab.bancoDados", "contabw", True)
	End Function

	''' <summary>The account's name in the accounting chart, or "" when it is missing or cannot be read.</summary>
	Public Function GetNomeContaContabil(ByVal conta As String) As String
		Dim rs As New Recordset
		If Consultar("SELECT `descricao` FROM `" & BancoContabil() & "`.`ctb_plano_contas` WHERE `conta` = ?", rs, conta) = "" Then
			Return rs("descricao").Value.ToString
		End If
		Return ""
	End Function

	''' <summary>
	''' The entries of one analysis go to one monthly lot: the invoices' month (dataLote) or the
	''' month of the receipt period, which must not span two months. Without contabilizacao.rm the
	''' lot must not be closed in the accounting database; with it the lot is the file's numeroLote.
	''' The reason of a refusal shows only with exibirMensagem.
	''' </summary>
	Public Function VerificaLote(ByVal dataLote As Date, ByVal dtInicial As Date, ByVal dtFinal As Date, ByVal faturamento As Boolean, ByVal exibirMensagem As Boolean) As Boolean
		Dim rs As New Recordset
		Dim lote As Date = If(faturamento, dataLote, dtInicial)
		Dim mensagem As String = ""
		Dim strRet As String

		If Not faturamento And Format(dtFinal, "MMyyyy") <> Format(lote, "MMyyyy") Then
			mensagem = "O período do recebimento deve estar dentro de um mesmo mês, pois cada mês é um lote contábil."
		ElseIf Not GetConfig("contabilizacao.rm", False, False) Then
			strRet = Consultar("SELECT `fechado` FROM `" & BancoContabil() & "`.`ctb_lotes` WHERE `lote` = ?", rs, Format(lote, "MMyyyy"))
			If strRet = "" AndAlso rs("fechado").Value = "S" Then
				mensagem = "O lote " & Format(lote, "MM/yyyy") & " já foi fechado no sistema contábil."
			ElseIf strRet <> "" And strRet <> "-1" Then
				mensagem = "Ocorreu um erro ao verificar o lote contábil!" & vbNewLine & vbNewLine & strRet
			End If
		End If

		If mensagem <> "" And exibirMensagem Then
			MsgBox(mensagem & vbNewLine & vbNewLine & "Impossível exportar!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
		End If
		Return mensagem = ""
	End Function

	''' <summary>
	''' Removes the entries that the analytic export posted for an invoice (no parcel) or a receipt.
	''' Returns "" or the error text.
	''' </summary>
	Friend Function EstornarLancamentos(ByVal idFatura As Integer, ByVal idParcela As Object, ByVal idSubParcela As Object) As String
		Return Executar("DELETE FROM `" & BancoContabil() & "`.`ctb_lancamentos` WHERE `id_fatura` = ? AND `id_parcela` <=> ? AND `id_sub_parcela` <=> ?", idFatura, idParcela, idSubParcela)
	End Function

End Module
