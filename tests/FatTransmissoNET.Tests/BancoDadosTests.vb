''' <summary>
''' Checks the program's database helpers against the test databases, with the login done by the
''' constructor, which xUnit runs again before every test. The helpers answer with strings.
''' SetConfig and GetConfig round-trip a value. Consultar gives "" when rows come back, "-1" when
''' none do, and the error text on failure. Executar gives "" or the error. Banco.Valor's separate
''' connection confirms what actually reached the tables.
''' </summary>
Public Class BancoDadosTests

	Public Sub New()
		Ui.Entrar()
	End Sub

	<Fact>
	Public Sub GetConfigDevolveOQueSetConfigGravou()
		Ui.Rodar(Sub()
						SetConfig("teste.inteiro", "Número Inteiro", 42, 0, "teste", 1)
						Assert.Equal(42, GetConfig("teste.inteiro"))
						Assert.Equal("", GetConfig("teste.inexistente"))
						' A missing setting with a default is created with it.
						Assert.Equal(True, GetConfig("teste.criado", True, True))
						Assert.Equal("True", Banco.Valor("SELECT `valor` FROM `configuracoes` WHERE `nome` = ?", "teste.criado"))
					End Sub)
	End Sub

	<Fact>
	Public Sub ConsultarDevolveVazioMenosUmOuOErro()
		Dim rs As New ADODB.Recordset
		Assert.Equal("", Consultar("SELECT `login` FROM `fatt`.`usuarios`", rs))
		Assert.Equal("admin", rs.Fields("login").Value)
		rs.Close()
		Assert.Equal("-1", Consultar("SELECT `login` FROM `fatt`.`usuarios` WHERE `id` = 999", rs))
		Assert.True(rs.EOF)
		rs.Close()
		Assert.Contains("naoexiste", Consultar("SELECT * FROM `naoexiste`", rs))
	End Sub

	<Fact>
	Public Sub GetLastInsertIDVeOInsertDeExecutar()
		Assert.Equal("", Executar("INSERT INTO `concessoes` (`descricao`) VALUES ('A')"))
		Assert.Equal("", Executar("INSERT INTO `concessoes` (`descricao`) VALUES ('B')"))
		Assert.Equal(CInt(Banco.Valor("SELECT MAX(`id`) FROM `concessoes`")), GetLastInsertID("concessoes"))
	End Sub

	<Fact>
	Public Sub ExecutarDevolveOTextoDoErro()
		Assert.Contains("naoexiste", Executar("UPDATE `naoexiste` SET `x` = 1"))
	End Sub

End Class
