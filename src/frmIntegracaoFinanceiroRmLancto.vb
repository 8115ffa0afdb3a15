' SHELL: to be replaced by the real form.
Public Class frmIntegracaoFinanceiroRmLancto
	Inherits System.Windows.Forms.Form
End Class
