' SHELL: to be replaced by the real form.
Public Class frmIntegracaoContabilidadeEstorno
	Inherits System.Windows.Forms.Form
End Class
