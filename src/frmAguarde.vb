Public Class frmAguarde

	Public Sub New()
		InitializeComponent()
	End Sub

	Public Sub New(ByVal mensagem As String)
		InitializeComponent()
		lbMensagem.Text = mensagem
	End Sub

	Private Sub frmAguarde_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
		' The caller goes on with long work right after Show, so the window paints itself now.
		If Me.Visible Then Me.Refresh()
	End Sub

End Class
