''' <summary>
''' Espelho das faturas não canceladas emitidas numa competência (mês/ano da fatura), com os seus
''' valores e impostos. With an AVC number typed, only that AVC's invoices.
''' </summary>
Public Class frmRelatorioEspelhoFaturas

	Private Sub btVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btVisualizar.Click

		Dim strSql As String
		Dim strSubTitulo As String = "Competência " & Format(dtpCompetencia.Value, "MM/yyyy")

		If txtAvc.Text <> "" Then strSubTitulo &= " - AVC " & txtAvc.Text

		strSql = "SELECT `f`.`id_fatura`, `f`.`codigo_ons`, `c`.`sigla`, `c`.`razao_social`, `f`.`tipo_fatura`, `f`.`avc_numero`, "
		strSql &= "`f`.`avc_data`, `f`.`data_emissao`, `f`.`valor_rede_basica`, `f`.`aliquota_pis`, `f`.`valor_pis`, "
		strSql &= "`f`.`aliquota_cofins`, `f`.`valor_cofins`, `f`.`valor_total`, `f`.`qtde_parcelas` "
		strSql &= "FROM `faturas` `f` "
		strSql &= "INNER JOIN " & strTabelaClientes & " `c` ON `c`.`codigo_ons` = `f`.`codigo_ons` "
		strSql &= "WHERE `f`.`flag_cancelada` = 'N' "
		strSql &= "AND `f`.`mes_fatura` = ? "
		strSql &= "AND `f`.`ano_fatura` = ? "
		' An empty AVC box (Val gives 0) takes every AVC.
		strSql &= "AND (? = 0 OR `f`.`avc_numero` = ?) "
		strSql &= "ORDER BY `f`.`codigo_ons`, `f`.`id_fatura` "

		ExibirRelatorio("RelatorioEspelhoFaturas.rpt", strSubTitulo, strSql, dtpCompetencia.Value.Month, dtpCompetencia.Value.Year, Val(txtAvc.Text), Val(txtAvc.Text))

	End Sub

	Private Sub txtAvc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAvc.KeyPress
		SomenteInteger(e.KeyChar, txtAvc, False)
	End Sub

End Class
