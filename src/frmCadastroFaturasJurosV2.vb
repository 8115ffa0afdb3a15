''' <summary>
''' Interest invoices (tipo_fatura 'juros'): the late-payment interest on one parcel of another
''' invoice, that parcel's value corrected by the IGP-M of the months of delay. The invoice has a
''' single parcel, 01-1, and keeps the late parcel in juros_id_fatura_ref, juros_id_parcela_ref and
''' juros_id_sub_parcela_ref, which GetFaturaHtml prints in its history text.
''' </summary>
Public Class frmCadastroFaturasJurosV2

	Private Sub frmCadastroFaturasJurosV2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmCadastroFaturasJurosV2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.Control Then
			Select Case e.KeyCode
				Case Keys.N : e.SuppressKeyPress = True : btNova.PerformClick()
				Case Keys.S : e.SuppressKeyPress = True : btSalvar.PerformClick()
				Case Keys.L : e.SuppressKeyPress = True : btLocalizar.PerformClick()
			End Select
		Else
			Select Case e.KeyCode
				Case Keys.F3 : e.SuppressKeyPress = True : btLocalizar.PerformClick()
				Case Keys.Escape : e.SuppressKeyPress = True : btFechar.PerformClick()
			End Select
		End If
	End Sub

	Private Sub frmCadastroFaturasJurosV2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
		LimparCampos()
	End Sub

	Private Sub btNova_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btNova.Click
		LimparCampos()
	End Sub

	Private Sub btFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	Private Sub btLocalizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLocalizar.Click
		' Only interest invoices that are not cancelled are listed.
		PesquisarFaturasJuros(Me, "LocalizarFatura", "`tipo_fatura` = 'juros' AND `flag_cancelada` = 'N'")
	End Sub

	''' <summary>
	''' Empties every box. Salvar and Calcular are turned back on, since a blocked invoice turns
	''' them off.
	''' </summary>
	Private Sub LimparCampos()
		txtId.Clear()
		txtIdFatura.Clear()
		dtpCompetencia.Value = DateSerial(Now.Year, Now.Month, 1)
		dtpDataEmissao.Value = Now
		' A single parcel falls due on the 25th of the next month, as on the avulsa invoices.
		dtpDataVencimento.Value = DateSerial(Now.Year, Now.Month + 1, 25)
		txtIdFaturaRef.Clear()
		txtIdParcelaRef.Text = "1"
		txtIdSubParcelaRef.Text = "1"
		LimparParcelaRef()
		btSalvar.Enabled = True
		btCalcular.Enabled = True
		txtIdFatura.Select()
	End Sub

	''' <summary>
	''' The amounts belong to the parcel, so they are zeroed with it and Salvar waits for Calcular.
	''' </summary>
	Private Sub LimparParcelaRef()
		txtValorCorrecao.Text = "0,00"
		txtValorJuros.Text = "0,00"
		txtValorTotal.Text = "0,00"
		txtCodigoConcessao.Clear()
		txtCodigoOns.Clear()
		txtRazaoSocial.Clear()
		txtVencimentoRef.Clear()
		txtValorRef.Clear()
		dtpDataPagamento.Value = Now
	End Sub

	''' <summary>
	''' Loads an interest invoice and its parcel. A cancelled invoice, or one whose parcel is paid
	''' or exported to accounting, is shown but cannot be saved or recalculated.
	''' </summary>
	Public Sub LocalizarFatura(ByVal pIdFatura As Integer)
		Dim rst As New ADODB.Recordset
		Dim strErro As String = Consultar("SELECT `f`.*, `p`.`data_vencimento` FROM `faturas` `f`, `faturas_det` `p` " &
										  "WHERE `p`.`id_fatura` = `f`.`id_fatura` AND `p`.`id_parcela` = 1 AND `p`.`id_sub_parcela` = 1 " &
										  "AND `f`.`id_fatura` = ? AND `f`.`tipo_fatura` = 'juros'", rst, pIdFatura)

		If strErro = "-1" Then
			MsgBox("A fatura especificada não existe ou não é uma fatura de juros!", MsgBoxStyle.Exclamation)
			LimparCampos()
			Exit Sub
		ElseIf strErro <> "" Then
			MsgBox("Ocorreu um erro ao localizar a fatura especificada!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		txtId.Text = pIdFatura
		txtIdFatura.Text = Format(pIdFatura, "00000")
		dtpCompetencia.Value = DateSerial(rst("ano_fatura").Value, rst("mes_fatura").Value, 1)
		dtpDataEmissao.Value = rst("data_emissao").Value
		dtpDataVencimento.Value = rst("data_vencimento").Value
		txtIdFaturaRef.Text = rst("juros_id_fatura_ref").Value & ""
		txtIdParcelaRef.Text = rst("juros_id_parcela_ref").Value & ""
		txtIdSubParcelaRef.Text = rst("juros_id_sub_parcela_ref").Value & ""
		If txtIdFaturaRef.Text <> "" Then LocalizarParcela(txtIdFaturaRef.Text, txtIdParcelaRef.Text, txtIdSubParcelaRef.Text)
		' Only the total is stored, so the correction and interest boxes stay empty until
		' Calcular runs again.
		txtValorCorrecao.Clear()
		txtValorJuros.Clear()
		txtValorTotal.Text = Format(rst("valor_total").Value, "Standard")

		Dim motivo As String = ""
		If IsFaturaCancelada(pIdFatura) Then
			motivo = "A fatura especificada está cancelada!"
		ElseIf IsFaturaBloqueadaPar(pIdFatura) Then
			motivo = "A parcela da fatura especificada já foi quitada ou contabilizada!"
		End If
		If motivo <> "" Then MsgBox(motivo & vbCrLf & vbCrLf & "A fatura não pode sofrer alterações.", MsgBoxStyle.Exclamation)
		btSalvar.Enabled = (motivo = "")
		btCalcular.Enabled = (motivo = "")
		txtIdFatura.SelectAll()
	End Sub

	''' <summary>
	''' Shows the late parcel: its client, concession, due date, value and payment date (today
	''' when it is still unpaid). A parcel of a cancelled invoice is refused.
	''' </summary>
	Public Sub LocalizarParcela(ByVal pIdFatura As Integer, ByVal pIdParcela As Integer, ByVal pIdSubParcela As Integer)
		Dim rst As New ADODB.Recordset
		Dim strErro As String = Consultar("SELECT `f`.`codigo_ons`, `f`.`id_concessao`, `p`.`valor_parcela`, `p`.`data_vencimento`, `p`.`data_pagamento` " &
										  "FROM `faturas` `f`, `faturas_det` `p` WHERE `p`.`id_fatura` = `f`.`id_fatura` " &
										  "AND `p`.`id_fatura` = ? AND `p`.`id_parcela` = ? AND `p`.`id_sub_parcela` = ?", rst, pIdFatura, pIdParcela, pIdSubParcela)

		LimparParcelaRef()
		txtIdFaturaRef.Text = pIdFatura
		txtIdParcelaRef.Text = pIdParcela
		txtIdSubParcelaRef.Text = pIdSubParcela
		If strErro = "-1" Then
			MsgBox("A parcela especificada não existe!", MsgBoxStyle.Exclamation)
		ElseIf strErro <> "" Then
			MsgBox("Ocorreu um erro ao localizar a parcela especificada!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		ElseIf IsFaturaCancelada(pIdFatura) Then
			MsgBox("A fatura " & Format(pIdFatura, "000000") & " está cancelada e não pode gerar juros!", MsgBoxStyle.Exclamation)
		Else
			txtCodigoConcessao.Text = rst("id_concessao").Value
			txtCodigoOns.Text = rst("codigo_ons").Value
			txtRazaoSocial.Text = GetRazaoSocialCliente(rst("codigo_ons").Value)
			txtVencimentoRef.Text = Format(rst("data_vencimento").Value, "dd/MM/yyyy")
			txtValorRef.Text = Format(rst("valor_parcela").Value, "Standard")
			If Not IsDBNull(rst("data_pagamento").Value) Then dtpDataPagamento.Value = rst("data_pagamento").Value
		End If
	End Sub

	''' <summary>
	''' Correction: the parcel value times the IGP-M factor of each month from the due month up to
	''' the month before payment (indexes in percent, e.g. 0,5 = 0,5 %). Interest: the corrected
	''' value times the monthly rate, pro rata over the days late (30-day month). Example: 1.000,00
	''' due 25/01 and paid 10/03, IGP-M 0,5 and 1,0, rate 1 %: correction 15,05, 44 days, interest
	''' 14,89, total 29,94.
	''' </summary>
	Private Sub btCalcular_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCalcular.Click
		If txtCodigoOns.Text = "" Then
			MsgBox("Por favor, informe a parcela em atraso!", MsgBoxStyle.Exclamation)
			txtIdFaturaRef.Select()
			Exit Sub
		End If

		Dim vencimento As Date = CDate(txtVencimentoRef.Text)
		Dim dias As Long = DateDiff(DateInterval.Day, vencimento, dtpDataPagamento.Value.Date)
		If dias <= 0 Then
			MsgBox("A parcela não foi paga em atraso!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		Dim valor As Double = CDbl(txtValorRef.Text)
		Dim fator As Double = 1
		Dim mes As Date = DateSerial(vencimento.Year, vencimento.Month, 1)
		Do While mes < DateSerial(dtpDataPagamento.Value.Year, dtpDataPagamento.Value.Month, 1)
			fator *= 1 + GetIndiceIgpm(Format(mes, "MM/yyyy")) / 100
			mes = mes.AddMonths(1)
		Loop

		Dim correcao As Double = Math.Round(valor * (fator - 1), 2)
		Dim juros As Double = Math.Round((valor + correcao) * CDbl(txtTaxaJuros.Text) / 100 / 30 * dias, 2)
		txtValorCorrecao.Text = Format(correcao, "Standard")
		txtValorJuros.Text = Format(juros, "Standard")
		txtValorTotal.Text = Format(correcao + juros, "Standard")
	End Sub

	Private Sub btSalvar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSalvar.Click
		If txtCodigoOns.Text = "" Then
			MsgBox("Por favor, informe a parcela em atraso!", MsgBoxStyle.Exclamation)
			txtIdFaturaRef.Select()
			Exit Sub
		ElseIf CDbl(txtValorTotal.Text) <= 0 Then
			MsgBox("Os juros não foram calculados!" & vbCrLf & vbCrLf & "Preencha as informações corretamente e clique no botão `Calcular`.", MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		Dim valorTotal As Double = CDbl(txtValorTotal.Text)
		Dim sql As String = IIf(txtId.Text = "", "INSERT INTO `faturas` SET ", "UPDATE `faturas` SET ")
		sql &= "`id_concessao` = ?, `codigo_ons` = ?, `avc_numero` = 0, `avc_data` = ?, `mes_fatura` = ?, `ano_fatura` = ?, "
		sql &= "`valor_rede_basica` = ?, `valor_total` = ?, `qtde_parcelas` = 1, `data_emissao` = ?, `tipo_fatura` = 'juros', "
		sql &= "`flag_pis_cofins` = 'N', `flag_cancelada` = 'N', `juros_id_fatura_ref` = ?, `juros_id_parcela_ref` = ?, "
		sql &= "`juros_id_sub_parcela_ref` = ?, `id_usuario` = ?, `data_hora_usuario` = ? "
		Dim valores As New List(Of Object) From {CInt(txtCodigoConcessao.Text), CInt(txtCodigoOns.Text), dtpDataEmissao.Value.Date,
												 dtpCompetencia.Value.Month, dtpCompetencia.Value.Year, valorTotal, valorTotal, dtpDataEmissao.Value.Date,
												 CInt(txtIdFaturaRef.Text), CInt(txtIdParcelaRef.Text), CInt(txtIdSubParcelaRef.Text), usuario.id, Now}
		If txtId.Text <> "" Then
			sql &= "WHERE `id_fatura` = ?"
			valores.Add(CInt(txtId.Text))
		End If

		Dim strErro As String = Executar(sql, valores.ToArray())
		If strErro <> "" Then
			MsgBox("Ocorreu um erro ao gravar os dados da fatura!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		If txtId.Text = "" Then txtId.Text = GetLastInsertID("faturas")
		txtIdFatura.Text = Format(CInt(txtId.Text), "00000")

		' The single parcel is written again on every save, like the avulsa invoices' parcels.
		Executar("DELETE FROM `faturas_det` WHERE `id_fatura` = ?", CInt(txtId.Text))
		strErro = Executar("INSERT INTO `faturas_det` SET `id_fatura` = ?, `id_parcela` = 1, `id_sub_parcela` = 1, `valor_parcela` = ?, " &
						   "`data_vencimento` = ?, `data_criacao` = ?, `id_usuario` = ?, `data_hora_usuario` = ?",
						   CInt(txtId.Text), valorTotal, dtpDataVencimento.Value.Date, Now.Date, usuario.id, Now)
		If strErro <> "" Then
			MsgBox("Ocorreu um erro ao gravar a parcela da fatura " & txtIdFatura.Text & "!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		Else
			MsgBox("Fatura gravada com sucesso!", MsgBoxStyle.Information)
		End If
		txtIdFatura.Select()
		txtIdFatura.SelectAll()
	End Sub

	Private Sub txtIdFatura_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIdFatura.KeyDown
		If txtIdFatura.Text <> "" And e.KeyCode = Keys.Enter Then
			e.SuppressKeyPress = True
			LocalizarFatura(txtIdFatura.Text)
		End If
	End Sub

	''' <summary>
	''' Enter in any of the three reference boxes loads the parcel once all three are filled.
	''' </summary>
	Private Sub txtRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIdFaturaRef.KeyDown, txtIdParcelaRef.KeyDown, txtIdSubParcelaRef.KeyDown
		If e.KeyCode = Keys.Enter And txtIdFaturaRef.Text <> "" And txtIdParcelaRef.Text <> "" And txtIdSubParcelaRef.Text <> "" Then
			e.SuppressKeyPress = True
			LocalizarParcela(txtIdFaturaRef.Text, txtIdParcelaRef.Text, txtIdSubParcelaRef.Text)
		End If
	End Sub

	Private Sub txtInteiro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIdFatura.KeyPress, txtIdFaturaRef.KeyPress, txtIdParcelaRef.KeyPress, txtIdSubParcelaRef.KeyPress
		SomenteInteger(e.KeyChar, sender, False)
	End Sub

	Private Sub txtTaxaJuros_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTaxaJuros.KeyPress
		SomenteDouble(e.KeyChar, txtTaxaJuros, False)
	End Sub

End Class
