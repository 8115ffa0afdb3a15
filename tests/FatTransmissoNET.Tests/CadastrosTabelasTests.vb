''' <summary>
''' The Cadastros screens over single tables (concessions, PIS/COFINS rates, IGP-M, banks, CCT
''' messages, menu profiles), each opened from its menu item after the login.
''' </summary>
Public Class CadastrosTabelasTests

	''' <summary>
	''' Clicks a button by name on the first ToolStrip of the form. First throws if the form has no
	''' ToolStrip. A wrong name makes Items return Nothing, and PerformClick then fails with a
	''' NullReferenceException.
	''' </summary>
	Private Sub Clicar(ByVal f As Form, ByVal botao As String)
		Ui.Rodar(Sub() f.Controls.OfType(Of ToolStrip)().First().Items(botao).PerformClick())
	End Sub

	''' <summary>
	''' Clicks Localizar, types filtro in the search window it opens and chooses the row found, which
	''' calls the screen back with that row's first column.
	''' </summary>
	Private Sub Localizar(ByVal f As Form, ByVal filtro As String)
		' Escolher receives the click as an action, so the search window is opened by that click
		' before the filter is typed.
		Escolher(Sub() Clicar(f, "btLocalizar"), filtro)
	End Sub

	<Fact>
	Public Sub ConcessaoGravadaLocalizadaEExcluida()
		' Every test logs in itself, since this class has no constructor.
		Ui.Entrar()
		Dim f = Abrir(Of frmCadastroConcessoes)(Function(p) p.MenuCadastrosConcessoes)
		Ui.Rodar(Sub()
					 f.txtContrato.Text = "001/2009"
					 f.txtCodigoOns.Text = "1234"
					 f.txtDescricao.Text = "Linha Norte"
					 f.txtFatDebCct.Text = "112.01"
					 f.txtArrecCredArredGanho.Text = "311.09"
					 f.btSalvar.PerformClick()
					 ' The first concession on the fresh table gets code 00001, five digits with
					 ' leading zeros.
					 Assert.Equal("00001", f.txtCodigo.Text)
					 f.btNovo.PerformClick()
					 f.txtContrato.Text = "001/2009"
					 f.txtDescricao.Text = "Outra"
					 ' This second save reuses contract 001/2009 and must be refused.
					 f.btSalvar.PerformClick()
				 End Sub)
		Assert.Contains("Já existe uma concessão cadastrada com o contrato 001/2009!", Ui.Mensagens)
		' Only the first concession was stored, together with its accounting field.
		Assert.Equal(1L, Banco.Valor("SELECT COUNT(*) FROM `concessoes`"))
		Assert.Equal("311.09", Banco.Valor("SELECT `conta_arrec_cred_arred_ganho` FROM `concessoes` WHERE `contrato` = '001/2009'"))

		Ui.Rodar(Sub() f.btNovo.PerformClick())
		' Localizar loads concession 00001 back into the form after Novo cleared it.
		Localizar(f, "00001")
		Ui.Rodar(Sub()
					 Assert.Equal("Linha Norte", f.txtDescricao.Text)
					 Assert.Equal("1234", f.txtCodigoOns.Text)
					 Assert.Equal("112.01", f.txtFatDebCct.Text)
					 f.txtDescricao.Text = "Linha Norte II"
					 f.btSalvar.PerformClick()
					 ' Salvar keeps the edited description, then Excluir removes the row.
					 f.btExcluir.PerformClick()
				 End Sub)
		Assert.Contains("Concessão excluída com sucesso!", Ui.Mensagens)
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM `concessoes`"))
	End Sub

	<Fact>
	Public Sub AliquotaPisCofinsGravadaLidaPorGetAliquotaELocalizada()
		Ui.Entrar()
		' Fixed rates are turned off, so GetAliquotaPisCofins is expected to return the value of
		' the row saved below.
		SetConfig("fatura.pisCofins.aliquotasFixas", "Boolean", "False", "False", "", 1)
		Dim f = Abrir(Of frmCadastroPisCofins)(Function(p) p.MenuCadastrosAliquotasPisCofins)
		Ui.Rodar(Sub()
					 f.cbTipo.Text = "COFINS"
					 f.dtpMesAno.Value = New Date(2024, 3, 15)
					 ' The first Salvar has no rate and must be refused. The second stores 7,6,
					 ' using the comma decimal the form uses.
					 f.btSalvar.PerformClick()
					 f.txtAliquota.Text = "7,6"
					 f.btSalvar.PerformClick()
				 End Sub)
		Assert.Contains("Por favor, informe a alíquota!", Ui.Mensagens)
		' The day 15 chosen in the picker plays no part: the rate is found by month and year,
		' 03/2024.
		Assert.Equal(7.6, GetAliquotaPisCofins("COFINS", "03/2024"))

		Ui.Rodar(Sub() f.btNovo.PerformClick())
		' The search window matches the type and the month/year together as one text.
		Localizar(f, "COFINS 03/2024")
		Ui.Rodar(Sub()
					 Assert.Equal("COFINS", f.cbTipo.Text)
					 Assert.Equal("03/2024", Format(f.dtpMesAno.Value, "MM/yyyy"))
					 Assert.Equal("7,6", f.txtAliquota.Text)
					 f.btExcluir.PerformClick()
				 End Sub)
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM `aliquotas_pis_cofins`"))
	End Sub

	<Fact>
	Public Sub IndiceIgpmGravadoLidoPorGetIndiceELocalizado()
		Ui.Entrar()
		Dim f = Abrir(Of frmCadastroIgpm)(Function(p) p.MenuCadastroIndicesIgpm)
		Ui.Rodar(Sub()
					 f.dtpMesAno.Value = New Date(2024, 5, 1)
					 f.btSalvar.PerformClick()
					 f.txtIndice.Text = "1,2345"
					 f.btSalvar.PerformClick()
				 End Sub)
		' Like the rate, the index must be filled in before saving.
		Assert.Contains("Por favor, informe o índice do IGP-M!", Ui.Mensagens)
		Ui.Rodar(Sub() Assert.Equal(1.2345, GetIndiceIgpm("05/2024")))

		Ui.Rodar(Sub() f.btNovo.PerformClick())
		Localizar(f, "05/2024")
		Ui.Rodar(Sub()
					 Assert.Equal("05/2024", Format(f.dtpMesAno.Value, "MM/yyyy"))
					 Assert.Equal("1,2345", f.txtIndice.Text)
					 f.btExcluir.PerformClick()
				 End Sub)
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM `igpm`"))
	End Sub

	''' <summary>
	''' Codes are unique, and only one bank may be the default: saving Banco B as default takes the
	''' default off Banco A.
	''' </summary>
	<Fact>
	Public Sub BancoGravadoUmSoPadraoLocalizadoEExcluido()
		Ui.Entrar()
		Dim f = Abrir(Of frmCadastroBancos)(Function(p) p.MenuCadastrosBancos)
		Ui.Rodar(Sub()
					 f.txtCodigo.Text = "01.006"
					 f.txtNome.Text = "Banco A"
					 f.chkContaPadrao.Checked = True
					 f.btSalvar.PerformClick()
					 f.btNovo.PerformClick()
					 f.txtCodigo.Text = "01.006"
					 f.txtNome.Text = "Repetido"
					 ' The duplicate 01.006 is refused, so the form still holds it when its code
					 ' and name are overwritten for Banco B.
					 f.btSalvar.PerformClick()
					 f.txtCodigo.Text = "01.013"
					 f.txtNome.Text = "Banco B"
					 f.chkContaPadrao.Checked = True
					 f.btSalvar.PerformClick()
				 End Sub)
		Assert.Contains("Já existe um banco cadastrado com o código 01.006!", Ui.Mensagens)
		Assert.Equal("01.013", Banco.Valor("SELECT `id` FROM `bancos` WHERE `conta_padrao`"))
		Assert.Equal(2L, Banco.Valor("SELECT COUNT(*) FROM `bancos`"))

		Ui.Rodar(Sub() f.btNovo.PerformClick())
		Localizar(f, "01.006")
		Ui.Rodar(Sub()
					 Assert.Equal("Banco A", f.txtNome.Text)
					 ' Banco A was saved as default but lost that flag when Banco B took it.
					 Assert.False(f.chkContaPadrao.Checked)
					 f.btExcluir.PerformClick()
					 Assert.False(BancoExiste("01.006"))
					 Assert.True(BancoExiste("01.013"))
				 End Sub)
	End Sub

	<Fact>
	Public Sub MensagemCctGravadaELocalizada()
		Ui.Entrar()
		' The client is inserted straight into the table so the message screen has a client to
		' find by its ONS code.
		Banco.Mysql("INSERT INTO `clientes` (`codigo_ons`, `razao_social`) VALUES (321, 'Cliente CCT')", Banco.Empresa)
		Dim f = Abrir(Of frmCadastroMensagemCct)(Function(p) p.MenuCadastrosMensagensFaturasCCT)
		Localizar(f, "321")
		Ui.Rodar(Sub()
					 Assert.Equal("Cliente CCT", f.txtRazaoSocial.Text)
					 f.txtMensagem.Text = "CCT de [periodo]"
					 f.btSalvar.PerformClick()
					 ' After Nova, a save for client 321 with no message text is refused.
					 f.btNova.PerformClick()
					 f.txtCodigoOns.Text = "321"
					 f.btSalvar.PerformClick()
				 End Sub)
		Assert.Contains("Por favor, dogite a mensagem para o cliente selecionado!", Ui.Mensagens)
		Assert.Equal("CCT de [periodo]", Banco.Valor("SELECT `mensagem` FROM `mensagens_cct` WHERE `codigo_ons` = 321"))

		Localizar(f, "321")
		Ui.Rodar(Sub()
					 Assert.Equal("CCT de [periodo]", f.txtMensagem.Text)
					 f.btExcluir.PerformClick()
				 End Sub)
		' Valor returns Nothing once the row is gone.
		Assert.Null(Banco.Valor("SELECT `mensagem` FROM `mensagens_cct` WHERE `codigo_ons` = 321"))
	End Sub

	<Fact>
	Public Sub PerfilDeMenuGravadoLocalizadoEExcluido()
		Ui.Entrar()
		Dim f = Abrir(Of frmCadastroPermissaoMenu)(Function(p) p.MenuCadastrosPermissoesAcesso)
		Ui.Rodar(Sub()
					 ' A save with no description is refused before Novo starts the real profile.
					 f.btSalvar.PerformClick()
					 f.btNovo.PerformClick()
					 f.txtDescricao.Text = "Faturamento"
					 ' Find with False searches only the top-level nodes. Ticking MenuCadastros
					 ' also ticks its children, as the check on MenuCadastrosBancos shows.
					 f.tvPermissoes.Nodes.Find("MenuCadastros", False)(0).Checked = True
					 f.btSalvar.PerformClick()
				 End Sub)
		Assert.Contains("Por favor, digite a descrição do perfil.", Ui.Mensagens)
		' Exactly one profile was saved.
		Assert.Equal(1L, Banco.Valor("SELECT COUNT(*) FROM `fatt`.`permissao_menu`"))
		Assert.True(Banco.Valor("SELECT `habilitado` FROM `fatt`.`permissao_menu_det` WHERE `name` = 'MenuCadastrosBancos'"))

		Ui.Rodar(Sub() f.btNovo.PerformClick())
		Localizar(f, "Faturamento")
		Ui.Rodar(Sub()
					 Assert.Equal("Faturamento", f.txtDescricao.Text)
					 Assert.True(f.tvPermissoes.Nodes.Find("MenuCadastrosBancos", True)(0).Checked)
					 f.btExcluir.PerformClick()
				 End Sub)
		' Excluir removes the profile's detail rows as well.
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM `fatt`.`permissao_menu_det`"))
	End Sub

	<Fact>
	Public Sub PerfilDeMenuRelidoComoFoiGravado()
		Ui.Entrar()
		Dim f = Abrir(Of frmCadastroPermissaoMenu)(Function(p) p.MenuCadastrosPermissoesAcesso)
		' Searches the whole tree (True), so nested menu items can be found by name.
		Dim no = Function(nome As String) f.tvPermissoes.Nodes.Find(nome, True)(0)
		Ui.Rodar(Sub()
					 f.btNovo.PerformClick()
					 f.txtDescricao.Select()
					 f.txtDescricao.Text = "Juros sem vencimento"
					 no("MenuCadastros").Checked = True
					 ' One child is unticked and another is toggled off and on. After the profile
					 ' is saved and read back, the parent must still be ticked and only the first
					 ' child unticked.
					 no("MenuCadastrosFaturasJurosAlterarDataVencimento").Checked = False
					 no("MenuCadastrosFaturasJurosCadastrarAlterarFaturasJuros").Checked = False
					 no("MenuCadastrosFaturasJurosCadastrarAlterarFaturasJuros").Checked = True
					 f.btSalvar.PerformClick()
					 f.btNovo.PerformClick()
				 End Sub)
		Localizar(f, "Juros sem vencimento")
		Ui.Rodar(Sub()
					 Assert.True(no("MenuCadastrosFaturasJuros").Checked)
					 Assert.False(no("MenuCadastrosFaturasJurosAlterarDataVencimento").Checked)
				 End Sub)
	End Sub

	<Fact>
	Public Sub PermissoesDeAcessoRecusadasAoUsuarioLimitado()
		' Entrar's third argument inserts a Limitado user before logging in as that user. Abrir
		' gives Nothing because the screen refuses to open.
		Ui.Entrar("operador", "op", "INSERT INTO `fatt`.`usuarios` (`nome`, `login`, `senha`, `tipoAcesso`) VALUES ('Operador', 'operador', 'op', 'Limitado')")
		Assert.Null(Abrir(Of frmCadastroPermissaoMenu)(Function(p) p.MenuCadastrosPermissoesAcesso))
		Assert.Contains("Você não tem permissão para alterar as configurações de acesso ao sistema!", Ui.Mensagens)
	End Sub

End Class
