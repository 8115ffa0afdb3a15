' SHELL: to be replaced by the real form.
Public Class frmMySqlBackUp
	Inherits System.Windows.Forms.Form
End Class
