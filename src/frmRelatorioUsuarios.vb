''' <summary>
''' Listagem dos usuários (strPrefixoTabelas.usuarios) with their menu profile; the password is not
''' listed.
''' </summary>
Public Class frmRelatorioUsuarios

	Private Sub frmRelatorioUsuarios_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Owner IsNot Nothing Then Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmRelatorioUsuarios_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then e.SuppressKeyPress = True : btFechar.PerformClick()
	End Sub

	Private Sub frmRelatorioUsuarios_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
	End Sub

	Private Sub btFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	Private Sub btVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btVisualizar.Click

		Dim strSql As String

		strSql = "SELECT `u`.`id`, `u`.`nome`, `u`.`login`, `u`.`tipoAcesso`, `p`.`descricao` AS `perfil_menu` "
		strSql &= "FROM `" & strPrefixoTabelas & "`.`usuarios` `u` "
		strSql &= "LEFT JOIN `" & strPrefixoTabelas & "`.`permissao_menu` `p` ON `p`.`id_permissao` = `u`.`perfil_menu` "
		strSql &= "ORDER BY `u`.`nome` "

		ExibirRelatorio(Me, "RelatorioUsuarios.rpt", "Listagem de Usuários", "", strSql)

	End Sub

End Class
