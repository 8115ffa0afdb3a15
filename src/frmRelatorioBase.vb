Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' What the report screens (frmRelatorio*) share: the Visualizar/Fechar toolbar and the showing of a
''' report. Each screen handles btVisualizar.Click with its own query and calls ExibirRelatorio.
''' </summary>
Public Class frmRelatorioBase

	Private Sub frmRelatorioBase_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Owner IsNot Nothing Then Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmRelatorioBase_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then e.SuppressKeyPress = True : btFechar.PerformClick()
	End Sub

	Private Sub frmRelatorioBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
	End Sub

	Private Sub btFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Runs the report's query (each "?" takes the next of pValores), loads Report\pArquivoRpt over its
	''' rows, puts the header of GetCabecalhoRelatorio (company, the screen's caption, pSubTitulo) in its
	''' title and shows it in frmRelatorio. When no row is found only a message is shown.
	''' </summary>
	Protected Sub ExibirRelatorio(ByVal pArquivoRpt As String, ByVal pSubTitulo As String, ByVal pSql As String, ByVal ParamArray pValores() As Object)

		Dim strErro As String
		Dim adoRelatorio As New Recordset
		Dim adoCabecalho As Recordset
		Dim cryRpt As New ReportDocument

		strErro = Consultar(pSql, adoRelatorio, pValores)
		If strErro = "-1" Then
			MsgBox("Não foram encontrados registros de acordo com seus critérios de busca!", MsgBoxStyle.Exclamation)
			Exit Sub
		ElseIf strErro <> "" Then
			MsgBox("Ocorreu um erro ao consultar os dados do relatório!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		' The .rpt file is expected in the Report folder next to the executable.
		cryRpt.Load(My.Application.Info.DirectoryPath & "\Report\" & pArquivoRpt)
		cryRpt.SetDataSource(adoRelatorio)

		' The header: company name, report title and, when there is one, the subtitle (the criteria).
		adoCabecalho = GetCabecalhoRelatorio(Me.Text, pSubTitulo)
		If adoCabecalho IsNot Nothing Then
			cryRpt.SummaryInfo.ReportTitle = adoCabecalho.Fields("razao_social").Value & " - " & adoCabecalho.Fields("titulo_relatorio").Value
			If pSubTitulo <> "" Then cryRpt.SummaryInfo.ReportTitle &= " - " & adoCabecalho.Fields("subtitulo_relatorio").Value
		End If

		Dim fReport As New frmRelatorio
		fReport.Text = Me.Text
		fReport.cryRpt = cryRpt
		fReport.Show(Me)

	End Sub

End Class
