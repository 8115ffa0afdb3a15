' SHELL: to be replaced by the real form.
Public Class frmRelatorioClientes
	Inherits System.Windows.Forms.Form
End Class
