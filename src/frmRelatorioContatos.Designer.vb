<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelatorioContatos
	Inherits FatTransmissão.NET.frmRelatorioBase

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.SuspendLayout()
		'
		'frmRelatorioContatos
		'
		Me.Name = "frmRelatorioContatos"
		Me.Text = "Listagem de Contatos"
		Me.ResumeLayout(False)

	End Sub
End Class
