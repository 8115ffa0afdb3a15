''' <summary>
''' Changes the due date of the single parcel (01-1) of an interest invoice. A parcel already paid
''' or exported to accounting keeps its date.
''' </summary>
Public Class frmCadastroFaturasJurosAlteracaoVencimento

	Private Sub frmCadastroFaturasJurosAlteracaoVencimento_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmCadastroFaturasJurosAlteracaoVencimento_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.Control Then
			Select Case e.KeyCode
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

	Private Sub frmCadastroFaturasJurosAlteracaoVencimento_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
	End Sub

	Private Sub btFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	Private Sub btLocalizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLocalizar.Click
		' Only non-cancelled interest invoices are listed, and the chosen id comes back through
		' the public LocalizarFatura.
		PesquisarFaturasJuros(Me, "LocalizarFatura", "`tipo_fatura` = 'juros' AND `flag_cancelada` = 'N'")
	End Sub

	''' <summary>
	''' Loads a non-cancelled interest invoice. When IsFaturaBloqueadaPar reports its parcel paid or
	''' exported, the date is shown but Salvar stays off.
	''' </summary>
	Public Sub LocalizarFatura(ByVal pIdFatura As Integer)
		Dim rst As New ADODB.Recordset
		' The query asks for parcel 01-1 of a non-cancelled interest invoice. "-1" therefore
		' covers a missing id, another invoice type and a cancelled invoice alike.
		Dim strErro As String = Consultar("SELECT `f`.`codigo_ons`, `p`.`valor_parcela`, `p`.`data_vencimento` FROM `faturas` `f`, `faturas_det` `p` " &
										  "WHERE `p`.`id_fatura` = `f`.`id_fatura` AND `p`.`id_parcela` = 1 AND `p`.`id_sub_parcela` = 1 " &
										  "AND `f`.`id_fatura` = ? AND `f`.`tipo_fatura` = 'juros' AND `f`.`flag_cancelada` = 'N'", rst, pIdFatura)

		' The boxes and Salvar are cleared before the result is checked. A failed search therefore
		' leaves no earlier invoice that Salvar could update, while txtIdFatura keeps the typed
		' number.
		txtId.Clear()
		txtCodigoOns.Clear()
		txtRazaoSocial.Clear()
		txtValor.Clear()
		txtVencimentoAtual.Clear()
		btSalvar.Enabled = False
		If strErro = "-1" Then
			MsgBox("A fatura especificada não existe ou não é uma fatura de juros!", MsgBoxStyle.Exclamation)
		ElseIf strErro <> "" Then
			MsgBox("Ocorreu um erro ao localizar a fatura especificada!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		Else
			' txtId holds the bare id that Salvar uses, and txtIdFatura shows it padded to five
			' digits, e.g. 42 becomes "00042".
			txtId.Text = pIdFatura
			txtIdFatura.Text = Format(pIdFatura, "00000")
			txtCodigoOns.Text = rst("codigo_ons").Value
			txtRazaoSocial.Text = GetRazaoSocialCliente(rst("codigo_ons").Value)
			txtValor.Text = Format(rst("valor_parcela").Value, "Standard")
			txtVencimentoAtual.Text = Format(rst("data_vencimento").Value, "dd/MM/yyyy")
			' The picker starts at the stored date, so saving without changing it writes the same
			' date back.
			dtpNovoVencimento.Value = rst("data_vencimento").Value
			If IsFaturaBloqueadaPar(pIdFatura) Then
				MsgBox("A parcela da fatura especificada já foi quitada ou contabilizada!" & vbCrLf & vbCrLf & "A data de vencimento não pode ser alterada.", MsgBoxStyle.Exclamation)
			Else
				btSalvar.Enabled = True
			End If
		End If
		txtIdFatura.SelectAll()
	End Sub

	Private Sub btSalvar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSalvar.Click
		' An empty txtId means no invoice was loaded, or the last search failed.
		If txtId.Text = "" Then
			MsgBox("Por favor, informe a fatura de juros!", MsgBoxStyle.Exclamation)
			txtIdFatura.Select()
			Exit Sub
		End If

		' Only the date part of the picker is written, along with the user and the time of the
		' change. The values follow the order of the placeholders.
		Dim strErro As String = Executar("UPDATE `faturas_det` SET `data_vencimento` = ?, `id_usuario` = ?, `data_hora_usuario` = ? " &
										 "WHERE `id_fatura` = ? AND `id_parcela` = 1 AND `id_sub_parcela` = 1",
										 dtpNovoVencimento.Value.Date, usuario.id, Now, CInt(txtId.Text))
		If strErro <> "" Then
			MsgBox("Ocorreu um erro ao alterar a data de vencimento!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		Else
			' The current-date box changes only after the update succeeds.
			txtVencimentoAtual.Text = Format(dtpNovoVencimento.Value, "dd/MM/yyyy")
			MsgBox("Data de vencimento alterada com sucesso!", MsgBoxStyle.Information)
		End If
	End Sub

	Private Sub txtIdFatura_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIdFatura.KeyDown
		' Enter in a non-empty box looks up the typed number, which is converted to Integer for
		' LocalizarFatura.
		If txtIdFatura.Text <> "" And e.KeyCode = Keys.Enter Then
			e.SuppressKeyPress = True
			LocalizarFatura(txtIdFatura.Text)
		End If
	End Sub

	Private Sub txtIdFatura_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIdFatura.KeyPress
		SomenteInteger(e.KeyChar, txtIdFatura, False)
	End Sub

End Class
