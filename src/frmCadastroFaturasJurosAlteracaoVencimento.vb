' SHELL: to be replaced by the real form.
Public Class frmCadastroFaturasJurosAlteracaoVencimento
	Inherits System.Windows.Forms.Form
End Class
