' SHELL: to be replaced by the real form.
Public Class frmIntegracaoContabilidadeRmLancto
	Inherits System.Windows.Forms.Form
End Class
