' SHELL: to be replaced by the real form.
Public Class frmCadastroIgpm
	Inherits System.Windows.Forms.Form
End Class
