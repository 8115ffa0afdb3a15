''' <summary>
''' Relatório das parcelas em aberto (valor_pago = 0) das faturas não canceladas, por período de
''' vencimento.
''' </summary>
Public Class frmRelatorioParcelasAberto

	Private Sub btVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btVisualizar.Click

		Dim strSql As String

		strSql = "SELECT `p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela`, `f`.`codigo_ons`, `c`.`sigla`, `c`.`razao_social`, "
		strSql &= "`p`.`nosso_numero`, `p`.`data_vencimento`, `p`.`valor_parcela` "
		strSql &= "FROM `faturas` `f` "
		strSql &= "INNER JOIN `faturas_det` `p` ON `p`.`id_fatura` = `f`.`id_fatura` "
		strSql &= "INNER JOIN " & strTabelaClientes & " `c` ON `c`.`codigo_ons` = `f`.`codigo_ons` "
		strSql &= "WHERE `f`.`flag_cancelada` = 'N' "
		' A parcel counts as open only while nothing is paid, so any payment, even a partial one,
		' drops it from this list.
		strSql &= "AND `p`.`valor_pago` = 0 "
		' ExibirRelatorioPeriodo fills both "?" with the first and last dates of the range, and
		' BETWEEN includes both ends.
		strSql &= "AND `p`.`data_vencimento` BETWEEN ? AND ? "
		strSql &= "ORDER BY `p`.`data_vencimento`, `p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela` "

		ExibirRelatorioPeriodo("RelatorioParcelasAberto.rpt", strSql)

	End Sub

End Class
