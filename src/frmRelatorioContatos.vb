''' <summary>
''' Listagem dos contatos (strTabelaContatos), each with the clients it is linked to.
''' </summary>
Public Class frmRelatorioContatos

	Private Sub btVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btVisualizar.Click

		Dim strSql As String

		' One row per contact; its clients as "código ONS - sigla", separated by commas.
		strSql = "SELECT `ct`.`id`, `ct`.`nome`, `ct`.`email`, `ct`.`endereco`, `ct`.`numero`, `ct`.`complemento`, "
		strSql &= "`ct`.`bairro`, `ct`.`cidade`, `ct`.`uf`, `ct`.`cep`, "
		strSql &= "GROUP_CONCAT(CONCAT(`c`.`codigo_ons`, ' - ', `c`.`sigla`) ORDER BY `c`.`codigo_ons` SEPARATOR ', ') AS `clientes` "
		strSql &= "FROM " & strTabelaContatos & " `ct` "
		strSql &= "LEFT JOIN " & strTabelaClientesContatos & " `cc` ON `cc`.`id_contato` = `ct`.`id` "
		strSql &= "LEFT JOIN " & strTabelaClientes & " `c` ON `c`.`codigo_ons` = `cc`.`id_cliente` "
		strSql &= "GROUP BY `ct`.`id` "
		strSql &= "ORDER BY `ct`.`nome` "

		ExibirRelatorio("RelatorioContatos.rpt", "", strSql)

	End Sub

End Class
