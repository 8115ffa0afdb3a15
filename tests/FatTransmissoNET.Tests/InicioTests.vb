Imports System.Threading

Public Class InicioTests

	''' <summary>
	''' Seed SQL for a second, non-admin user: id 5, login "oper", password "x", access "Limitado"
	''' and menu profile 0. Tests append their own statements to it and log in with it, so behaviour
	''' that depends on the user not being the admin can be checked.
	''' </summary>
	Private Const UsuarioComum As String = "INSERT INTO `fatt`.`usuarios` (`id`, `nome`, `login`, `senha`, `tipoAcesso`, `perfil_menu`) VALUES (5, 'Operador', 'oper', 'x', 'Limitado', 0);"

	<Fact>
	Public Sub LoginAbreAJanelaPrincipalComAEmpresa()
		' Logs in with the default arguments of Ui.Entrar. Success shows as Principal being set
		' and no login form left open.
		Ui.Entrar()
		Assert.NotNull(Principal)
		Assert.Null(Ui.Aberto(Of frmLogin)())
		Ui.Rodar(Sub()
					 ' The window caption must contain the company name read from the `empresa`
					 ' table. The label must show the database name in Banco.Empresa.
					 Assert.Contains(Banco.Valor("SELECT `razao_social` FROM `empresa`").ToString(), Principal.Text)
					 Assert.Equal(Banco.Empresa, Principal.labelNomeDatabase.Text)
					 Assert.Equal(10, Principal.MenuPrincipal.Items.Count)
					 ' Admin (id 0) keeps the tools; the switched menus stay off with their settings.
					 Assert.True(Principal.MenuManutencao.Enabled)
					 Assert.False(Principal.MenuBoletos.Enabled)
				 End Sub)
		Assert.Equal("Entrou no sistema.", Banco.Valor("SELECT `descricao` FROM `rastreamento` ORDER BY `id` DESC"))
		Ui.Rodar(Sub() Principal.Close())
		Assert.Equal("Saiu do sistema.", Banco.Valor("SELECT `descricao` FROM `rastreamento` ORDER BY `id` DESC"))
	End Sub

	<Fact>
	Public Sub LoginRecusaSenhaErradaECampoVazio()
		' The password is compared exactly: "admin" in other letter case is refused.
		Ui.Entrar("admin", "ADMIN")
		' A refused login leaves Principal as Nothing and the login form open, and the error text
		' lands in Ui.Mensagens.
		Assert.Null(Principal)
		Assert.NotNull(Ui.Aberto(Of frmLogin)())
		Assert.Contains("Usuário ou senha inválidos!", Ui.Mensagens)
		Ui.Rodar(Sub()
					 Dim f = Ui.Aberto(Of frmLogin)()
					 ' Emptying the password on the still-open form triggers the blank-field
					 ' check, which gives a message different from the wrong-password one.
					 f.txtSenha.Text = ""
					 f.btEntrar.PerformClick()
				 End Sub)
		Assert.Contains("Informe o usuário, a senha e a empresa!", Ui.Mensagens)
	End Sub

	<Fact>
	Public Sub LoadAplicaUpdateSqlPerfilDeMenusEMenusPorConfiguracao()
		' update.sql is written into the program folder before logging in, so the login itself
		' applies it. Finally deletes the file even if Entrar throws, so later tests don't pick it
		' up.
		Dim arquivo As String = Path.Combine(Global.FatTransmissão.NET.My.MyProject.Application.Info.DirectoryPath, "update.sql")
		File.WriteAllText(arquivo, "--- BEG # 0001" & vbLf & "CREATE TABLE `teste_update` (`id` int);" & vbLf & "--- END" & vbLf)
		Try
			Ui.Entrar("oper", "x", UsuarioComum & "UPDATE `fatt`.`usuarios` SET `perfil_menu` = 1 WHERE `id` = 5;" &
					  "INSERT INTO `fatt`.`permissao_menu_det` VALUES (1, 1, 'MenuCadastrosBancos', 'Bancos', 0, 0);" &
					  "INSERT INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('boleto.ativo', 'Boolean', 'True');")
		Finally
			File.Delete(arquivo)
		End Try
		Assert.Equal("1", Banco.Valor("SELECT `valor` FROM `configuracoes` WHERE `nome` = 'sistema.versaoBancoDados'"))
		Assert.Equal("teste_update", Banco.Valor("SELECT `TABLE_NAME` FROM `information_schema`.`TABLES` WHERE `TABLE_SCHEMA` = ? AND `TABLE_NAME` = 'teste_update'", Banco.Empresa))
		Ui.Rodar(Sub()
					 Assert.False(Principal.MenuCadastrosBancos.Enabled)
					 Assert.True(Principal.MenuCadastrosClientes.Enabled)
					 Assert.False(Principal.MenuManutencao.Enabled)
					 Assert.True(Principal.MenuBoletos.Enabled)
					 Assert.Equal("Operador", Principal.labelUsername.Text)
				 End Sub)
	End Sub

	<Fact>
	Public Sub UpdateSqlGravaAVersaoSoDosBlocosQueRodaram()
		Dim arquivo As String = Path.Combine(Global.FatTransmissão.NET.My.MyProject.Application.Info.DirectoryPath, "update.sql")
		' A Func so that each call reads the version again from the database instead of reusing an
		' earlier value.
		Dim versao As Func(Of Object) = Function() Banco.Valor("SELECT `valor` FROM `configuracoes` WHERE `nome` = 'sistema.versaoBancoDados'")
		Ui.Entrar()
		Try
			' Block 1 closes its statement with a slash line; block 2 fails in one closed the same way.
			File.WriteAllText(arquivo, "--- BEG # 0001" & vbLf & "CREATE TABLE `teste_barra` (`id` int);" & vbLf & "/" & vbLf & "--- END" & vbLf &
										"--- BEG # 0002" & vbLf & "INSERT INTO `nao_existe` VALUES (1);" & vbLf & "/" & vbLf & "CREATE TABLE `teste_depois` (`id` int);" & vbLf & "--- END" & vbLf)
			Ui.Rodar(Sub() UpdateDatabase())
			Assert.Equal("1", versao())
			' Block 2 again, its failing statement closed by the end marker.
			File.WriteAllText(arquivo, "--- BEG # 0002" & vbLf & "INSERT INTO `nao_existe` VALUES (1);" & vbLf & "--- END" & vbLf)
			Ui.Rodar(Sub() UpdateDatabase())
			Assert.Equal("1", versao())
		Finally
			File.Delete(arquivo)
		End Try
		Assert.Equal(2, Ui.Mensagens.Where(Function(m) m.StartsWith("Ocorreu um erro ao atualizar o banco de dados para a versão 2!")).Count())
		Assert.Null(Banco.Valor("SELECT `TABLE_NAME` FROM `information_schema`.`TABLES` WHERE `TABLE_SCHEMA` = ? AND `TABLE_NAME` = 'teste_depois'", Banco.Empresa))
	End Sub

	<Fact>
	Public Sub BackupDiarioGravaOsDoisBancos()
		' A GUID in "N" format gives a fresh folder name with no hyphens, so parallel or repeated
		' runs don't share backups.
		Dim pasta As String = Path.Combine(Path.GetTempPath(), "fatt-backup-" & Guid.NewGuid().ToString("N"))
		Directory.CreateDirectory(pasta)
		' The dumps count only above a minimum size, so both databases get some bulk first.
		Ui.Entrar("oper", "x", UsuarioComum &
				  "INSERT INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('sistema.backup.backupAutomatico', 'Boolean', 'True'), ('sistema.backup.caminho', 'String', '" & pasta & "');" &
				  "INSERT INTO `fatt`.`permissao_menu_det` SELECT 9, `seq`, REPEAT('x', 90), REPEAT('y', 90), -1, 1 FROM `seq_1_to_200`;" &
				  "INSERT INTO `rastreamento` (`cod_usuario`, `login_usuario`, `descricao`, `data`) SELECT 0, 'x', REPEAT('d', 250), NOW() FROM `seq_1_to_600`;")
		' One backup row per database for today by "oper", and two .sql files in the folder. One
		' of the files must be named with the "FATT_EMPRESA " prefix.
		Assert.Equal(2L, CLng(Banco.Valor("SELECT COUNT(*) FROM `fatt`.`backup` WHERE `data` = CURDATE() AND `login_usuario` = 'oper'")))
		Assert.Equal(2, Directory.GetFiles(pasta, "*.sql").Length)
		Assert.Contains(Directory.GetFiles(pasta), Function(f) Path.GetFileName(f).StartsWith("FATT_EMPRESA "))
		Directory.Delete(pasta, True)
	End Sub

	<Fact>
	Public Sub TrocarUsuarioETrocarEmpresaVoltamAoLogin()
		Ui.Entrar()
		' Switching company closes the main window. The login form comes back with the user field
		' locked on "admin", and clicking Entrar logs in again without retyping the user.
		Ui.Rodar(Sub() Principal.MenuFerramentasTrocarEmpresa.PerformClick())
		Ui.Esperar()
		Assert.Null(Principal)
		Ui.Rodar(Sub()
					 Dim f = Ui.Aberto(Of frmLogin)()
					 Assert.False(f.txtUsuario.Enabled)
					 Assert.Equal("admin", f.txtUsuario.Text)
					 f.btEntrar.PerformClick()
				 End Sub)
		Ui.Esperar()
		Assert.NotNull(Principal)
		Ui.Rodar(Sub() Principal.MenuFerramentasTrocarUsuario.PerformClick())
		Ui.Esperar()
		Assert.Null(Principal)
		' Switching user, unlike switching company, leaves the connection Desconectado and unlocks
		' the user field.
		Assert.Equal(modDatabase.status.Desconectado, getEstadoConexao())
		Ui.Rodar(Sub() Assert.True(Ui.Aberto(Of frmLogin)().txtUsuario.Enabled))
	End Sub

	<Fact>
	Public Sub AjudaSobreNotasDaVersaoEMensageiro()
		' Seeds one new inbox message from user 0 to user 0, so the messenger list must show
		' exactly one row.
		Ui.Entrar("admin", "admin", "INSERT INTO `mensagens` (`data`, `hora`, `id_remetente`, `id_destinatario`, `assunto`, `mensagem`, `pasta`, `status`) VALUES ('2026-01-02', '10:20:30', 0, 0, 'Olá', '', 'entrada', 'nova');")
		Ui.Rodar(Sub()
					 Principal.MenuAjudaSobre.PerformClick()
					 Assert.True(Ui.Aberto(Of frmSplashScreen)().Visible)
					 Ui.Aberto(Of frmSplashScreen)().Close()
					 Principal.MenuAjudaNotasVersao.PerformClick()
					 Assert.Contains("Notas da versão", Ui.Aberto(Of frmChangeLog)().txtChangeLog.Text)
					 ' OnKeyDown is protected, so it is invoked through reflection with F10 to act
					 ' as a key press on the main window. That key press is expected to open
					 ' frmMessenger.
					 GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Principal, {New KeyEventArgs(Keys.F10)})
					 Dim m = Ui.Aberto(Of frmMessenger)()
					 Assert.Equal(1, m.lvMsg.Items.Count)
					 ' The fourth column shows the stored date in day/month/year form followed by
					 ' the time.
					 Assert.Equal("02/01/2026 10:20:30", m.lvMsg.Items(0).SubItems(3).Text)
				 End Sub)
	End Sub

	<Fact>
	Public Sub VerificarAtualizacoesEGerarUpdateDat()
		Dim pasta As String = Path.Combine(Path.GetTempPath(), "fatt-au-" & Guid.NewGuid().ToString("N"))
		Directory.CreateDirectory(Path.Combine(pasta, "FatT"))
		' Points the per-user RemotePath value at the temp folder. The version check then compares
		' against FatT\version.dat inside it: a higher version there reports updates, a lower one
		' reports up to date.
		My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\Fat-T\AutoUpdate", "RemotePath", pasta)
		Ui.Entrar()
		Ui.Rodar(Sub() Principal.MenuManutencaoGerarUpdateDat.PerformClick())
		Dim programa As String = Global.FatTransmissão.NET.My.MyProject.Application.Info.DirectoryPath
		Assert.True(File.Exists(Path.Combine(programa, "update.dat")))
		File.WriteAllText(Path.Combine(pasta, "FatT", "version.dat"), "99.0.0.0")
		' Queues the No answer for the next question box, so the "updates available" prompt is
		' declined and nothing is installed.
		Ui.Respostas.Enqueue(DialogResult.No)
		Ui.Rodar(Sub() Principal.MenuAjudaVerificarAtualizacoes.PerformClick())
		' The result is asserted only after waiting two seconds with Ui.Esperar.
		Ui.Esperar(2000)
		Assert.Contains(Ui.Mensagens, Function(m) m.StartsWith("Existem atualizações disponíveis!"))
		File.WriteAllText(Path.Combine(pasta, "FatT", "version.dat"), "0.0.0.1")
		Ui.Rodar(Sub() Principal.MenuAjudaVerificarAtualizacoes.PerformClick())
		Ui.Esperar(2000)
		Assert.Contains("O sistema já está atualizado!", Ui.Mensagens)
		' Abrir pasta do AutoUpdate opens the folder named by the setting in explorer.exe.
		Ui.Rodar(Sub()
					 SetConfig("AutoUpdate.RemotePath", "String", pasta, "", "", 1)
					 Principal.MenuFerramentasAbrirPastaAutoUpdate.PerformClick()
				 End Sub)
		' The folder command must start a process whose command line contains explorer.exe.
		' EsperarProcesso also ends that process.
		Assert.True(EsperarProcesso("explorer.exe"))
		Directory.Delete(pasta, True)
	End Sub

	<Fact>
	Public Sub AssistenciaRemotaIniciaOProgramaDeSuporte()
		Ui.Entrar()
		Ui.Rodar(Sub() Principal.MenuAjudaSolicitarAssistenciaRemota.PerformClick())
		' Passes only if a process with this executable name appears within EsperarProcesso's time
		' limit.
		Assert.True(EsperarProcesso("TeamViewerQS_pt-CONFIG_ID.exe"))
	End Sub

	''' <summary>Waits for a process whose command line names the program, then ends it.</summary>
	Private Function EsperarProcesso(ByVal programa As String) As Boolean
		' At most 50 rounds 200 ms apart, so about ten seconds before giving up.
		For tentativa As Integer = 1 To 50
			For Each p As Process In Process.GetProcesses()
				Dim linha As String = ""
				Try
					' Linux procfs holds each process's arguments in this file. A process that
					' exits or can't be read throws, and the empty Catch leaves linha as "", which
					' never contains the name.
					linha = File.ReadAllText("/proc/" & p.Id & "/cmdline")
				Catch
				End Try
				' Matches the name anywhere in the command line, ends the first match and stops at
				' once.
				If linha.Contains(programa) Then p.Kill() : Return True
			Next
			Thread.Sleep(200)
		Next
		Return False
	End Function

End Class
