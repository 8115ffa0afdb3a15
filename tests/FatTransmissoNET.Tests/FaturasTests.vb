Imports System.Net
Imports System.Net.Sockets
Imports NPOI.HSSF.UserModel

''' <summary>
''' The Faturas jobs from the menu: avulsa and interest invoices, the AVC import, the invoice
''' HTML and its e-mail.
''' </summary>
Public Class FaturasTests

	Private ReadOnly Principal As frmPrincipal

	Public Sub New()
		Ui.Entrar()
		Principal = Global.FatTransmissão.NET.My.MyProject.Forms.frmPrincipal
		' One concession, a client with its billing contact, the PIS/COFINS rates, the templates
		' GetFaturaHtml reads and the settings the invoice code reads without a default.
		Banco.Mysql("INSERT INTO `concessoes` (`id`, `contrato`, `codigo_ons`, `descricao`) VALUES (1, '001/2001', 9000, 'Concessão');" &
					"INSERT INTO `clientes` (`codigo_ons`, `razao_social`, `sigla`, `cnpj`) VALUES (1234, 'Distribuidora Teste S.A.', 'DTE', '11.111.111/0001-11');" &
					"INSERT INTO `contatos` (`id`, `nome`, `email`) VALUES (1, 'Fulano', 'fulano@cliente.test');" &
					"INSERT INTO `clientes_contatos` (`id_cliente`, `id_contato`, `tipo`, `enviar_fatura`) VALUES (1234, 1, 'DOC', 'Sim');" &
					"INSERT INTO `aliquotas_pis_cofins` VALUES ('PIS', '01/2000', 1.65), ('COFINS', '01/2000', 7.6);" &
					"INSERT INTO `modelo_fatura_html` VALUES ('fatura_end_entrega', '<html><body>[FATURA.TITULO] [CABECALHO.COD_FATURA, ''000000''] [CABECALHO.NOM_CLIENTE] [ITENS.VLR_FATURA1] [SISTEMA.MENSAGEM_HISTORICO_FATURAMENTO]</body></html>')," &
					"('fatura_pis_cofins_end_entrega', '<html><body>[FATURA.TITULO] [CABECALHO.COD_FATURA, ''000000''] [CABECALHO.VLR_PIS] [SISTEMA.TOTAL_FATURA]</body></html>');" &
					"INSERT INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('fatura.pisCofins.aliquotasFixas', 'Boolean', 'True'), ('boleto.criarLinkFaturas', 'Boolean', 'False')," &
					"('fatura.juros.historicoFaturamento', 'String', 'JUROS SOBRE A FATURA [juros_id_fatura_ref] PARCELA [juros_id_parcela_ref]-[juros_id_sub_parcela_ref]');", Banco.Empresa)
	End Sub

	Private Function Abrir(Of T As Form)(ByVal menu As ToolStripMenuItem) As T
		Ui.Rodar(Sub() menu.PerformClick())
		Return Ui.Aberto(Of T)()
	End Function

	<Fact>
	Public Sub FaturaAvulsaGravadaComParcelasEPisCofins()
		Dim f = Abrir(Of frmCadastroFaturasAvulsasCct)(Principal.MenuCadastrosFaturasAvulsasCCT)
		Ui.Rodar(Sub()
						f.LocalizarCliente(1234)
						f.txtValor.Text = "1000"
						f.chkIncluirPisCofins.Checked = True
						f.btCalcular.PerformClick()
						f.btSalvar.PerformClick()
					End Sub)
		Assert.Contains("Fatura gravada com sucesso!", Ui.Mensagens)
		Dim id As Integer = Banco.Valor("SELECT MAX(`id_fatura`) FROM `faturas`")
		Assert.Equal("avulsa", Banco.Valor("SELECT `tipo_fatura` FROM `faturas` WHERE `id_fatura` = ?", id))
		Assert.Equal(18.18D, Banco.Valor("SELECT `valor_pis` FROM `faturas` WHERE `id_fatura` = ?", id))
		Assert.Equal(83.75D, Banco.Valor("SELECT `valor_cofins` FROM `faturas` WHERE `id_fatura` = ?", id))
		Assert.Equal(1101.93D, Banco.Valor("SELECT `valor_total` FROM `faturas` WHERE `id_fatura` = ?", id))
		Assert.Equal(3L, Banco.Valor("SELECT COUNT(*) FROM `faturas_det` WHERE `id_fatura` = ?", id))
		Assert.Equal(1101.93D, Banco.Valor("SELECT SUM(`valor_parcela`) FROM `faturas_det` WHERE `id_fatura` = ?", id))

		' A paid parcel blocks the invoice: it loads, but Salvar is turned off.
		Banco.Mysql("UPDATE `faturas_det` SET `valor_pago` = 10 WHERE `id_parcela` = 2", Banco.Empresa)
		Ui.Rodar(Sub()
						f.btNova.PerformClick()
						f.LocalizarFatura(id)
						Assert.False(f.btSalvar.Enabled)
					End Sub)
		Assert.Contains(Ui.Mensagens, Function(m) m.Contains("não pode sofrer alterações") AndAlso m.Contains("02-1 já foi quitada"))
	End Sub

End Class
