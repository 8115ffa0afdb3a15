''' <summary>
''' Settles the AVC parcels paid in the "(Baixa Automática).xls" sheet that frmGerarAvcPisCofins
''' makes, one BaixarParcela per paid parcel, and logs what it did and what it refused.
''' </summary>
Public Class frmBaixaAutomatica

	' Column letters of each field for parcels 1 to 3 when the importacao.avcBaixa.coluna* setting
	' is missing, the same defaults frmManutencaoParametrosConfiguracao writes.
	Private ReadOnly colunasPadrao As New Dictionary(Of String, String()) From {
		{"Parcela", {"J", "P", "V"}}, {"Pago", {"K", "Q", "W"}}, {"Retencao", {"L", "R", "X"}},
		{"Diferenca", {"M", "S", "Y"}}, {"Banco", {"N", "T", "Z"}}, {"Data", {"O", "U", "AA"}}}

	''' <summary>
	''' GetInicioAvc calls this by name through CallByName, so it stays public with one argument.
	''' </summary>
	Public Sub AddLog(ByVal pMensagem As String)
		txtLog.AppendText(pMensagem & vbNewLine)
	End Sub

	''' <summary>
	''' The form must be shown with an owner, because Owner is used here without a check.
	''' </summary>
	Private Sub frmBaixaAutomatica_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmBaixaAutomatica_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If Not e.Control And e.KeyCode = Keys.Escape Then
			e.SuppressKeyPress = True
			btFechar.PerformClick()
		End If
	End Sub

	Private Sub frmBaixaAutomatica_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Dim rs As New ADODB.Recordset

		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()

		If Consultar("SELECT `avc_numero` FROM `faturas` WHERE `avc_numero` > 0 AND `flag_cancelada` = 'N' GROUP BY `avc_numero` ORDER BY `avc_numero`", rs) = "" Then
			While Not rs.EOF
				cbAvc.Items.Add(rs.Fields("avc_numero").Value)
				rs.MoveNext()
			End While
		End If
	End Sub

	Private Sub btFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	Private Sub btLocalizarPlanilha_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLocalizarPlanilha.Click
		If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
			txtCaminhoPlanilha.Text = OpenFileDialog1.FileName
		End If
	End Sub

	Private Sub btProcessar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btProcessar.Click
		Dim ef As New GemBox.Spreadsheet.ExcelFile
		Dim colunas As New Dictionary(Of String, String())
		Dim linha As Integer
		Dim codigoOns As Integer

		If txtCaminhoPlanilha.Text = "" Then
			MsgBox("Por favor, selecione a planilha de baixa automática!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		If cbAvc.SelectedIndex = -1 Then
			MsgBox("Por favor, selecione um AVC na lista!", MsgBoxStyle.Exclamation)
			cbAvc.Select()
			Exit Sub
		End If

		txtLog.Clear()
		' Zero-based index of the first detail row; on a load failure GetInicioAvc has already logged.
		linha = GetInicioAvc(txtCaminhoPlanilha.Text, Me)
		If linha = -1 Then Exit Sub
		ef.LoadXls(txtCaminhoPlanilha.Text)

		For Each campo As String In colunasPadrao.Keys
			colunas(campo) = colunasPadrao(campo).Select(Function(padrao, i) CStr(GetConfig("importacao.avcBaixa.coluna" & campo & (i + 1), padrao))).ToArray()
		Next

		Dim aguarde As New frmAguarde
		aguarde.Show(Me)

		' As in frmGerarAvcPisCofins, the rows end at the first whose code in column A is not a
		' nonzero number, which leaves out the SUM row.
		While Val(ef.Worksheets(0).Cells(linha, 0).Value & "") <> 0
			codigoOns = Val(ef.Worksheets(0).Cells(linha, 0).Value & "")
			For parcela As Integer = 1 To 3
				Dim p As Integer = parcela, l As Integer = linha
				Dim valor As Func(Of String, Object) = Function(campo) ef.Worksheets(0).Cells(colunas(campo)(p - 1) & (l + 1)).Value
				If Numero(valor("Pago")) > 0 Then
					AddLog("Linha " & (linha + 1) & ", cliente " & codigoOns & " (" & GetSiglaCliente(codigoOns) & "), parcela " & parcela & ": " & BaixarParcelaAvc(codigoOns, parcela, valor))
				End If
			Next
			linha += 1
		End While

		aguarde.Close()
		MsgBox("Concluído!", MsgBoxStyle.Information)
	End Sub

	''' <summary>
	''' Settles sub-instalment 1 of parcel pParcela of the client's invoice in the chosen AVC with the
	''' values pValor reads from the sheet, and returns the text to log. A shortfall becomes the next
	''' sub-instalment.
	''' </summary>
	Private Function BaixarParcelaAvc(ByVal pCodigoOns As Integer, ByVal pParcela As Integer, ByVal pValor As Func(Of String, Object)) As String
		Dim rs As New ADODB.Recordset
		Dim idFatura As Integer
		Dim strBanco As String = pValor("Banco") & ""
		Dim dataPagamento As Object = pValor("Data")
		Dim strBloqueio As String
		Dim valorRetido As Double = 0

		If Consultar("SELECT `f`.`id_fatura`, `f`.`id_concessao`, `p`.`valor_parcela`, `p`.`data_vencimento` " & _
					 "FROM `faturas` `f`, `faturas_det` `p` " & _
					 "WHERE `f`.`id_fatura` = `p`.`id_fatura` AND `f`.`avc_numero` = ? AND `f`.`codigo_ons` = ? AND `f`.`flag_cancelada` = 'N' " & _
					 "AND `p`.`id_parcela` = ? AND `p`.`id_sub_parcela` = 1", rs, cbAvc.SelectedItem, pCodigoOns, pParcela) <> "" Then
			Return "recusada, a parcela não foi localizada no AVC " & cbAvc.Text & "."
		End If
		idFatura = rs.Fields("id_fatura").Value

		If Not BancoExiste(strBanco) Then
			Return "recusada, o banco '" & strBanco & "' não está cadastrado."
		End If

		' A date typed into the sheet is a day number; a text date is read in the current culture.
		If IsNumeric(dataPagamento) Then
			dataPagamento = DateTime.FromOADate(CDbl(dataPagamento))
		ElseIf Not IsDate(dataPagamento) Then
			Return "recusada, a data de pagamento é inválida."
		End If

		strBloqueio = IsParcelaBloqueada(idFatura, pParcela, 1, "PC")
		If strBloqueio <> "" Then
			Return "recusada, fatura " & Format(idFatura, "000000") & ":" & Replace(strBloqueio.TrimEnd(), vbNewLine, "")
		End If

		' With retention, the DIF column holds the parcel net of the withheld taxes.
		If LCase(pValor("Retencao") & "") = "s" Then
			valorRetido = Math.Round(Numero(pValor("Parcela")) - Numero(pValor("Diferenca")), 2)
		End If

		BaixarParcela(rs.Fields("id_concessao").Value, idFatura, pParcela, 1, Numero(pValor("Pago")), valorRetido, _
					  rs.Fields("valor_parcela").Value, True, CDate(dataPagamento), rs.Fields("data_vencimento").Value, strBanco, "AUTOMATICA")

		Return "baixa de " & Format(Numero(pValor("Pago")), "Standard") & " efetuada na fatura " & Format(idFatura, "000000") & "."
	End Function

	Private Function Numero(ByVal pValor As Object) As Double
		Return If(IsNumeric(pValor), CDbl(pValor), 0)
	End Function

End Class
