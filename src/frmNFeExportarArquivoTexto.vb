' SHELL: to be replaced by the real form.
Public Class frmNFeExportarArquivoTexto
	Inherits System.Windows.Forms.Form
End Class
