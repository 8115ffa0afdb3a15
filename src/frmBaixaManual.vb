''' <summary>
''' Settles one sub-instalment by hand through BaixarParcela.
''' </summary>
Public Class frmBaixaManual

	' The located sub-instalment. idFatura 0 means none is located, so Salvar refuses.
	Private idFatura As Integer = 0
	Private idParcela As Integer = 0
	Private idSubParcela As Integer = 0
	Private idConcessao As Integer = 0
	''' <summary>
	''' Due date of the located sub-instalment, set only by LocalizarParcela and handed to
	''' BaixarParcela as it is.
	''' </summary>
	Private dataVencimento As DateTime

	''' <summary>
	''' The form must be shown with an owner, because Owner is used here without a check.
	''' </summary>
	Private Sub frmBaixaManual_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Owner.BringToFront()
		Me.Dispose()
	End Sub

	''' <summary>
	''' Each shortcut goes through PerformClick, so Ctrl+S runs every check of btSalvar_Click, and
	''' F3 and Ctrl+L open the same search as the button.
	''' </summary>
	Private Sub frmBaixaManual_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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

	Private Sub frmBaixaManual_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Dim rs As New ADODB.Recordset

		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()

		' The default bank comes first, so LimparCampos proposes it.
		If Consultar("SELECT `id` FROM `bancos` ORDER BY `conta_padrao` DESC, `id`", rs) = "" Then
			While Not rs.EOF
				' Ids are kept as text, so cbBanco.Text is the value BancoExiste checks and
				' BaixarParcela stores.
				cbBanco.Items.Add(rs.Fields("id").Value.ToString)
				rs.MoveNext()
			End While
		End If

		' The form starts empty, with today as the payment date and the first bank in the list
		' proposed.
		LimparCampos()
	End Sub

	Private Sub LimparCampos()
		' Resetting idFatura makes btSalvar_Click refuse until a new lookup; the other ids keep
		' their old values but are not read while it is 0.
		idFatura = 0
		For Each caixa As TextBox In {txtFatura, txtParcela, txtSubParcela, txtCodigoOns, txtRazaoSocial, txtVencimento, txtValorParcela, txtAliquotaRetencao, txtValorPago, txtValorRetido}
			caixa.Clear()
		Next
		dtPagamento.Value = Today
		' Index 0 is the default account because of the load order; with no banks nothing is
		' selected, and the BancoExiste check in btSalvar_Click refuses.
		cbBanco.SelectedIndex = IIf(cbBanco.Items.Count > 0, 0, -1)
		' A shortfall becomes a new sub-instalment unless the user clears this before saving.
		chkNovaParcela.Checked = True
		txtFatura.Select()
	End Sub

	Private Sub btNova_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btNova.Click
		LimparCampos()
	End Sub

	Private Sub btFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	Private Sub btLocalizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLocalizar.Click
		Dim frm As New frmPesquisaSimples

		frm.p0TituloJanelaPesquisa = "Pesquisar Parcelas em Aberto"
		frm.p1FormOrigem = Me
		' The first column is the whole key "000001-01-1", which LocalizarParcela splits again.
		frm.p2MetodoOrigem = "LocalizarParcela"
		frm.p3Tabela = strTabelaClientes & " `c`, `faturas` `f`, `faturas_det` `p`"
		' Only sub-instalments with nothing paid, on invoices that are not cancelled, are offered.
		frm.p4CriterioOpcional = "`c`.`codigo_ons` = `f`.`codigo_ons` AND `f`.`id_fatura` = `p`.`id_fatura` AND `f`.`flag_cancelada` = 'N' AND `p`.`valor_pago` = 0"
		frm.p5OrdemListagem = "`p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela`"
		frm.p6Colunas = {{"Parcela", "C"}, {"Código ONS", "D"}, {"Razão Social", "E"}, {"Data Vencimento", "C"}, {"Valor Parcela (R$)", "D"}}
		' The last expression puts MySQL's FORMAT output into Brazilian notation by swapping the
		' separators through a placeholder: 1500.25 gives 1,500.25, then 1,500|25, then 1.500|25,
		' then 1.500,25.
		frm.p7ColunasLista = {"CONVERT(CONCAT(LPAD(`p`.`id_fatura`, 6, '0'), '-', LPAD(`p`.`id_parcela`, 2, '0'), '-', `p`.`id_sub_parcela`) USING utf8) AS `parcela`", _
							  "`c`.`codigo_ons`", "`c`.`razao_social`", "DATE_FORMAT(`p`.`data_vencimento`, '%d/%m/%Y')", _
							  "REPLACE(REPLACE(REPLACE(FORMAT(`p`.`valor_parcela`, 2), '.', '|'), ',', '.'), '|', ',')"}
		' The filter uses the same expressions as the list, so a search typed in the shown
		' notation, such as 1.500,25, matches.
		frm.p8ColunasFiltro = {"CONVERT(CONCAT(LPAD(`p`.`id_fatura`, 6, '0'), '-', LPAD(`p`.`id_parcela`, 2, '0'), '-', `p`.`id_sub_parcela`) USING utf8)", _
							   "`c`.`codigo_ons`", "`c`.`razao_social`", "DATE_FORMAT(`p`.`data_vencimento`, '%d/%m/%Y')", _
							   "REPLACE(REPLACE(REPLACE(FORMAT(`p`.`valor_parcela`, 2), '.', '|'), ',', '.'), '|', ',')"}
		frm.Show(Me)
	End Sub

	''' <summary>
	''' Public because frmPesquisaSimples calls it by name. pChave is "fatura-parcela-sub-parcela",
	''' e.g. "000001-01-1". The withheld value is proposed from the client's rate and the paid value
	''' as the rest of the instalment.
	''' </summary>
	Public Sub LocalizarParcela(ByVal pChave As String)
		' Appending two dashes guarantees at least three parts: "000001" becomes {"000001", "",
		' ""} and Val turns the blanks into 0, while "000001-01-1" yields 000001, 01 and 1 as its
		' first three.
		Dim partes() As String = (pChave & "--").Split("-"c)
		Dim rs As New ADODB.Recordset
		Dim strErro As String

		' Unlike the search, this lookup does not leave out cancelled invoices or paid
		' sub-instalments; btSalvar_Click checks cancellation and IsParcelaBloqueada before
		' settling.
		strErro = Consultar("SELECT `f`.`id_concessao`, `f`.`codigo_ons`, `c`.`razao_social`, `p`.`valor_parcela`, `p`.`data_vencimento` " & _
							"FROM `faturas` `f`, " & strTabelaClientes & " `c`, `faturas_det` `p` " & _
							"WHERE `c`.`codigo_ons` = `f`.`codigo_ons` AND `f`.`id_fatura` = `p`.`id_fatura` " & _
							"AND `p`.`id_fatura` = ? AND `p`.`id_parcela` = ? AND `p`.`id_sub_parcela` = ?", _
							rs, CInt(Val(partes(0))), CInt(Val(partes(1))), CInt(Val(partes(2))))
		' A failed lookup leaves no sub-instalment located, so Salvar refuses.
		idFatura = 0
		' Consultar returns an empty string on success, "-1" when no row matches and error text
		' otherwise.
		Select Case strErro
			Case "-1"
				MsgBox("A parcela especificada não foi encontrada!", MsgBoxStyle.Exclamation)
			Case Is <> ""
				MsgBox("Ocorreu um erro ao consultar a parcela especificada!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
			Case Else
				' LimparCampos comes first because it sets idFatura to 0 and clears the boxes; the
				' fields below are filled after it.
				LimparCampos()
				idFatura = CInt(Val(partes(0)))
				idParcela = CInt(Val(partes(1)))
				idSubParcela = CInt(Val(partes(2)))
				idConcessao = rs.Fields("id_concessao").Value
				dataVencimento = rs.Fields("data_vencimento").Value
				txtFatura.Text = Format(idFatura, "000000")
				txtParcela.Text = Format(idParcela, "00")
				txtSubParcela.Text = idSubParcela
				txtCodigoOns.Text = rs.Fields("codigo_ons").Value
				txtRazaoSocial.Text = rs.Fields("razao_social").Value & ""
				txtVencimento.Text = Format(dataVencimento, "dd/MM/yyyy")
				txtValorParcela.Text = Format(rs.Fields("valor_parcela").Value, "Standard")
				txtAliquotaRetencao.Text = Format(GetAliquotaRetencaoCliente(rs.Fields("codigo_ons").Value), "0.00")
				' GetValorRetencaoTotal gives 0 for a client without retention.
				txtValorRetido.Text = Format(GetValorRetencaoTotal(CDbl(txtValorParcela.Text), rs.Fields("codigo_ons").Value), "Standard")
				' Both values are read back from the formatted boxes in the current culture, so a
				' parcel of 1.000,00 with 100,00 withheld proposes 900,00.
				txtValorPago.Text = Format(CDbl(txtValorParcela.Text) - CDbl(txtValorRetido.Text), "Standard")
				txtValorPago.Select()
		End Select
	End Sub

	Private Sub txtChave_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFatura.KeyDown, txtParcela.KeyDown, txtSubParcela.KeyDown
		' Enter searches only when all three parts are filled, and they need no zero padding: "1",
		' "1" and "1" join into "1-1-1", and Val reads each part as 1.
		If e.KeyCode = Keys.Enter And txtFatura.Text <> "" And txtParcela.Text <> "" And txtSubParcela.Text <> "" Then
			e.SuppressKeyPress = True
			LocalizarParcela(txtFatura.Text & "-" & txtParcela.Text & "-" & txtSubParcela.Text)
		End If
	End Sub

	Private Sub txtChave_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFatura.KeyPress, txtParcela.KeyPress, txtSubParcela.KeyPress
		SomenteInteger(e.KeyChar, sender, False)
	End Sub

	Private Sub txtValor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValorPago.KeyPress, txtValorRetido.KeyPress
		SomenteDouble(e.KeyChar, sender, False)
	End Sub

	''' <summary>
	''' Refuses a cancelled invoice and a sub-instalment already paid or exported to accounting,
	''' then settles it. A shortfall becomes the next sub-instalment only when chkNovaParcela is set.
	''' </summary>
	Private Sub btSalvar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSalvar.Click
		Dim strBloqueio As String

		If idFatura = 0 Then
			MsgBox("Por favor, localize a parcela que será baixada!", MsgBoxStyle.Exclamation)
			txtFatura.Select()
			Exit Sub
		End If

		If IsFaturaCancelada(idFatura) Then
			MsgBox("A fatura " & Format(idFatura, "000000") & " está cancelada e não pode ser baixada!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		strBloqueio = IsParcelaBloqueada(idFatura, idParcela, idSubParcela, "PC")
		If strBloqueio <> "" Then
			MsgBox("A parcela " & Format(idParcela, "00") & "-" & idSubParcela & " da fatura " & Format(idFatura, "000000") & _
				   " não pode ser baixada pelo(s) seguinte(s) motivo(s):" & vbNewLine & vbNewLine & strBloqueio, MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		' The paid value must be a number above zero; a blank withheld value is allowed and is
		' passed as 0 below.
		If Not IsNumeric(txtValorPago.Text) OrElse CDbl(txtValorPago.Text) <= 0 Then
			MsgBox("Por favor, informe o valor pago!", MsgBoxStyle.Exclamation)
			txtValorPago.Select()
			Exit Sub
		End If

		If txtValorRetido.Text <> "" And Not IsNumeric(txtValorRetido.Text) Then
			MsgBox("Por favor, informe um valor retido válido!", MsgBoxStyle.Exclamation)
			txtValorRetido.Select()
			Exit Sub
		End If

		' cbBanco.Text is checked here, so an empty list or a text that is not a registered bank
		' stops the save.
		If Not BancoExiste(cbBanco.Text) Then
			MsgBox("Por favor, selecione um banco cadastrado!", MsgBoxStyle.Exclamation)
			cbBanco.Select()
			Exit Sub
		End If

		' The form's own check box decides whether a shortfall becomes the next sub-instalment,
		' and "MANUAL" is the origin label this form passes.
		BaixarParcela(idConcessao, idFatura, idParcela, idSubParcela, CDbl(txtValorPago.Text), If(txtValorRetido.Text = "", 0, CDbl(txtValorRetido.Text)), _
					  CDbl(txtValorParcela.Text), chkNovaParcela.Checked, dtPagamento.Value, dataVencimento, cbBanco.Text, "MANUAL")

		MsgBox("Baixa efetuada com sucesso!", MsgBoxStyle.Information)
		' Clearing resets idFatura, so pressing Ctrl+S again cannot settle the same sub-instalment
		' a second time without a new lookup.
		LimparCampos()
	End Sub

End Class
