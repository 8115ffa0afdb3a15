''' <summary>
''' Relatório das parcelas em aberto (valor_pago = 0) das faturas não canceladas, por período de
''' vencimento.
''' </summary>
Public Class frmRelatorioParcelasAberto

	Private Sub frmRelatorioParcelasAberto_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Owner IsNot Nothing Then Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmRelatorioParcelasAberto_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then e.SuppressKeyPress = True : btFechar.PerformClick()
	End Sub

	Private Sub frmRelatorioParcelasAberto_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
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

		strSql = "SELECT `p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela`, `f`.`codigo_ons`, `c`.`sigla`, `c`.`razao_social`, "
		strSql &= "`p`.`nosso_numero`, `p`.`data_vencimento`, `p`.`valor_parcela` "
		strSql &= "FROM `faturas` `f` "
		strSql &= "INNER JOIN `faturas_det` `p` ON `p`.`id_fatura` = `f`.`id_fatura` "
		strSql &= "INNER JOIN " & strTabelaClientes & " `c` ON `c`.`codigo_ons` = `f`.`codigo_ons` "
		strSql &= "WHERE `f`.`flag_cancelada` = 'N' "
		strSql &= "AND `p`.`valor_pago` = 0 "
		strSql &= "AND `p`.`data_vencimento` BETWEEN ? AND ? "
		strSql &= "ORDER BY `p`.`data_vencimento`, `p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela` "

		ExibirRelatorio(Me, "RelatorioParcelasAberto.rpt", "Relatório de Parcelas em Aberto", _
										"Vencimento de " & Format(dtInicial.Value, "dd/MM/yyyy") & " até " & Format(dtFinal.Value, "dd/MM/yyyy"), _
										strSql, dtInicial.Value.Date, dtFinal.Value.Date)

	End Sub

End Class
