' SHELL: to be replaced by the real form.
Public Class frmRelatorioUsuarios
	Inherits System.Windows.Forms.Form
End Class
