' SHELL: to be replaced by the real form.
Public Class frmManutencaoLimparTabelas
	Inherits System.Windows.Forms.Form
End Class
