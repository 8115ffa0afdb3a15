''' <summary>
''' Relatório das parcelas pagas por período de pagamento, com o valor retido e o banco da baixa
''' (faturas_det.conta_contabil holds the bank id).
''' </summary>
Public Class frmRelatorioParcelasPagas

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

		ExibirRelatorioPeriodo("RelatorioParcelasPagas.rpt", strSql)

	End Sub

End Class
