' SHELL: to be replaced by the real form.
Public Class frmConfiguracoesEdit
	Inherits System.Windows.Forms.Form
	Public pLvParametros As ListView
	Public novoParametro As Boolean
	Public nomeParametro, tipoParametro As String
End Class
