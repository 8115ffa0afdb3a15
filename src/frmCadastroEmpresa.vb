' SHELL: to be replaced by the real form.
Public Class frmCadastroEmpresa
	Inherits System.Windows.Forms.Form
End Class
