' SHELL: to be replaced by the real form.
Public Class frmCadastroBancos
	Inherits System.Windows.Forms.Form
End Class
