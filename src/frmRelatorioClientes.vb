''' <summary>
''' Listagem dos clientes (strTabelaClientes).
''' </summary>
Public Class frmRelatorioClientes

	Private Sub btVisualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btVisualizar.Click

		Dim strSql As String

		strSql = "SELECT `codigo_ons`, `codigo_samp`, `cust`, `sigla`, `razao_social`, `cnpj`, `inscricao_estadual`, "
		strSql &= "`inscricao_municipal`, `endereco`, `numero`, `complemento`, `bairro`, `cidade`, `uf`, `cep` "
		strSql &= "FROM " & strTabelaClientes & " "
		strSql &= "ORDER BY `codigo_ons` "

		' The empty subtitle leaves just the company and the screen caption in the title, and the
		' query takes no parameters.
		ExibirRelatorio("RelatorioClientes.rpt", "", strSql)

	End Sub

End Class
