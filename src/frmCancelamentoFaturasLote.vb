''' <summary>
''' A Windows form for cancelling invoices in bulk. The user first picks either an AVC number from a
''' combo box or a range of invoice ids, and Analisar loads the invoices that are not yet cancelled
''' into the list view. Column 7 of each row holds a status text ("Bloqueada!" or, after cancelling,
''' "Cancelada!"). The ItemChecked handler uses that column to refuse ticks, and the double-click
''' handler uses it to explain them. Cancelar writes one row to `cancelamentos` for each ticked
''' invoice and sets its `flag_cancelada` flag, then reruns the analysis. Cancelar only becomes
''' enabled after a successful analysis.
''' </summary>
Public Class frmCancelamentoFaturasLote

	Private Sub frmCancelamentoFaturasLote_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' The form expects to be shown with an owner. The owner is raised when this form closes.
		Me.Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmCancelamentoFaturasLote_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.Control Then
			Select Case e.KeyCode
			End Select
		Else
			Select Case e.KeyCode
				Case Keys.Escape
					' Stops Escape from also reaching the focused control before the close button
					' is clicked.
					e.SuppressKeyPress = True
					btFechar.PerformClick()
			End Select
		End If
	End Sub

	Private Sub frmCancelamentoFaturasLote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
		' Gives the list view the Windows Explorer visual style.
		SetWindowTheme(lvResultado.Handle, "explorer", Nothing)
		' Loads the combo box before the user can choose the AVC mode.
		GetNumerosAVCs()
	End Sub

	Private Sub btAnalisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnalisar.Click
		Dim strSQL As String = ""
		Dim rstFaturas As New ADODB.Recordset
		Dim strRetorno As String

		' Only the inputs of the active mode are checked, so an empty range box does not matter in
		' AVC mode.
		If rbPorAvc.Checked Then
			If cbAvc.SelectedIndex = -1 Then
				MsgBox("Por favor, selecione um AVC na lista!", MsgBoxStyle.Exclamation)
				cbAvc.Select()
				Exit Sub
			End If
		Else
			If txtFaixaInicial.Text = "" Then
				MsgBox("Por favor, informe a faixa inicial de faturas!", MsgBoxStyle.Exclamation)
				txtFaixaInicial.Select()
				Exit Sub
			End If
			If txtFaixaFinal.Text = "" Then
				MsgBox("Por favor, informe a faixa final de faturas!", MsgBoxStyle.Exclamation)
				txtFaixaFinal.Select()
				Exit Sub
			End If
		End If


		lvResultado.Items.Clear()

		strSQL = "SELECT `f`.`id_fatura`, `avc_numero`, `f`.`codigo_ons`, `c`.`sigla`, `mes_fatura`, `ano_fatura`, `data_emissao`, `valor_total` "
		strSQL &= "FROM `faturas` `f`, " & strTabelaClientes & " `c` "
		strSQL &= "WHERE `f`.`codigo_ons` = `c`.`codigo_ons` "
		strSQL &= "AND `flag_cancelada` = 'N' "

		If rbPorAvc.Checked Then
			' The selected AVC number is appended as an unquoted value.
			strSQL &= "AND `avc_numero` = " & cbAvc.SelectedItem & " "
		End If
		If rbPorFaixaFatura.Checked Then
			' Val reads the leading digits of each box, so "120" and "150" give BETWEEN 120 AND
			' 150, with both ends included. If the start is larger than the end, no rows match and
			' the "-1" branch runs.
			strSQL &= "AND `id_fatura` BETWEEN " & CLng(Val(txtFaixaInicial.Text)) & " AND " & CLng(Val(txtFaixaFinal.Text)) & " "
		End If

		strSQL &= "ORDER BY `id_fatura` "

		' Consultar returns "" when rows were found, "-1" when there were none, and otherwise an
		' error text that is shown to the user.
		strRetorno = Consultar(strSQL, rstFaturas)

		Select Case strRetorno
			Case ""
				pBar.Minimum = 0
				' The bar runs from 0 to one less than the row count and steps once per row. It is
				' reset after the loop.
				pBar.Maximum = rstFaturas.RecordCount - 1
				pBar.Value = pBar.Minimum
				Do While Not rstFaturas.EOF
					' The id is padded to six digits, so 42 is shown as "000042". Later code turns
					' it back into a number with CInt, or puts it directly into SQL.
					lvResultado.Items.Add(Format(rstFaturas.Fields("id_fatura").Value, "000000"))
					lvResultado.Items(lvResultado.Items.Count - 1).SubItems.Add(rstFaturas.Fields("avc_numero").Value.ToString)
					lvResultado.Items(lvResultado.Items.Count - 1).SubItems.Add(rstFaturas.Fields("codigo_ons").Value.ToString)
					lvResultado.Items(lvResultado.Items.Count - 1).SubItems.Add(rstFaturas.Fields("sigla").Value.ToString)
					lvResultado.Items(lvResultado.Items.Count - 1).SubItems.Add(Format(rstFaturas.Fields("mes_fatura").Value, "00") & "/" & rstFaturas.Fields("ano_fatura").Value)
					lvResultado.Items(lvResultado.Items.Count - 1).SubItems.Add(rstFaturas.Fields("data_emissao").Value)
					lvResultado.Items(lvResultado.Items.Count - 1).SubItems.Add(Format(rstFaturas.Fields("valor_total").Value, "Standard"))
					' Any non-empty text from IsFaturaBloqueada marks the row "Bloqueada!" in
					' column 7. The check and double-click handlers depend on exactly this text.
					lvResultado.Items(lvResultado.Items.Count - 1).SubItems.Add(IIf(IsFaturaBloqueada(rstFaturas.Fields("id_fatura").Value) <> "", "Bloqueada!", ""))
					rstFaturas.MoveNext()
					pBar.PerformStep()
				Loop
				pBar.Value = pBar.Minimum
				btCancelar.Enabled = True
			Case "-1"
				MsgBox("Não existem faturas de acordo com seu critério de pesquisa!", MsgBoxStyle.Exclamation)
				btCancelar.Enabled = False
			Case Else
				MsgBox("Ocorreu um erro ao analisar as faturas solicitadas!" & vbNewLine & vbNewLine & strRetorno, MsgBoxStyle.Exclamation)
				btCancelar.Enabled = False
		End Select
	End Sub

	Private Sub GetNumerosAVCs()
		Dim strSQL As String = ""
		Dim rstAVCs As New ADODB.Recordset
		Dim strRetorno As String

		cbAvc.Items.Clear()

		strSQL = "SELECT `avc_numero` "
		strSQL &= "FROM `faturas` "
		' Grouping gives one combo entry for each distinct AVC number, in ascending order.
		strSQL &= "GROUP BY `avc_numero` "
		strSQL &= "ORDER BY `avc_numero` "

		strRetorno = Consultar(strSQL, rstAVCs)

		Select Case strRetorno
			Case ""
				Do While Not rstAVCs.EOF
					cbAvc.Items.Add(rstAVCs.Fields(0).Value)
					rstAVCs.MoveNext()
				Loop
			' When no rows are found, the combo box is left empty and no message is shown.
			Case "-1"
			Case Else
				MsgBox("Ocorreu um erro ao listar os AVCs disponíveis!" & vbNewLine & vbNewLine & strRetorno, MsgBoxStyle.Critical)
		End Select
	End Sub

	Private Sub lvResultado_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvResultado.DoubleClick
		If lvResultado.SelectedItems.Count = 1 Then
			If lvResultado.SelectedItems(0).SubItems(7).Text = "Bloqueada!" Then
				' IsFaturaBloqueada is called again here, so the reasons shown are current rather
				' than the ones from the analysis.
				MsgBox("A fatura " & Format(CInt(lvResultado.SelectedItems(0).Text), "000000") & " não pode ser cancelada pelo(s) seguinte(s) motivo(s):" & vbNewLine & vbNewLine & IsFaturaBloqueada(CInt(lvResultado.SelectedItems(0).Text)), MsgBoxStyle.Information)
			Else
				MsgBox("A fatura " & Format(CInt(lvResultado.SelectedItems(0).Text), "000000") & " não está bloqueada e pode ser cancelada.", MsgBoxStyle.Information)
			End If
		End If
	End Sub

	Private Sub lvResultado_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvResultado.ItemChecked
		On Error Resume Next
		Dim bytPermitir As Boolean
		Dim strSituacao As String

		bytPermitir = True

		' If SubItems(7) does not exist yet, On Error Resume Next skips the read and strSituacao stays
		' Nothing, which equals "", so the tick is kept.
		strSituacao = e.Item.SubItems(7).Text

		If strSituacao <> "" Then
			' bytPermitir is always True here, so any non-empty status, blocked or cancelled,
			' unticks the item again.
			e.Item.Checked = Not bytPermitir
		End If

	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	Private Sub btCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancelar.Click
		Dim strSQL As String = ""
		Dim strRetorno As String = ""

		If lvResultado.CheckedItems.Count = 0 Then
			MsgBox("Você precisa selecionar pelo menos uma fatura!", MsgBoxStyle.Exclamation)

		Else
			If MsgBox("Tem certeza de que deseja cancelar as faturas selecionadas?" & vbNewLine & vbNewLine _
					  & "Esta operação não possui retorno!", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

				' The reason is checked only after the user confirms. An empty reason cancels
				' nothing.
				If txtMotivo.Text.Trim = "" Then
					MsgBox("Por favor, informe o motivo do cancelamento!", MsgBoxStyle.Exclamation)
					txtMotivo.Select()
					Exit Sub
				End If

				pBar.Minimum = 0
				pBar.Maximum = lvResultado.CheckedItems.Count - 1
				pBar.Value = pBar.Minimum

				For Each item As ListViewItem In lvResultado.CheckedItems
					strSQL = "INSERT INTO `cancelamentos` SET "
					strSQL &= "`id_fatura` =  " & item.SubItems(0).Text & " , "
					strSQL &= "`codigo_ons` = " & item.SubItems(2).Text & ", "
					' The column holds "Standard"-formatted text. CDbl turns it back into a
					' number, and converting that number to a string gives the current culture's
					' form. The comma is then replaced so the SQL gets a dot decimal: with a
					' comma-decimal culture, "1.234,56" becomes 1234.56.
					strSQL &= "`valor_fatura` = " & Replace(CDbl(item.SubItems(6).Text), ",", ".") & ", "
					strSQL &= "`data_cancelamento` = '" & Format(Now, "yyyy-MM-dd") & "' , "
					' Backslashes and single quotes are doubled so the reason text stays inside
					' the quoted SQL literal.
					strSQL &= "`motivo` = '" & Replace(Replace(txtMotivo.Text, "\", "\\"), "'", "''") & "', "
					strSQL &= "`flag_tipo` = 'F', "
					strSQL &= "`id_usuario` = " & usuario.id & ", "
					strSQL &= "`data_hora_usuario` = '" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "' "

					strRetorno = Executar(strSQL)

					' A failed insert or update stops the loop and skips the refresh. Invoices
					' already processed stay cancelled.
					If strRetorno <> "" Then
						MsgBox("Ocorreu um erro ao cancelar a fatura!" & vbNewLine & vbNewLine & strRetorno, MsgBoxStyle.Critical)
						Exit Sub
					Else
						' The flag is set only after the insert into `cancelamentos` succeeds, so
						' each cancelled invoice has a log row.
						strSQL = "UPDATE `faturas` SET "
						strSQL &= "`flag_cancelada` = 'S' "
						strSQL &= "WHERE `id_fatura` = " & item.SubItems(0).Text & " "

						strRetorno = Executar(strSQL)

						If strRetorno <> "" Then
							MsgBox("Ocorreu um erro ao cancelar a fatura!" & vbNewLine & vbNewLine & strRetorno, MsgBoxStyle.Critical)
							Exit Sub
						Else
							' Marking the row "Cancelada!" also makes ItemChecked refuse to tick
							' it again.
							item.SubItems(7).Text = "Cancelada!"
						End If
					End If

					pBar.PerformStep()
				Next

				' Rerunning the analysis reloads the list. The invoices just cancelled no longer
				' match `flag_cancelada` = 'N', so they drop out of it.
				btAnalisar.PerformClick()

				txtMotivo.Clear()
			End If
		End If
	End Sub

	Private Sub rbPorAvc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPorAvc.CheckedChanged
		cbAvc.Enabled = rbPorAvc.Checked
		txtFaixaInicial.Enabled = (Not rbPorAvc.Checked)
		txtFaixaFinal.Enabled = (Not rbPorAvc.Checked)
		' Switching the search mode disables Cancelar, so cancelling needs a fresh analysis under
		' the new criterion.
		btCancelar.Enabled = False
	End Sub

	Private Sub txtFaixaInicial_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFaixaInicial.KeyPress
		' SomenteInteger is given each keystroke so the range boxes take only integer input.
		SomenteInteger(e.KeyChar, txtFaixaInicial, False)
	End Sub

	Private Sub txtFaixaFinal_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFaixaFinal.KeyPress
		SomenteInteger(e.KeyChar, txtFaixaFinal, False)
	End Sub

	Private Sub llMarcarTodos_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llMarcarTodos.LinkClicked
		For Each item As ListViewItem In lvResultado.Items
			' Ticking every item fires ItemChecked for each one, which unticks blocked rows again.
			item.Checked = True
		Next
	End Sub

	Private Sub llMarcarNenhum_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llMarcarNenhum.LinkClicked
		For Each item As ListViewItem In lvResultado.Items
			item.Checked = False
		Next
	End Sub

	Private Sub btAtualizarAvcs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAtualizarAvcs.Click
		' Reloads the AVC list from `faturas` without restarting the form.
		GetNumerosAVCs()
	End Sub
End Class
