' SHELL: to be replaced by the real form.
Public Class frmRelatorioContatos
	Inherits System.Windows.Forms.Form
End Class
