' SHELL: to be replaced by the real form.
Public Class frmImportarAvc
	Inherits System.Windows.Forms.Form
End Class
