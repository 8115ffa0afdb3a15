''' <summary>
''' The report screens whose criteria is a date range (GroupBox1 names the date): parcelas em aberto,
''' parcelas pagas, faturas and baixas canceladas.
''' </summary>
Public Class frmRelatorioPeriodo

	Private Sub frmRelatorioPeriodo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		' The current month, from its first to its last day.
		dtInicial.Value = DateSerial(Now.Year, Now.Month, 1)
		dtFinal.Value = DateSerial(Now.Year, Now.Month, DateTime.DaysInMonth(Now.Year, Now.Month))
	End Sub

	''' <summary>
	''' Shows the report of pSql, whose two "?" take the first and the last day of the range.
	''' </summary>
	Protected Sub ExibirRelatorioPeriodo(ByVal pArquivoRpt As String, ByVal pSql As String)
		ExibirRelatorio(pArquivoRpt, GroupBox1.Text & " de " & Format(dtInicial.Value, "dd/MM/yyyy") & " até " & Format(dtFinal.Value, "dd/MM/yyyy"), _
										pSql, dtInicial.Value.Date, dtFinal.Value.Date)
	End Sub

End Class
