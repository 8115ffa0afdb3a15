Imports System.Reflection

''' <summary>
''' The registry screens of the Cadastros menu and the search window they share.
''' </summary>
Public Class CadastrosTests

	''' <summary>
	''' A client with a wrong CNPJ check digit is refused, then saved with a valid one. City and
	''' state fill in cod_cidade and cod_uf, and the retention rate typed as 5,85 is stored as
	''' 5.8500.
	''' </summary>
	<Fact>
	Public Sub ClienteGravadoLocalizadoEExcluido()
		Ui.Entrar()
		Dim f As frmCadastroClientes = Abrir(Of frmCadastroClientes)(Function(p) p.MenuCadastrosClientes)
		Ui.Rodar(Sub()
					 f.txtCodigoOns.Text = "4321"
					 f.txtRazaoSocial.Text = "Cliente Teste S.A."
					 f.txtCnpj.Text = "11.222.333/0001-00"
					 f.btSalvar.PerformClick()
					 f.txtCnpj.Text = "11.222.333/0001-81"
					 f.txtCidade.Text = "Manaus"
					 f.txtUf.Text = "AM"
					 f.txtAliquotaRetencao.Text = "5,85"
					 f.btSalvar.PerformClick()
				 End Sub)
		' Mensagens holds exactly these two texts, in the order shown.
		Assert.Equal({"O CNPJ informado é inválido!", "Cliente gravado com sucesso!"}, Ui.Mensagens)
		Assert.Equal("1302603|13|5.8500", Banco.Valor("SELECT CONCAT_WS('|', `cod_cidade`, `cod_uf`, `aliquota_retencao`) FROM `clientes` WHERE `codigo_ons` = 4321"))

		Ui.Rodar(Sub() f.btNovo.PerformClick())
		Escolher(Sub() f.btLocalizar.PerformClick(), "Cliente Teste")
		Ui.Rodar(Sub()
					 ' Reading the client back shows the rate in comma form and the city code
					 ' filled in at save time.
					 Assert.Equal({"4321", "11.222.333/0001-81", "5,85", "1302603"}, {f.txtCodigoOns.Text, f.txtCnpj.Text, f.txtAliquotaRetencao.Text, f.txtCodCidade.Text})
					 f.btExcluir.PerformClick()
				 End Sub)
		Assert.Null(Banco.Valor("SELECT `codigo_ons` FROM `clientes` WHERE `codigo_ons` = 4321"))

		' The NFe client validator opens the client it lists on a double-click.
		Banco.Mysql("INSERT INTO `clientes` (`codigo_ons`, `razao_social`) VALUES (1234, 'Distribuidora Teste');", Banco.Empresa)
		Dim v As frmNFeValidarDadosClientes = Abrir(Of frmNFeValidarDadosClientes)(Function(p) p.MenuNFeValidadorDadosClientes)
		Ui.Rodar(Sub()
					 v.btListar.PerformClick()
					 v.ListView1.Items(0).Selected = True
					 ' OnDoubleClick is protected, so reflection raises the ListView's
					 ' double-click as a user's click would.
					 GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(v.ListView1, {EventArgs.Empty})
				 End Sub)
		' Ui.Rodar with a Function returns the lambda's value, here the name on the client screen
		' the double-click opened.
		Assert.Equal("Distribuidora Teste", Ui.Rodar(Function() Ui.Aberto(Of frmCadastroClientes)().txtRazaoSocial.Text))
	End Sub

	<Fact>
	Public Sub ContatoGravadoComOClienteLocalizadoEExcluido()
		Ui.Entrar()
		Banco.Mysql("INSERT INTO `clientes` (`codigo_ons`, `razao_social`) VALUES (1234, 'Distribuidora Teste');", Banco.Empresa)
		Dim f As frmCadastroContatos = Abrir(Of frmCadastroContatos)(Function(p) p.MenuCadastrosContatos)
		' The contact is linked to the client chosen through the search window, which Adicionar
		' then adds to the contact's client list.
		Escolher(Sub() f.btProcurarCliente.PerformClick(), "Distribuidora")
		Ui.Rodar(Sub()
					 f.btAdicionar.PerformClick()
					 f.txtNome.Text = "Maria Souza"
					 ' Addresses are separated by "; " and checked one by one; "maria@" alone
					 ' fails.
					 f.txtEmail.Text = "maria@exemplo.com.br; maria@"
					 f.btSalvar.PerformClick()
					 f.txtEmail.Text = "maria@exemplo.com.br; faturas@exemplo.com.br"
					 f.btSalvar.PerformClick()
				 End Sub)
		Assert.Equal({"O e-mail ""maria@"" é inválido!", "Contato gravado com sucesso!"}, Ui.Mensagens)
		' Type DOC and enviar_fatura Sim are stored without the test setting them. The Santander
		' remittance test depends on such a DOC contact being absent.
		Assert.Equal("1234|DOC|Sim", Banco.Valor("SELECT CONCAT_WS('|', `cc`.`id_cliente`, `cc`.`tipo`, `cc`.`enviar_fatura`) FROM `clientes_contatos` `cc`, `contatos` `c` WHERE `c`.`id` = `cc`.`id_contato` AND `c`.`nome` = 'Maria Souza'"))

		Ui.Rodar(Sub() f.btNovo.PerformClick())
		Escolher(Sub() f.btLocalizar.PerformClick(), "Maria")
		Ui.Rodar(Sub()
					 Assert.Equal("maria@exemplo.com.br; faturas@exemplo.com.br", f.txtEmail.Text)
					 Assert.Equal("Distribuidora Teste", f.lvClientes.Items(0).SubItems(1).Text)
					 f.btExcluir.PerformClick()
				 End Sub)
		' Excluir removes both the contact and its client link.
		Assert.Equal(0L, Banco.Valor("SELECT (SELECT COUNT(*) FROM `contatos`) + (SELECT COUNT(*) FROM `clientes_contatos`)"))
	End Sub

	<Fact>
	Public Sub EmpresaGravadaComLogotipoLocalizadaEExcluida()
		Ui.Entrar()
		Dim logo As String = Path.Combine(Path.GetTempPath(), "fatt-logo.png")
		' Writes a 20 by 10 PNG to disk; its byte length is later compared with the stored
		' logotipo.
		Using b As New Bitmap(20, 10)
			b.Save(logo, Imaging.ImageFormat.Png)
		End Using
		Dim f As frmCadastroEmpresa = Abrir(Of frmCadastroEmpresa)(Function(p) p.MenuCadastrosEmpresa)
		Ui.Rodar(Sub()
					 Assert.Equal("Transmissora Exemplo S.A.", f.txtRazaoSocial.Text)
					 ' The company in use cannot be deleted; Novo then starts a second company.
					 f.btExcluir.PerformClick()
					 f.btNovo.PerformClick()
					 f.txtRazaoSocial.Text = "Outra Transmissora Ltda"
					 f.txtCnpj.Text = "123"
					 f.btSalvar.PerformClick()
					 f.txtCnpj.Text = "11.444.777/0001-61"
					 f.txtLogotipo.Text = logo
					 f.btSalvar.PerformClick()
				 End Sub)
		Assert.Equal({"A empresa em uso não pode ser excluída!", "O CNPJ informado é inválido!", "Dados da empresa gravados com sucesso!"}, Ui.Mensagens)
		' LENGTH comes back as a Long, hence CLng on the file size.
		Assert.Equal(CLng(New FileInfo(logo).Length), Banco.Valor("SELECT LENGTH(`logotipo`) FROM `empresa` WHERE `razao_social` = 'Outra Transmissora Ltda'"))

		Ui.Rodar(Sub() f.btNovo.PerformClick())
		Escolher(Sub() f.btLocalizar.PerformClick(), "Outra")
		Ui.Rodar(Sub()
					 ' The reloaded logo keeps its 20 pixel width.
					 Assert.Equal(20, f.picLogotipo.Image.Width)
					 f.btExcluir.PerformClick()
				 End Sub)
		' Deleting Outra leaves only the company in use.
		Assert.Equal(1L, Banco.Valor("SELECT COUNT(*) FROM `empresa`"))
	End Sub

	<Fact>
	Public Sub UsuarioGravadoLocalizadoEExcluido()
		Ui.Entrar()
		' Without a database argument the statement has no default schema, hence the fatt prefix.
		' Profile 3 is the one the combo selects below.
		Banco.Mysql("INSERT INTO `fatt`.`permissao_menu` VALUES (3, 'Faturamento');")
		Dim f As frmCadastroUsuarios = Abrir(Of frmCadastroUsuarios)(Function(p) p.MenuCadastrosContasUsuarios)
		Ui.Rodar(Sub()
					 f.txtNome.Text = "Joana Lima"
					 f.txtSenha.Text = "s3nha"
					 ' The first save has no login and is refused.
					 f.btSalvar.PerformClick()
					 f.txtLogin.Text = "joana"
					 f.cbTipoAcesso.SelectedItem = "Limitado"
					 ' Index 1 is the Faturamento profile, shown as "3 - Faturamento" when the
					 ' user is read back.
					 f.cbPerfilMenu.SelectedIndex = 1
					 f.btSalvar.PerformClick()
				 End Sub)
		Assert.Equal({"Por favor, informe o login do usuário!", "Usuário gravado com sucesso!"}, Ui.Mensagens)
		Assert.Equal("Joana Lima|s3nha|Limitado|3", Banco.Valor("SELECT CONCAT_WS('|', `nome`, `senha`, `tipoAcesso`, `perfil_menu`) FROM `fatt`.`usuarios` WHERE `login` = 'joana'"))

		Ui.Rodar(Sub() f.btNovo.PerformClick())
		Escolher(Sub() f.btLocalizar.PerformClick(), "joana")
		Ui.Rodar(Sub()
					 Assert.Equal({"Joana Lima", "Limitado", "3 - Faturamento"}, {f.txtNome.Text, f.cbTipoAcesso.Text, f.cbPerfilMenu.Text})
					 f.btExcluir.PerformClick()
				 End Sub)
		Assert.Null(Banco.Valor("SELECT `id` FROM `fatt`.`usuarios` WHERE `login` = 'joana'"))
	End Sub

	<Fact>
	Public Sub LocalizarParcelasSoListaAsParcelas()
		Ui.Entrar()
		Banco.Mysql("INSERT INTO `clientes` (`codigo_ons`, `razao_social`) VALUES (1234, 'Distribuidora Teste');" &
					"INSERT INTO `faturas` (`id_fatura`, `codigo_ons`, `mes_fatura`, `ano_fatura`) VALUES (7, 1234, 3, 2024);" &
					"INSERT INTO `faturas_det` (`id_fatura`, `id_parcela`, `id_sub_parcela`, `valor_parcela`, `data_vencimento`) VALUES (7, 1, 1, 1234.5, '2024-04-10'), (7, 2, 1, 99, '2024-05-10');", Banco.Empresa)
		Dim p As frmPesquisaSimples = Abrir(Of frmPesquisaSimples)(Function(m) m.MenuFaturasLocalizarParcelas)
		Ui.Rodar(Sub()
					 Assert.False(p.btSelecionar.Visible)
					 Assert.Equal(2, p.ListView1.Items.Count)
					 ' The filter matches the value as the list shows it.
					 p.txtPesquisa.Text = "1.234,5"
					 Assert.Equal(1, p.ListView1.Items.Count)
					 ' The columns are the invoice zero-padded to six digits, the parcel to two,
					 ' the sub-parcel, month/year, ONS code, client, due date, and the value in
					 ' Brazilian format.
					 Assert.Equal({"000007", "01", "1", "03/2024", "1234", "Distribuidora Teste", "10/04/2024", "1.234,50"},
								  p.ListView1.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Take(8).Select(Function(s) s.Text).ToArray())
				 End Sub)
		Assert.Empty(Ui.Mensagens)
	End Sub

End Class
