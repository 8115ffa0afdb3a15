''' <summary>
''' Edits the server values that LerParametrosConexao reads at each login from the current user's
''' registry (GetParametrosConexao, SetParametrosConexao).
''' </summary>
Public Class frmParametrosConexao

	''' <summary>
	''' Brings the owning window back to the front and disposes this instance once it has closed.
	''' </summary>
	Private Sub frmParametrosConexao_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmParametrosConexao_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		' Ctrl+S goes through btSalvar so the same checks run as on a click, and SuppressKeyPress
		' keeps the key from reaching the focused box.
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

	Private Sub frmParametrosConexao_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		' Indices 0 to 3 of the returned array fill server, port, user and password, in that
		' order.
		Dim valores() As String = GetParametrosConexao()

		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)

		Me.BringToFront()

		txtServidor.Text = valores(0)
		txtPorta.Text = valores(1)
		txtUsuario.Text = valores(2)
		txtSenha.Text = valores(3)
	End Sub

	Private Sub txtPorta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPorta.KeyPress
		SomenteInteger(e.KeyChar, txtPorta, False)
	End Sub

	Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
		' Only a blank server or a port that does not parse as a number stops the save, so user
		' and password may be left empty.
		If txtServidor.Text.Trim = "" Then
			MsgBox("O endereço do servidor não pode ficar em branco!", MsgBoxStyle.Exclamation)
			txtServidor.Select()
			Exit Sub
		End If
		If Not IsNumeric(txtPorta.Text.Trim) Then
			MsgBox("A porta do servidor não é válida!", MsgBoxStyle.Exclamation)
			txtPorta.Select()
			Exit Sub
		End If

		' The password is saved untrimmed, unlike the other three values, so leading or trailing
		' spaces stay part of it.
		SetParametrosConexao(txtServidor.Text.Trim, txtPorta.Text.Trim, txtUsuario.Text.Trim, txtSenha.Text)

		MsgBox("Parâmetros de conexão gravados com sucesso!" & vbCrLf & vbCrLf & _
			   "Eles valerão a partir do próximo login (Ferramentas › Trocar usuário).", MsgBoxStyle.Information)
		Me.Close()
	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

End Class
