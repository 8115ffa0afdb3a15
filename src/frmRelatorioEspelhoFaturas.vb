' SHELL: to be replaced by the real form.
Public Class frmRelatorioEspelhoFaturas
	Inherits System.Windows.Forms.Form
End Class
