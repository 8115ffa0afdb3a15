' SHELL: to be replaced by the real form.
Public Class frmBaixaManual
	Inherits System.Windows.Forms.Form
End Class
