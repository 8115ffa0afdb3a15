''' <summary>
''' Imports the ONS AVC spreadsheet (.xls): one 'avc' invoice per client row, with its three
''' parcels. The columns come from the importacao.avc.coluna* settings. Analisar lists what would
''' be imported without writing anything.
''' </summary>
Public Class frmImportarAvc

	''' <summary>
	''' Called by GetInicioAvc (through CallByName) with the reason the file could not be read, and
	''' by the import with each refused row.
	''' </summary>
	Public Sub AddLog(ByVal pMensagem As String)
		lbLog.Items.Add("[" & Format(Now, "HH:mm:ss") & "] " & pMensagem)
		lbLog.SelectedIndex = lbLog.Items.Count - 1
	End Sub

	Private Sub frmImportarAvc_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmImportarAvc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then
			e.SuppressKeyPress = True
			btFechar.PerformClick()
		End If
	End Sub

	Private Sub frmImportarAvc_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
		' The AVC is usually imported in the month after its competence.
		dtpCompetencia.Value = DateSerial(Now.Year, Now.Month - 1, 1)
		dtpDataAvc.Value = Now
		FillComboConcessoes(cbContratoConcessao, False)
	End Sub

	Private Sub btAnalisar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAnalisar.Click
		Importar(True)
	End Sub

	Private Sub btImportar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btImportar.Click
		Importar(False)
	End Sub

	Private Sub btFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	Private Sub txtArquivo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArquivo.Click
		If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
			txtArquivo.Text = OpenFileDialog1.FileName
		End If
	End Sub

	Private Sub txtNumeroAvc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNumeroAvc.KeyPress
		SomenteInteger(e.KeyChar, txtNumeroAvc, False)
	End Sub

	Private Sub cbContratoConcessao_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbContratoConcessao.SelectedIndexChanged
		Dim rst As New ADODB.Recordset
		If Consultar("SELECT `id` FROM `concessoes` WHERE `contrato` = ?", rst, cbContratoConcessao.Text) = "" Then
			txtCodigoConcessao.Text = rst("id").Value
		Else
			txtCodigoConcessao.Clear()
		End If
	End Sub

	''' <summary>
	''' Reads the rows from the one GetInicioAvc finds down to the first row whose code column is
	''' not a number. A client that does not exist, or one that already has a live invoice of this
	''' AVC, is logged and skipped. With fatura.pisCofins on, PIS and COFINS are grossed up on the
	''' Total column at the competence's rates and spread over the parcels in their proportion;
	''' the third parcel takes the rounding. Parcels fall due on the 15th and 25th of the month
	''' after the competence and on the 5th of the month after that.
	''' </summary>
	Private Sub Importar(ByVal pAnalisar As Boolean)
		If txtArquivo.Text = "" Then
			MsgBox("Por favor, selecione a planilha de AVC!", MsgBoxStyle.Exclamation)
			If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then txtArquivo.Text = OpenFileDialog1.FileName
			Exit Sub
		ElseIf txtNumeroAvc.Text = "" Then
			MsgBox("Por favor, informe o número da AVC!", MsgBoxStyle.Exclamation)
			txtNumeroAvc.Select()
			Exit Sub
		ElseIf txtCodigoConcessao.Text = "" Then
			MsgBox("Por favor, selecione uma concessão!", MsgBoxStyle.Exclamation)
			cbContratoConcessao.Select()
			Exit Sub
		End If

		lvFaturas.Items.Clear()
		lbLog.Items.Clear()
		Dim linha As Integer = GetInicioAvc(txtArquivo.Text, Me)
		If linha = -1 Then Exit Sub

		Dim ef As New GemBox.Spreadsheet.ExcelFile
		ef.LoadXls(txtArquivo.Text)
		Dim planilha As GemBox.Spreadsheet.ExcelWorksheet = ef.Worksheets(0)
		' Cells are named by column letter and one-based row, so the zero-based row is moved by one.
		' A missing setting falls back to its default letter.
		Dim Celula = Function(pColuna As String, pPadrao As String) planilha.Cells(GetConfig("importacao.avc.coluna" & pColuna, pPadrao, False) & linha + 1).Value
		Dim rstFatura As New ADODB.Recordset

		Dim numeroAvc As Integer = CInt(txtNumeroAvc.Text)
		Dim competencia As Date = dtpCompetencia.Value
		Dim incluirPisCofins As Boolean = GetConfig("fatura.pisCofins", False, False)
		Dim aliquotaPis, aliquotaCofins As Double
		If incluirPisCofins Then
			aliquotaPis = GetAliquotaPisCofins("PIS", Format(competencia, "MM/yyyy"))
			aliquotaCofins = GetAliquotaPisCofins("COFINS", Format(competencia, "MM/yyyy"))
		End If
		Dim vencimentos() As Date = {DateSerial(competencia.Year, competencia.Month + 1, 15), DateSerial(competencia.Year, competencia.Month + 1, 25), DateSerial(competencia.Year, competencia.Month + 2, 5)}

		Do While Val(Celula("Codigo", "A")) <> 0
			Dim codigoOns As Integer = CInt(Celula("Codigo", "A"))
			Dim total As Double = CDbl(Celula("Total", "M"))
			Dim valorPis, valorCofins As Double
			If incluirPisCofins Then
				valorPis = Math.Round(GetPisCofins(total, aliquotaPis, aliquotaCofins, "PIS"), 2)
				valorCofins = Math.Round(GetPisCofins(total, aliquotaPis, aliquotaCofins, "COFINS"), 2)
			End If
			Dim valorTotal As Double = Math.Round(total + valorPis + valorCofins, 2)
			Dim situacao As String = IIf(pAnalisar, "A importar", "Importada")

			If Not ClienteExiste(codigoOns) Then
				situacao = "Cliente não cadastrado"
				AddLog("O cliente " & codigoOns & " não existe!")
			ElseIf Consultar("SELECT `id_fatura` FROM `faturas` WHERE `avc_numero` = ? AND `codigo_ons` = ? AND `flag_cancelada` = 'N'", rstFatura, numeroAvc, codigoOns) = "" Then
				situacao = "Já importada"
				AddLog("A fatura do cliente " & codigoOns & " na AVC " & numeroAvc & " já foi importada!")
			ElseIf Not pAnalisar Then
				Dim strErro As String = Executar("INSERT INTO `faturas` SET `id_concessao` = ?, `codigo_ons` = ?, `avc_numero` = ?, `avc_data` = ?, " &
												 "`mes_fatura` = ?, `ano_fatura` = ?, `valor_rede_basica` = ?, `valor_rede_fronteira` = ?, `valor_quota_proinfa` = ?, " &
												 "`valor_quota_ccc_interligado` = ?, `valor_quota_ccc_isolado` = ?, `valor_quota_cde` = ?, `aliquota_pis` = ?, `valor_pis` = ?, " &
												 "`aliquota_cofins` = ?, `valor_cofins` = ?, `valor_total` = ?, `qtde_parcelas` = 3, `data_emissao` = ?, `tipo_fatura` = 'avc', " &
												 "`flag_pis_cofins` = ?, `flag_cancelada` = 'N', `id_usuario` = ?, `data_hora_usuario` = ?",
												 CInt(txtCodigoConcessao.Text), codigoOns, numeroAvc, dtpDataAvc.Value.Date, competencia.Month, competencia.Year,
												 CDbl(Celula("RedeBasica", "D")), CDbl(Celula("TotalDeFronteira", "E")), CDbl(Celula("QuotaProinfa", "F")), CDbl(Celula("QuotaCccSistInterligado", "G")),
												 CDbl(Celula("QuotaCccSistIsolado", "H")), CDbl(Celula("QuotaCde", "I")), aliquotaPis, valorPis, aliquotaCofins, valorCofins, valorTotal,
												 Now.Date, IIf(incluirPisCofins, "S", "N"), usuario.id, Now)
				If strErro = "" Then
					Dim idFatura As Integer = GetLastInsertID("faturas")
					Dim restante As Double = valorTotal
					For parcela As Integer = 1 To 3
						Dim valorParcela As Double = IIf(parcela = 3, restante, Math.Round(CDbl(Celula("Parcela" & parcela, Mid("JKL", parcela, 1))) * IIf(total = 0, 1, valorTotal / total), 2))
						restante = Math.Round(restante - valorParcela, 2)
						If strErro = "" Then strErro = Executar("INSERT INTO `faturas_det` SET `id_fatura` = ?, `id_parcela` = ?, `id_sub_parcela` = 1, `valor_parcela` = ?, " &
																"`data_vencimento` = ?, `data_criacao` = ?, `id_usuario` = ?, `data_hora_usuario` = ?",
																idFatura, parcela, valorParcela, vencimentos(parcela - 1), Now.Date, usuario.id, Now)
					Next
				End If
				If strErro <> "" Then
					situacao = "Erro"
					AddLog("Ocorreu um erro ao importar a fatura do cliente " & codigoOns & "! " & strErro)
				End If
			End If

			lvFaturas.Items.Add(codigoOns)
			lvFaturas.Items(lvFaturas.Items.Count - 1).SubItems.Add(GetSiglaCliente(codigoOns))
			lvFaturas.Items(lvFaturas.Items.Count - 1).SubItems.Add(Format(valorTotal, "Standard"))
			lvFaturas.Items(lvFaturas.Items.Count - 1).SubItems.Add(situacao)
			linha += 1
			Application.DoEvents()
		Loop

		MsgBox(IIf(pAnalisar, "Análise ", "Importação ") & "concluída!", MsgBoxStyle.Information)
	End Sub

End Class
