' SHELL: to be replaced by the real form.
Public Class frmBoletosProcessarArquivoRetorno
	Inherits System.Windows.Forms.Form
End Class
