<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelatorioParcelasPagas
	Inherits FatTransmissão.NET.frmRelatorioPeriodo

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.SuspendLayout()
		Me.GroupBox1.Text = "Pagamento"
		'
		'frmRelatorioParcelasPagas
		'
		Me.Name = "frmRelatorioParcelasPagas"
		Me.Text = "Relatório de Parcelas Pagas"
		Me.ResumeLayout(False)

	End Sub
End Class
