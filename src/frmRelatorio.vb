Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Hosts one report in a viewer. Escape closes it, and the owner, if there is one, comes back to
''' the front.
''' </summary>
Public Class frmRelatorio

	''' <summary>
	''' The report to show; callers set it before Show.
	''' </summary>
	Public cryRpt As ReportDocument

	Private Sub frmRelatorio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		' The report is bound only here, so callers must set cryRpt before Show.
		crvRelatorio.ReportSource = cryRpt
	End Sub

	Private Sub frmRelatorio_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then e.SuppressKeyPress = True : Me.Close()
	End Sub

	Private Sub frmRelatorio_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Owner IsNot Nothing Then Owner.BringToFront()
		Me.Dispose()
	End Sub

End Class
