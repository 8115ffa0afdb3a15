' SHELL: to be replaced by the real form.
Public Class frmCadastroConcessoes
	Inherits System.Windows.Forms.Form
End Class
