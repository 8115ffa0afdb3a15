' Stand-in for the Crystal Reports viewer control (CrystalDecisions.Windows.Forms.CrystalReportViewer):
' the report's title above a list of its rows, one column per data source column.

Namespace CrystalDecisions.Windows.Forms

	Public Class CrystalReportViewer
		Inherits System.Windows.Forms.Control

		Private ReadOnly lista As New System.Windows.Forms.ListView
		Private ReadOnly titulo As New System.Windows.Forms.Label
		Private relatorio As Object

		Public Sub New()
			lista.Dock = System.Windows.Forms.DockStyle.Fill
			lista.View = System.Windows.Forms.View.Details
			lista.FullRowSelect = True
			lista.GridLines = True
			Controls.Add(lista)
			titulo.Dock = System.Windows.Forms.DockStyle.Top
			titulo.Font = New System.Drawing.Font(titulo.Font, System.Drawing.FontStyle.Bold)
			Controls.Add(titulo)
		End Sub

		''' <summary>The ReportDocument shown; setting it fills the list with its rows.</summary>
		Public Property ReportSource() As Object
			Get
				Return relatorio
			End Get
			Set(ByVal value As Object)
				relatorio = value
				lista.Clear()
				titulo.Text = ""
				Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(value, CrystalDecisions.CrystalReports.Engine.ReportDocument)
				If rpt Is Nothing Then Exit Property
				titulo.Text = rpt.SummaryInfo.ReportTitle
				For Each coluna As String In rpt.Colunas
					lista.Columns.Add(coluna, 120)
				Next
				For Each linha As String() In rpt.Linhas
					lista.Items.Add(New System.Windows.Forms.ListViewItem(linha))
				Next
			End Set
		End Property
	End Class

End Namespace
