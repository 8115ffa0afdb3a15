''' <summary>
''' Relatório das parcelas pagas por período de pagamento, com o valor retido e o banco da baixa
''' (faturas_det.conta_contabil holds the bank id).
''' </summary>
Public Class frmRelatorioParcelasPagas

	Private Sub frmRelatorioParcelasPagas_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Owner IsNot Nothing Then Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmRelatorioParcelasPagas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then e.SuppressKeyPress = True : btFechar.PerformClick()
	End Sub

	Private Sub frmRelatorioParcelasPagas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()

		' The current month, from its first to its last day.
		dtInicial.Value = DateSerial(Now.Year, Now.Month, 1)
		dtFinal.Value = DateSerial(Now.Year, Now.Month, DateTime.DaysInMonth(Now.Year, Now.Month))
	End Sub

	Private Sub btFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	Private Sub btVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btVisualizar.Click

		Dim strSql As String

		strSql = "SELECT `p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela`, `f`.`codigo_ons`, `c`.`sigla`, "
		strSql &= "`p`.`data_vencimento`, `p`.`valor_parcela`, `p`.`data_pagamento`, `p`.`valor_pago`, `p`.`valor_retido`, "
		strSql &= "`p`.`conta_contabil` AS `banco`, `b`.`nome` AS `nome_banco` "
		strSql &= "FROM `faturas` `f` "
		strSql &= "INNER JOIN `faturas_det` `p` ON `p`.`id_fatura` = `f`.`id_fatura` "
		strSql &= "INNER JOIN " & strTabelaClientes & " `c` ON `c`.`codigo_ons` = `f`.`codigo_ons` "
		strSql &= "LEFT JOIN `bancos` `b` ON `b`.`id` = `p`.`conta_contabil` "
		strSql &= "WHERE `p`.`valor_pago` > 0 "
		strSql &= "AND `p`.`data_pagamento` BETWEEN ? AND ? "
		strSql &= "ORDER BY `p`.`data_pagamento`, `p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela` "

		ExibirRelatorio(Me, "RelatorioParcelasPagas.rpt", "Relatório de Parcelas Pagas", _
										"Pagamento de " & Format(dtInicial.Value, "dd/MM/yyyy") & " até " & Format(dtFinal.Value, "dd/MM/yyyy"), _
										strSql, dtInicial.Value.Date, dtFinal.Value.Date)

	End Sub

End Class
