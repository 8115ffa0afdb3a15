' SHELL: to be replaced by the real form.
Public Class frmMySqlRestore
	Inherits System.Windows.Forms.Form
End Class
