' SHELL: to be replaced by the real form.
Public Class frmRelatorioParcelasAberto
	Inherits System.Windows.Forms.Form
End Class
