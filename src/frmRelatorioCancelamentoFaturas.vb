' SHELL: to be replaced by the real form.
Public Class frmRelatorioCancelamentoFaturas
	Inherits System.Windows.Forms.Form
End Class
