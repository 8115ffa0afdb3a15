''' <summary>
''' Listagem dos clientes (strTabelaClientes).
''' </summary>
Public Class frmRelatorioClientes

	Private Sub frmRelatorioClientes_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Owner IsNot Nothing Then Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmRelatorioClientes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.Escape Then e.SuppressKeyPress = True : btFechar.PerformClick()
	End Sub

	Private Sub frmRelatorioClientes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
	End Sub

	Private Sub btFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	Private Sub btVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btVisualizar.Click

		Dim strSql As String

		strSql = "SELECT `codigo_ons`, `codigo_samp`, `cust`, `sigla`, `razao_social`, `cnpj`, `inscricao_estadual`, "
		strSql &= "`inscricao_municipal`, `endereco`, `numero`, `complemento`, `bairro`, `cidade`, `uf`, `cep` "
		strSql &= "FROM " & strTabelaClientes & " "
		strSql &= "ORDER BY `codigo_ons` "

		ExibirRelatorio(Me, "RelatorioClientes.rpt", "Listagem de Clientes", "", strSql)

	End Sub

End Class
