''' <summary>
''' Relatório das baixas canceladas (cancelamentos de flag_tipo 'P') por data do cancelamento, com o
''' motivo e o usuário que cancelou.
''' </summary>
Public Class frmRelatorioCancelamentoBaixas

	Private Sub frmRelatorioCancelamentoBaixas_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Owner IsNot Nothing Then Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmRelatorioCancelamentoBaixas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then e.SuppressKeyPress = True : btFechar.PerformClick()
	End Sub

	Private Sub frmRelatorioCancelamentoBaixas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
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

		ExibirRelatorio(Me, "RelatorioCancelamentoBaixas.rpt", "Relatório de Baixas Canceladas", _
										"Cancelamento de " & Format(dtInicial.Value, "dd/MM/yyyy") & " até " & Format(dtFinal.Value, "dd/MM/yyyy"), _
										strSql, dtInicial.Value.Date, dtFinal.Value.Date)

	End Sub

End Class
