' SHELL: to be replaced by the real form.
Public Class frmCadastroPisCofins
	Inherits System.Windows.Forms.Form
End Class
