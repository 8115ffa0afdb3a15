' SHELL: to be replaced by the real form.
Public Class frmRelatorio
	Inherits System.Windows.Forms.Form
	Public cryRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
End Class
