Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' The part that the report screens (frmRelatorio*) share.
''' </summary>
Module modRelatorio

	''' <summary>
	''' Runs the report's query (each "?" takes the next of pValores), loads Report\pArquivoRpt over its
	''' rows with the company header of GetCabecalhoRelatorio as the report's title, and shows it in
	''' frmRelatorio, owned by the screen that asked. When no row is found only a message is shown.
	''' </summary>
	Sub ExibirRelatorio(ByVal pTela As Form, ByVal pArquivoRpt As String, ByVal pTitulo As String, ByVal pSubTitulo As String, _
											ByVal pSql As String, ByVal ParamArray pValores() As Object)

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
		adoCabecalho = GetCabecalhoRelatorio(pTitulo, pSubTitulo)
		If adoCabecalho IsNot Nothing Then
			cryRpt.SummaryInfo.ReportTitle = adoCabecalho.Fields("razao_social").Value & " - " & adoCabecalho.Fields("titulo_relatorio").Value
			If pSubTitulo <> "" Then cryRpt.SummaryInfo.ReportTitle &= " - " & adoCabecalho.Fields("subtitulo_relatorio").Value
		End If

		Dim fReport As New frmRelatorio
		fReport.Text = pTitulo
		fReport.cryRpt = cryRpt
		fReport.Show(pTela)

	End Sub

End Module
