' SHELL: to be replaced by the real form.
Public Class frmCadastroClientes
	Inherits System.Windows.Forms.Form
	Public Sub LocalizarCliente(ByVal codigo As Integer)
	End Sub
End Class
