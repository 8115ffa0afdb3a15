Public Class InicioTests

	<Fact>
	Public Sub LoginAbreAJanelaPrincipalComAEmpresa()
		Ui.Entrar()
		Dim principal As frmPrincipal = Ui.Aberto(Of frmPrincipal)()
		Assert.NotNull(principal)
		Assert.Null(Ui.Aberto(Of frmLogin)())
		Ui.Rodar(Sub()
						Assert.Contains(Banco.Valor("SELECT `razao_social` FROM `empresa`").ToString(), principal.Text)
						Assert.Equal(Banco.Empresa, principal.labelNomeDatabase.Text)
						Assert.Equal(10, principal.MenuPrincipal.Items.Count)
					End Sub)
		Assert.Equal("Entrou no sistema.", Banco.Valor("SELECT `descricao` FROM `rastreamento` ORDER BY `id` DESC"))
	End Sub

	<Fact>
	Public Sub LoginRecusaSenhaErrada()
		Ui.Entrar("admin", "errada")
		Assert.Null(Ui.Aberto(Of frmPrincipal)())
		Assert.NotNull(Ui.Aberto(Of frmLogin)())
		Assert.Contains("Usuário ou senha inválidos!", Ui.Mensagens)
	End Sub

End Class
