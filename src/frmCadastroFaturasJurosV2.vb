' SHELL: to be replaced by the real form.
Public Class frmCadastroFaturasJurosV2
	Inherits System.Windows.Forms.Form
End Class
