<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelatorioClientes
	Inherits FatTransmissão.NET.frmRelatorioBase

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.SuspendLayout()
		'
		'frmRelatorioClientes
		'
		Me.Name = "frmRelatorioClientes"
		Me.Text = "Listagem de Clientes"
		Me.ResumeLayout(False)

	End Sub
End Class
