' SHELL: to be replaced by the real form.
Public Class frmConfiguracoesProxy
	Inherits System.Windows.Forms.Form
End Class
