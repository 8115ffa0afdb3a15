''' <summary>
''' Relatório das faturas canceladas (cancelamentos de flag_tipo 'F') por data do cancelamento, com o
''' motivo e o usuário que cancelou.
''' </summary>
Public Class frmRelatorioCancelamentoFaturas

	Private Sub btVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btVisualizar.Click

		Dim strSql As String

		strSql = "SELECT `x`.`id_fatura`, `x`.`codigo_ons`, `c`.`sigla`, `x`.`valor_fatura`, `x`.`data_cancelamento`, "
		strSql &= "`x`.`motivo`, `u`.`nome` AS `usuario` "
		strSql &= "FROM `cancelamentos` `x` "
		strSql &= "LEFT JOIN " & strTabelaClientes & " `c` ON `c`.`codigo_ons` = `x`.`codigo_ons` "
		strSql &= "LEFT JOIN `" & strPrefixoTabelas & "`.`usuarios` `u` ON `u`.`id` = `x`.`id_usuario` "
		strSql &= "WHERE `x`.`flag_tipo` = 'F' "
		strSql &= "AND `x`.`data_cancelamento` BETWEEN ? AND ? "
		strSql &= "ORDER BY `x`.`data_cancelamento`, `x`.`id_fatura` "

		ExibirRelatorioPeriodo("RelatorioCancelamentoFaturas.rpt", strSql)

	End Sub

End Class
