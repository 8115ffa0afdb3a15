' SHELL: to be replaced by the real form.
Public Class frmCadastroUsuarios
	Inherits System.Windows.Forms.Form
End Class
