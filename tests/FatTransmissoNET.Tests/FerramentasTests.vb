''' <summary>
''' Ferramentas › Configurações (with the edit form), Configurações de proxy, Parâmetros de conexão and SAMP, and
''' Manutenção › Atualizar tabela de configuração, each opened from the main menu.
''' </summary>
Public Class FerramentasTests

	Public Sub New()
		Ui.Entrar()
	End Sub

	''' <summary>
	''' The column name is spliced into the SQL text, since identifiers cannot be bound; only the
	''' setting's name goes in as a parameter.
	''' </summary>
	Private Function Configuracao(ByVal nome As String, ByVal coluna As String) As Object
		Return Banco.Valor("SELECT `" & coluna & "` FROM `configuracoes` WHERE `nome` = ?", nome)
	End Function

	<Fact>
	Public Sub ConfiguracoesEditaUmValorECriaUmParametro()
		' Each row is name, type, value, default, description and access level; the two test
		' settings have access 0 and the SMTP one 1.
		Banco.Mysql("INSERT INTO `configuracoes` VALUES ('teste.texto', 'String', 'abc', 'abc', 'Um texto', 0), " &
					"('teste.inteiro', 'Número Inteiro', '5', '5', '', 0), ('sistema.email.servidorSmtp', 'String', 'smtp.teste', '', '', 1);", Banco.Empresa)
		' User 0 is offered frmConfig first: Yes opens it on the e-mail settings.
		Ui.Rodar(Sub() Principal().MenuFerramentasConfiguracoes.PerformClick())
		Assert.Equal("smtp.teste", Ui.Rodar(Function() Ui.Aberto(Of frmConfig)().txtSmtpEndereco.Text))
		Ui.Rodar(Sub() Ui.Aberto(Of frmConfig)().Close())

		' The queued No answers the frmConfig prompt, so the menu opens frmConfiguracoes instead.
		Ui.Respostas.Enqueue(DialogResult.No)
		Ui.Rodar(Sub() Principal().MenuFerramentasConfiguracoes.PerformClick())
		Dim f As frmConfiguracoes = Ui.Aberto(Of frmConfiguracoes)()
		' First throws if no row has that name, so a missing setting fails the test at once.
		Dim linha = Function(nome As String) f.lvParametros.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = nome)
		Dim editar = Function(nome As String) As frmConfiguracoesEdit
						 linha(nome).Selected = True
						 f.MenuEditar.PerformClick()
						 Return Ui.Aberto(Of frmConfiguracoesEdit)()
					 End Function
		Ui.Rodar(Sub()
					 Dim e As frmConfiguracoesEdit = editar("teste.texto")
					 Assert.Equal("abc", e.txtValor.Text)
					 e.txtValor.Text = "xyz"
					 e.btSalvar.PerformClick()
					 ' The row's columns are name, state, type and value; a saved edit marks it
					 ' "Modificado".
					 Assert.Equal({"teste.texto", "Modificado", "String", "xyz"}, linha("teste.texto").SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))
					 Assert.True(f.Enabled)

					 ' A number is checked before it is saved.
					 e = editar("teste.inteiro")
					 ' "1,5" is refused as a whole number and the form stays open, so the same
					 ' edit form is reused for "12".
					 e.txtValor.Text = "1,5"
					 e.btSalvar.PerformClick()
					 e.txtValor.Text = "12"
					 e.btSalvar.PerformClick()

					 ' A new setting of any type, through AddParametro; a name in use is refused.
					 f.MenuNovoInteiro.PerformClick()
					 e = Ui.Aberto(Of frmConfiguracoesEdit)()
					 ' A name already in use is refused; the next save with a new name goes
					 ' through.
					 e.txtNome.Text = "teste.texto"
					 e.txtValor.Text = "7"
					 e.btSalvar.PerformClick()
					 e.txtNome.Text = "teste.novo"
					 e.btSalvar.PerformClick()
					 Assert.Equal("7", linha("teste.novo").SubItems(3).Text)
					 f.MenuNovoBoolean.PerformClick()
					 e = Ui.Aberto(Of frmConfiguracoesEdit)()
					 e.txtNome.Text = "teste.booleano"
					 e.chkValor.Checked = True
					 e.btSalvar.PerformClick()
					 ' GetConfig returns the value typed by the setting's type: an integer 7 and a
					 ' Boolean True.
					 Assert.Equal(7, GetConfig("teste.novo"))
					 Assert.Equal(True, GetConfig("teste.booleano"))
				 End Sub)
		' An edit changes only the value; the default and the description stay as they were.
		Assert.Equal({"xyz", "abc", "Um texto"}, {Configuracao("teste.texto", "valor"), Configuracao("teste.texto", "valor_padrao"), Configuracao("teste.texto", "descricao")})
		Assert.Equal("12", Configuracao("teste.inteiro", "valor"))
		Assert.Equal({"Número Inteiro", "7"}, {Configuracao("teste.novo", "tipo"), Configuracao("teste.novo", "valor_padrao")})
		' Two earlier messages are skipped; the last two must be the integer refusal and the
		' duplicate-name refusal, in that order.
		Assert.Equal({"O valor informado não é um número inteiro válido!", "Já existe um parâmetro com este nome!"}, Ui.Mensagens.Skip(2))
		Assert.Empty(Ui.Erros)
	End Sub

	<Fact>
	Public Sub LogotipoBaixadoPorEnderecoTemOsBytesDoArquivo()
		' A web server on 127.0.0.1 answers with the six bytes of a GIF header and their Content-Length.
		Dim livre As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
		livre.Start()
		Dim endereco As String = "http://127.0.0.1:" & CType(livre.LocalEndpoint, Net.IPEndPoint).Port & "/"
		livre.Stop()
		Dim gif As Byte() = {71, 73, 70, 56, 57, 97}
		Dim servidor As New Net.HttpListener
		' An HttpListener prefix must end in "/", which the address does.
		servidor.Prefixes.Add(endereco)
		servidor.Start()
		' Only one request is served, which is all that DownloadFile makes here.
		servidor.BeginGetContext(Sub(r)
									 Dim c = servidor.EndGetContext(r)
									 ' Content-Length is set, so the download has a declared size
									 ' to read to.
									 c.Response.ContentLength64 = gif.Length
									 c.Response.OutputStream.Write(gif, 0, gif.Length)
									 c.Response.Close()
								 End Sub, Nothing)
		Dim baixado As MemoryStream = Ui.Rodar(Function() DownloadFile(endereco & "logo.gif"))
		servidor.Stop()
		Assert.Equal(gif, baixado.ToArray())
	End Sub

	<Fact>
	Public Sub ProxyGravadoELidoDeVolta()
		Dim abrir = Function() As frmConfiguracoesProxy
						Principal().MenuFerramentasConfiguracoesProxy.PerformClick()
						Return Ui.Aberto(Of frmConfiguracoesProxy)()
					End Function
		Ui.Rodar(Sub()
					 Dim f As frmConfiguracoesProxy = abrir()
					 f.chkAtivo.Checked = True
					 f.txtHost.Text = ""
					 f.txtPorta.Text = "3128"
					 f.txtUsuario.Text = "usuario"
					 f.txtSenha.Text = "s3nha"
					 f.btSalvar.PerformClick()
					 ' The blank host is the only message so far, and the form stays open.
					 Assert.Equal({"O endereço do servidor proxy não pode ficar em branco!"}, Ui.Mensagens)
					 f.txtHost.Text = "proxy.exemplo"
					 f.btSalvar.PerformClick()
					 ' A valid save closes and disposes the form.
					 Assert.True(f.IsDisposed)
					 Assert.Equal({"proxy.exemplo", "3128", "usuario", "s3nha"}, {GetProxyHost(), GetProxyPort(), GetProxyUser(), GetProxyPass()})
					 Assert.True(GetProxyStatus())
					 ' Opened again, the form shows what was saved.
					 f = abrir()
					 ' Both the host and the password come back as saved.
					 Assert.Equal({"proxy.exemplo", "s3nha"}, {f.txtHost.Text, f.txtSenha.Text})
					 f.chkAtivo.Checked = False
					 f.btSalvar.PerformClick()
					 ' Unticking Ativo and saving turns the proxy off.
					 Assert.False(GetProxyStatus())
				 End Sub)
		Assert.Empty(Ui.Erros)
	End Sub

	<Fact>
	Public Sub ParametrosDeConexaoValemNoProximoLogin()
		Try
			Ui.Rodar(Sub()
						 Principal.MenuFerramentasBancoDadosParametrosConexao.PerformClick()
						 Dim f As frmParametrosConexao = Ui.Aberto(Of frmParametrosConexao)()
						 Assert.Equal({"127.0.0.1", Banco.Porta, "root"}, {f.txtServidor.Text, f.txtPorta.Text, f.txtUsuario.Text})
						 f.txtServidor.Text = ""
						 f.btSalvar.PerformClick()
						 f.txtServidor.Text = "localhost"
						 f.txtPorta.Text = "porta"
						 f.btSalvar.PerformClick()
						 ' The blank server and the non-numeric port are each refused before
						 ' anything is saved.
						 Assert.Equal({"O endereço do servidor não pode ficar em branco!", "A porta do servidor não é válida!"}, Ui.Mensagens)
						 f.txtPorta.Text = Banco.Porta
						 f.btSalvar.PerformClick()
						 ' Changing user ends the session; Ui.Esperar waits for that, and the next
						 ' login reads the saved parameters.
						 Principal.MenuFerramentasTrocarUsuario.PerformClick()
					 End Sub)
			Ui.Esperar()
			' The next login connects to the saved server.
			Ui.Logar()
			Assert.NotNull(Principal)
			Assert.Equal("localhost", Ui.Rodar(Function() mySqlHostName))
			' A wrong port saved there makes the next login say that it cannot connect.
			Ui.Rodar(Sub()
						 Principal.MenuFerramentasBancoDadosParametrosConexao.PerformClick()
						 Dim f As frmParametrosConexao = Ui.Aberto(Of frmParametrosConexao)()
						 ' Port 1 is saved so the login after the next change of user fails.
						 f.txtPorta.Text = "1"
						 f.btSalvar.PerformClick()
						 Principal.MenuFerramentasTrocarUsuario.PerformClick()
					 End Sub)
			Ui.Esperar()
			' StartsWith is used since the message goes on past the server name.
			Assert.Contains(Ui.Mensagens, Function(m) m.StartsWith("Não foi possível conectar ao servidor localhost!"))
		Finally
			My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\Fat-T\Conexao", "Servidor", "127.0.0.1")
			My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\Fat-T\Conexao", "Porta", Banco.Porta)
		End Try
	End Sub

	<Fact>
	Public Sub SampExportaACompetenciaParaAPastaLembrada()
		Dim pasta As String = Path.Combine(Path.GetTempPath(), "fatt_samp")
		If Directory.Exists(pasta) Then Directory.Delete(pasta, True)
		Directory.CreateDirectory(pasta)
		' The folder as btPesquisarArquivo remembers it.
		My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\New Service System\Fat-T", "caminhoArquivoSamp" & UCase(Banco.Empresa), pasta)
		' A distributor (2…) and a generator (3…); one cancelled invoice and one of another month.
		Banco.Mysql("INSERT INTO `concessoes` (`contrato`) VALUES ('001/2000');" &
					"INSERT INTO `clientes` (`codigo_ons`, `razao_social`, `codigo_samp`) VALUES (2001, 'Distribuidora', 'D01'), (3001, 'Geradora', 'G01');" &
					"INSERT INTO `faturas` (`codigo_ons`, `mes_fatura`, `ano_fatura`, `valor_rede_basica`, `valor_rede_fronteira`, `valor_pis`, `valor_cofins`, `valor_quota_cde`, `flag_cancelada`) VALUES " &
					"(2001, 3, 2024, 1000, 234.56, 10, 20.5, 0, 'N'), (2001, 3, 2024, 500, 0, 0, 0, 0, 'S'), (3001, 3, 2024, 700, 0, 0, 0, 12.25, 'N'), (3001, 4, 2024, 900, 0, 0, 0, 0, 'N');", Banco.Empresa)
		Ui.Rodar(Sub()
					 Principal().MenuFerramentasSamp.PerformClick()
					 Dim f As frmSamp = Ui.Aberto(Of frmSamp)()
					 Assert.Equal(pasta, f.txtCaminhoArq.Text)
					 f.dtpCompetencia.Value = New Date(2024, 3, 1)
					 f.btAnalisar.PerformClick()
					 ' The figures reconcile as 1000 + 234,56 = 1.234,56 for distribution and 700
					 ' for generation; 1.234,56 + 700 + 10 + 20,5 = 1.965,06, so the cancelled 500
					 ' and April's 900 are left out.
					 Assert.Equal({"1.234,56", "700,00", "1.965,06"}, {f.txtTotalDistribuicao.Text, f.txtTotalGeracao.Text, f.txtTotalGeral.Text})
					 f.btExportar.PerformClick()
				 End Sub)
		' The file has no thousands separator: the distributor's PIS + COFINS line is 10 + 20,5 =
		' 30,5, and the generator's CDE quota makes its own line.
		Assert.Equal({"D01;12;5;6;11;3;1234,56", "D01;12;5;6;20;3;30,5", "G01;9;5;6;11;3;700", "G01;9;5;6;21;3;12,25"},
					 File.ReadAllLines(Path.Combine(pasta, "SAMP_FATT_EMPRESA_2024-03.txt")))
		Assert.Contains("Arquivo gerado com sucesso!", Ui.Mensagens)
		Assert.Empty(Ui.Erros)
	End Sub

	''' <summary>Analyses 03/2024 on the SAMP screen; returns its rows (columns joined by "|") and whether export is on.</summary>
	Private Function AnalisarSamp(ByRef exportar As Boolean) As String()
		' ByRef exportar hands back whether Exportar is enabled after the analysis.
		Dim f As frmSamp = Ui.Abrir(Of frmSamp)(Function(p) p.MenuFerramentasSamp)
		Dim linhas = Ui.Rodar(Function()
								  f.dtpCompetencia.Value = New Date(2024, 3, 1)
								  f.btAnalisar.PerformClick()
								  Return f.lvSamp.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(c) c.Text))).ToArray()
							  End Function)
		exportar = Ui.Rodar(Function() f.btExportar.Enabled)
		Return linhas
	End Function

	<Fact>
	Public Sub SampListaClienteSemCodigoEAvisa()
		Banco.Mysql("INSERT INTO `clientes` (`codigo_ons`, `razao_social`) VALUES (2001, 'Distribuidora');" &
					"INSERT INTO `faturas` (`codigo_ons`, `mes_fatura`, `ano_fatura`, `valor_rede_basica`, `valor_rede_fronteira`, `valor_pis`, `valor_cofins`, `valor_quota_cde`, `flag_cancelada`) VALUES " &
					"(2001, 3, 2024, 1000, 0, 0, 0, 0, 'N');", Banco.Empresa)
		Dim exportar As Boolean
		' A client with no SAMP code still gets a row, with its first two columns empty, but
		' export stays off.
		Assert.Equal({"||12|5|6|11|3|1.000,00"}, AnalisarSamp(exportar))
		Assert.False(exportar)
		Assert.Contains("O código SAMP do cliente 2001 não está cadastrado!", Ui.Mensagens)
	End Sub

	<Fact>
	Public Sub SampSomaOsClientesLivresNumaLinhaPorEncargo()
		Banco.Mysql("INSERT INTO `clientes` (`codigo_ons`, `razao_social`, `codigo_samp`) VALUES (5001, 'Consumidor Livre', 'LIVRE');" &
					"INSERT INTO `faturas` (`codigo_ons`, `mes_fatura`, `ano_fatura`, `valor_rede_basica`, `valor_rede_fronteira`, `valor_pis`, `valor_cofins`, `valor_quota_cde`, `flag_cancelada`) VALUES " &
					"(5001, 3, 2024, 400, 0, 4, 6, 0, 'N');", Banco.Empresa)
		Dim exportar As Boolean
		' The free client's PIS + COFINS make one line of 4 + 6 = 10,00, apart from its 400,00.
		Assert.Equal({"Consumidor Livre|LIVRE|6|1|6|11|3|400,00", "Consumidor Livre|LIVRE|6|1|6|20|3|10,00"}, AnalisarSamp(exportar))
		Assert.True(exportar)
	End Sub

	<Fact>
	Public Sub AtualizarTabelaDeConfiguracaoCriaOsParametros()
		' The setting already exists, with value 15 and access 1, before the maintenance job runs.
		Banco.Mysql("INSERT INTO `configuracoes` (`nome`, `tipo`, `valor`, `acesso`) VALUES ('boleto.nossoNumero', 'String', '15', 1);", Banco.Empresa)
		Ui.Rodar(Sub()
					 Principal().MenuManutencaoAtualizarTabelaConfiguracao.PerformClick()
					 Dim f As frmManutencaoParametrosConfiguracao = Ui.Aberto(Of frmManutencaoParametrosConfiguracao)()
					 f.btExecutar.PerformClick()
					 Dim log = f.ListBox1.Items.Cast(Of String)()
					 ' Every row of lvConfig must leave exactly one log line, either added or
					 ' already there.
					 Assert.Equal(f.lvConfig.Items.Count, log.Count(Function(l) l.EndsWith("adicionado com sucesso!") OrElse l.EndsWith("já existe!")))
					 Assert.Contains("O parâmetro `boleto.nossoNumero` já existe!", log)
				 End Sub)
		' A value already set stays; only its access level is rewritten. New ones start at their default.
		Assert.Equal({"15", "0"}, {Configuracao("boleto.nossoNumero", "valor"), Configuracao("boleto.nossoNumero", "acesso").ToString()})
		' A newly created parameter takes its default as both value and valor_padrao.
		Assert.Equal({"Número Real", "1,2", "1,2"}, {Configuracao("aliquota.retencao.irrf", "tipo"), Configuracao("aliquota.retencao.irrf", "valor"), Configuracao("aliquota.retencao.irrf", "valor_padrao")})
		Assert.Empty(Ui.Erros)
	End Sub

End Class
