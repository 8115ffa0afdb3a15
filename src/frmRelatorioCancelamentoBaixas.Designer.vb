<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelatorioCancelamentoBaixas
	Inherits FatTransmissão.NET.frmRelatorioPeriodo

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.SuspendLayout()
		Me.GroupBox1.Text = "Cancelamento"
		'
		'frmRelatorioCancelamentoBaixas
		'
		Me.Name = "frmRelatorioCancelamentoBaixas"
		Me.Text = "Relatório de Baixas Canceladas"
		Me.ResumeLayout(False)

	End Sub
End Class
