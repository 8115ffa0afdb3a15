''' <summary>
''' Relatório das baixas canceladas (cancelamentos de flag_tipo 'P') por data do cancelamento, com o
''' motivo e o usuário que cancelou.
''' </summary>
Public Class frmRelatorioCancelamentoBaixas

	Private Sub btVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btVisualizar.Click

		Dim strSql As String

		' The client comes from the invoice: the baixa cancel screens may store codigo_ons 0.
		strSql = "SELECT `x`.`id_fatura`, `x`.`id_parcela`, `x`.`id_sub_parcela`, `f`.`codigo_ons`, `c`.`sigla`, "
		strSql &= "`x`.`valor_fatura`, `x`.`valor_pago`, `x`.`data_pagamento`, `x`.`data_cancelamento`, "
		strSql &= "`x`.`motivo`, `u`.`nome` AS `usuario` "
		strSql &= "FROM `cancelamentos` `x` "
		strSql &= "LEFT JOIN `faturas` `f` ON `f`.`id_fatura` = `x`.`id_fatura` "
		strSql &= "LEFT JOIN " & strTabelaClientes & " `c` ON `c`.`codigo_ons` = `f`.`codigo_ons` "
		strSql &= "LEFT JOIN `" & strPrefixoTabelas & "`.`usuarios` `u` ON `u`.`id` = `x`.`id_usuario` "
		strSql &= "WHERE `x`.`flag_tipo` = 'P' "
		strSql &= "AND `x`.`data_cancelamento` BETWEEN ? AND ? "
		strSql &= "ORDER BY `x`.`data_cancelamento`, `x`.`id_fatura`, `x`.`id_parcela`, `x`.`id_sub_parcela` "

		ExibirRelatorioPeriodo("RelatorioCancelamentoBaixas.rpt", strSql)

	End Sub

End Class
