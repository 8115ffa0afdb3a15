' SHELL: to be replaced by the real form.
Public Class frmBaixaAutomatica
	Inherits System.Windows.Forms.Form
End Class
