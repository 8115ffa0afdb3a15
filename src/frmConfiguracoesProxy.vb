''' <summary>
''' Edits the proxy used for downloads, which GetProxyStatus, GetProxyHost, GetProxyPort,
''' GetProxyUser and GetProxyPass read from the current user's registry.
''' </summary>
Public Class frmConfiguracoesProxy

	Private Sub frmConfiguracoesProxy_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmConfiguracoesProxy_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.Control Then
			Select Case e.KeyCode
				Case Keys.S : e.SuppressKeyPress = True : Me.btSalvar.PerformClick()
			End Select
		Else
			Select Case e.KeyCode
				Case Keys.Escape : e.SuppressKeyPress = True : Me.btFechar.PerformClick()
			End Select
		End If
	End Sub

	''' <summary>
	''' The fields are filled from the stored proxy values each time the form opens.
	''' </summary>
	Private Sub frmConfiguracoesProxy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)

		Me.BringToFront()

		chkAtivo.Checked = GetProxyStatus()
		txtHost.Text = GetProxyHost()
		txtPorta.Text = GetProxyPort()
		txtUsuario.Text = GetProxyUser()
		txtSenha.Text = GetProxyPass()
	End Sub

	Private Sub txtPorta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPorta.KeyPress
		SomenteInteger(e.KeyChar, txtPorta, False)
	End Sub

	Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
		' Host and port are only required while the proxy is in use; the other values are kept as
		' typed either way.
		If chkAtivo.Checked AndAlso txtHost.Text.Trim = "" Then
			MsgBox("O endereço do servidor proxy não pode ficar em branco!", MsgBoxStyle.Exclamation)
			txtHost.Select()
			Exit Sub
		End If
		If chkAtivo.Checked AndAlso Not IsNumeric(txtPorta.Text.Trim) Then
			MsgBox("A porta do servidor proxy não é válida!", MsgBoxStyle.Exclamation)
			txtPorta.Select()
			Exit Sub
		End If

		' All five values are saved even when the proxy is off, so host and port stay filled for
		' when it is turned back on.
		SetProxyStatus(chkAtivo.Checked)
		SetProxyHost(txtHost.Text.Trim)
		SetProxyPort(txtPorta.Text.Trim)
		' The user name is trimmed, but the password is saved exactly as typed, spaces included.
		SetProxyUser(txtUsuario.Text.Trim)
		SetProxyPass(txtSenha.Text)

		MsgBox("Configurações de proxy gravadas com sucesso!", MsgBoxStyle.Information)
		Me.Close()
	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

End Class
