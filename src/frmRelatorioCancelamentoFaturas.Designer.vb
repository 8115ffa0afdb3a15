<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelatorioCancelamentoFaturas
	Inherits FatTransmissão.NET.frmRelatorioPeriodo

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.SuspendLayout()
		Me.GroupBox1.Text = "Cancelamento"
		'
		'frmRelatorioCancelamentoFaturas
		'
		Me.Name = "frmRelatorioCancelamentoFaturas"
		Me.Text = "Relatório de Faturas Canceladas"
		Me.ResumeLayout(False)

	End Sub
End Class
