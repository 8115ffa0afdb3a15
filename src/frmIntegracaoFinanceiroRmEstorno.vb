' SHELL: to be replaced by the real form.
Public Class frmIntegracaoFinanceiroRmEstorno
	Inherits System.Windows.Forms.Form
End Class
