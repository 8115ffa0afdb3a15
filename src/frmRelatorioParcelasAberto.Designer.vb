<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelatorioParcelasAberto
	Inherits FatTransmissão.NET.frmRelatorioPeriodo

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.SuspendLayout()
		Me.GroupBox1.Text = "Vencimento"
		'
		'frmRelatorioParcelasAberto
		'
		Me.Name = "frmRelatorioParcelasAberto"
		Me.Text = "Relatório de Parcelas em Aberto"
		Me.ResumeLayout(False)

	End Sub
End Class
