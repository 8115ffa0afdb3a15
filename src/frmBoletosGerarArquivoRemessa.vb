' SHELL: to be replaced by the real form.
Public Class frmBoletosGerarArquivoRemessa
	Inherits System.Windows.Forms.Form
End Class
