<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelatorioUsuarios
	Inherits FatTransmissão.NET.frmRelatorioBase

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.SuspendLayout()
		'
		'frmRelatorioUsuarios
		'
		Me.Name = "frmRelatorioUsuarios"
		Me.Text = "Listagem de Usuários"
		Me.ResumeLayout(False)

	End Sub
End Class
