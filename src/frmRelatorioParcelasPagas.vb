' SHELL: to be replaced by the real form.
Public Class frmRelatorioParcelasPagas
	Inherits System.Windows.Forms.Form
End Class
