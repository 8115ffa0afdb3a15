''' <summary>
''' Listagem dos usuários (strPrefixoTabelas.usuarios) with their menu profile; the password is not
''' listed.
''' </summary>
Public Class frmRelatorioUsuarios

	Private Sub btVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btVisualizar.Click

		Dim strSql As String

		strSql = "SELECT `u`.`id`, `u`.`nome`, `u`.`login`, `u`.`tipoAcesso`, `p`.`descricao` AS `perfil_menu` "
		strSql &= "FROM `" & strPrefixoTabelas & "`.`usuarios` `u` "
		strSql &= "LEFT JOIN `" & strPrefixoTabelas & "`.`permissao_menu` `p` ON `p`.`id_permissao` = `u`.`perfil_menu` "
		strSql &= "ORDER BY `u`.`nome` "

		ExibirRelatorio("RelatorioUsuarios.rpt", "", strSql)

	End Sub

End Class
