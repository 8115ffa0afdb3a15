' SHELL: to be replaced by the real form.
Public Class frmRelatorioCancelamentoBaixas
	Inherits System.Windows.Forms.Form
End Class
