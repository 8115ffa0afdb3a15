Imports System.Net
Imports System.Net.Sockets
Imports System.Threading
Imports NPOI.HSSF.UserModel

''' <summary>
''' The Faturas jobs from the menu: avulsa and interest invoices, the AVC import, the invoice
''' HTML and its e-mail.
''' </summary>
Public Class FaturasTests

	''' <summary>
	''' xUnit builds a new instance of the class for every Fact, so each test logs in and gets these
	''' seed rows afresh before it runs.
	''' </summary>
	Public Sub New()
		Ui.Entrar()
		' One concession, a client with its billing contact, the PIS/COFINS rates and the settings
		' the invoice code reads without a default.
		Banco.Mysql("INSERT INTO `concessoes` (`id`, `contrato`, `codigo_ons`, `descricao`) VALUES (1, '001/2001', 9000, 'Concessão');" &
					"INSERT INTO `clientes` (`codigo_ons`, `razao_social`, `sigla`, `cnpj`) VALUES (1234, 'Distribuidora Teste S.A.', 'DTE', '11.111.111/0001-11');" &
					"INSERT INTO `contatos` (`id`, `nome`, `email`) VALUES (1, 'Fulano', 'fulano@cliente.test');" &
					"INSERT INTO `clientes_contatos` (`id_cliente`, `id_contato`, `tipo`, `enviar_fatura`) VALUES (1234, 1, 'DOC', 'Sim');" &
					"INSERT INTO `aliquotas_pis_cofins` VALUES ('PIS', '01/2000', 1.65), ('COFINS', '01/2000', 7.6);" &
					"INSERT INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('fatura.pisCofins.aliquotasFixas', 'Boolean', 'True'), ('boleto.criarLinkFaturas', 'Boolean', 'False')," &
					"('fatura.juros.historicoFaturamento', 'String', 'JUROS SOBRE A FATURA [juros_id_fatura_ref] PARCELA [juros_id_parcela_ref]-[juros_id_sub_parcela_ref]');", Banco.Empresa)
	End Sub

	<Fact>
	Public Sub FaturaAvulsaGravadaComParcelasEPisCofins()
		' The form is opened through its main-menu item, picked by the lambda, and its controls
		' are then driven inside Ui.Rodar.
		Dim f = Abrir(Of frmCadastroFaturasAvulsasCct)(Function(p) p.MenuCadastrosFaturasAvulsasCCT)
		Ui.Rodar(Sub()
						f.LocalizarCliente(1234)
						f.txtValor.Text = "1000"
						f.chkIncluirPisCofins.Checked = True
						' Calcular must run before Salvar, because the PIS/COFINS amounts and the
						' parcels checked below come from it.
						f.btCalcular.PerformClick()
						f.btSalvar.PerformClick()
					End Sub)
		Assert.Contains("Fatura gravada com sucesso!", Ui.Mensagens)
		Dim id As Integer = Banco.Valor("SELECT MAX(`id_fatura`) FROM `faturas`")
		Assert.Equal("avulsa", Banco.Valor("SELECT `tipo_fatura` FROM `faturas` WHERE `id_fatura` = ?", id))
		' The expected figures reconcile as a gross-up: 1000 / (1 − 0,0165 − 0,076) ≈ 1101,93; PIS
		' 1,65 % of that is 18,18, COFINS 7,6 % is 83,75, and 1000 + 18,18 + 83,75 = 1101,93.
		Assert.Equal(18.18D, Banco.Valor("SELECT `valor_pis` FROM `faturas` WHERE `id_fatura` = ?", id))
		Assert.Equal(83.75D, Banco.Valor("SELECT `valor_cofins` FROM `faturas` WHERE `id_fatura` = ?", id))
		Assert.Equal(1101.93D, Banco.Valor("SELECT `valor_total` FROM `faturas` WHERE `id_fatura` = ?", id))
		' The parcels must add up to the invoice total to the cent, whatever rounding each parcel
		' carries.
		Assert.Equal(3L, Banco.Valor("SELECT COUNT(*) FROM `faturas_det` WHERE `id_fatura` = ?", id))
		Assert.Equal(1101.93D, Banco.Valor("SELECT SUM(`valor_parcela`) FROM `faturas_det` WHERE `id_fatura` = ?", id))

		' A paid parcel blocks the invoice: it loads, but Salvar is turned off.
		Banco.Mysql("UPDATE `faturas_det` SET `valor_pago` = 10 WHERE `id_parcela` = 2", Banco.Empresa)
		Ui.Rodar(Sub()
						' Nova clears the form first, so the block comes from loading the stored
						' invoice and not from the state the first save left behind.
						f.btNova.PerformClick()
						f.LocalizarFatura(id)
						Assert.False(f.btSalvar.Enabled)
					End Sub)
		' "02-1" is parcel 2, sub-parcel 1, the one whose valor_pago was just set to 10.
		Assert.Contains(Ui.Mensagens, Function(m) m.Contains("não pode sofrer alterações") AndAlso m.Contains("02-1 já foi quitada"))
	End Sub

	<Fact>
	Public Sub FaturaAvulsaDeJaneiroRegravadaNoSeuAno()
		' Invoice 1 of 01/2025, loaded while the picker shows 12/2025, is saved again as 01/2025.
		Banco.Mysql("INSERT INTO `faturas` (`id_fatura`, `codigo_ons`, `id_concessao`, `mes_fatura`, `ano_fatura`, `valor_rede_basica`, `valor_total`, `data_emissao`, `tipo_fatura`) VALUES (1, 1234, 1, 1, 2025, 100, 100, '2025-01-20', 'avulsa');" &
					"INSERT INTO `faturas_det` (`id_fatura`, `id_parcela`, `id_sub_parcela`, `valor_parcela`, `data_vencimento`) VALUES (1, 1, 1, 100, '2025-02-25');", Banco.Empresa)
		Dim f = Abrir(Of frmCadastroFaturasAvulsasCct)(Function(p) p.MenuCadastrosFaturasAvulsasCCT)
		Ui.Rodar(Sub()
						f.dtpCompetencia.Value = New Date(2025, 12, 1)
						f.LocalizarFatura(1)
						f.btSalvar.PerformClick()
					End Sub)
		Assert.Contains("Fatura gravada com sucesso!", Ui.Mensagens)
		' Only the year is checked: it must come from the loaded invoice's 2025, not from the
		' picker's value.
		Assert.Equal(2025, Banco.Valor("SELECT `ano_fatura` FROM `faturas` WHERE `id_fatura` = 1"))
	End Sub

	<Fact>
	Public Sub FaturaDeJurosGravadaEVencimentoAlterado()
		' Parcel 01-1 of invoice 1, 1.000,00 due 25/01/2026 and paid on 10/03/2026.
		Banco.Mysql("INSERT INTO `faturas` (`id_fatura`, `codigo_ons`, `id_concessao`, `mes_fatura`, `ano_fatura`, `valor_rede_basica`, `valor_total`, `data_emissao`, `tipo_fatura`) VALUES (1, 1234, 1, 12, 2025, 1000, 1000, '2025-12-20', 'avulsa');" &
					"INSERT INTO `faturas_det` (`id_fatura`, `id_parcela`, `id_sub_parcela`, `valor_parcela`, `valor_pago`, `data_vencimento`, `data_pagamento`) VALUES (1, 1, 1, 1000, 1000, '2026-01-25', '2026-03-10');" &
					"INSERT INTO `igpm` VALUES ('01/2026', 0.5), ('02/2026', 1.0);", Banco.Empresa)
		Dim f = Abrir(Of frmCadastroFaturasJurosV2)(Function(p) p.MenuCadastrosFaturasJurosCadastrarAlterarFaturasJuros)
		Ui.Rodar(Sub()
						f.LocalizarParcela(1, 1, 1)
						' Calcular reads the two igpm rows seeded above for the months between due
						' date and payment.
						f.btCalcular.PerformClick()
						' IGP-M 1,005 x 1,010 on 1.000,00; then 1 % a month over 44 days.
						Assert.Equal("15,05", f.txtValorCorrecao.Text)
						' 1 % a month pro rata on the corrected 1015,05 over 44 of 30 days:
						' 1015,05 × 0,01 × 44 / 30 ≈ 14,89.
						Assert.Equal("14,89", f.txtValorJuros.Text)
						f.btSalvar.PerformClick()
					End Sub)
		Assert.Contains("Fatura gravada com sucesso!", Ui.Mensagens)
		Assert.Equal("juros", Banco.Valor("SELECT `tipo_fatura` FROM `faturas` WHERE `id_fatura` = 2"))
		' The new interest invoice is id 2 with one parcel of 15,05 + 14,89 = 29,94.
		Assert.Equal(29.94D, Banco.Valor("SELECT `valor_parcela` FROM `faturas_det` WHERE `id_fatura` = 2 AND `id_parcela` = 1 AND `id_sub_parcela` = 1"))
		' The history text is the fatura.juros.historicoFaturamento setting with its three
		' placeholders filled by invoice 1, parcel 1, sub-parcel 1.
		Assert.Contains("JUROS SOBRE A FATURA 1 PARCELA 1-1", Ui.Rodar(Function() GetFaturaHtml(2, "")))

		Dim v = Abrir(Of frmCadastroFaturasJurosAlteracaoVencimento)(Function(p) p.MenuCadastrosFaturasJurosAlterarDataVencimento)
		Ui.Rodar(Sub()
						v.LocalizarFatura(2)
						v.dtpNovoVencimento.Value = New Date(2027, 2, 10)
						v.btSalvar.PerformClick()
					End Sub)
		' Every parcel of invoice 2 now carries the new due date; there is only the one.
		Assert.Equal(New Date(2027, 2, 10), Banco.Valor("SELECT `data_vencimento` FROM `faturas_det` WHERE `id_fatura` = 2"))

		' Once its parcel is paid, neither screen lets the interest invoice change.
		Banco.Mysql("UPDATE `faturas_det` SET `valor_pago` = 29.94 WHERE `id_fatura` = 2", Banco.Empresa)
		' Messages are cleared here so the count below holds only the two refusals from this
		' block.
		Ui.Limpar()
		Ui.Rodar(Sub()
						v.LocalizarFatura(2)
						Assert.False(v.btSalvar.Enabled)
						f.LocalizarFatura(2)
						Assert.False(f.btSalvar.Enabled)
					End Sub)
		' One refusal from each screen: the due-date screen and the interest screen both see the
		' paid parcel.
		Assert.Equal(2, Ui.Mensagens.Where(Function(m) m.Contains("já foi quitada ou contabilizada")).Count())
	End Sub

	<Fact>
	Public Sub FaturaDeJurosPesquisadaPeloValorComoListado()
		Banco.Mysql("INSERT INTO `faturas` (`id_fatura`, `codigo_ons`, `id_concessao`, `mes_fatura`, `ano_fatura`, `valor_total`, `data_emissao`, `tipo_fatura`) VALUES (7, 1234, 1, 3, 2026, 1500, '2026-03-20', 'juros');" &
					"INSERT INTO `faturas_det` (`id_fatura`, `id_parcela`, `id_sub_parcela`, `valor_parcela`, `data_vencimento`) VALUES (7, 1, 1, 1500, '2026-04-25');", Banco.Empresa)
		Dim v = Abrir(Of frmCadastroFaturasJurosAlteracaoVencimento)(Function(p) p.MenuCadastrosFaturasJurosAlterarDataVencimento)
		' The search window lists the total as 1.500,00 and finds it by that text.
		Escolher(Sub() v.btLocalizar.PerformClick(), "1.500,00")
		' txtId holds the id of the row chosen in the search window, which proves the text search
		' found invoice 7.
		Assert.Equal("7", Ui.Rodar(Function() v.txtId.Text))
	End Sub

	<Fact>
	Public Sub PlanilhaDoAvcImportada()
		' Header rows, then client 1234 (Total 800 in three parcels) and client 9999, who does not exist.
		Dim arquivo As String = Path.Combine(Path.GetTempPath(), "fatt-avc.xls")
		Dim livro As New HSSFWorkbook
		Dim folha = livro.CreateSheet("AVC")
		' Rows 0 and 5 stand in for the sheet's header lines; the detail rows start at row 6,
		' right after the row that holds "Código".
		folha.CreateRow(0).CreateCell(0).SetCellValue("AVISO DE CRÉDITO")
		folha.CreateRow(5).CreateCell(0).SetCellValue("Código")
		' Thirteen columns per client: code, acronym, CNPJ, six amounts, three parcels and the
		' Total; 266,67 + 266,67 + 266,66 = 800.
		Dim linhas As Object()() = {New Object() {1234, "DTE", "11.111.111/0001-11", 600, 100, 50, 20, 10, 20, 266.67, 266.67, 266.66, 800},
									New Object() {9999, "XYZ", "", 100, 0, 0, 0, 0, 0, 50, 50, 0, 100}}
		For i As Integer = 0 To 1
			Dim r = folha.CreateRow(6 + i)
			For c As Integer = 0 To 12
				' Strings go in as text cells and everything else as numeric cells, so the
				' importer sees the same cell types a real sheet would give it.
				If TypeOf linhas(i)(c) Is String Then r.CreateCell(c).SetCellValue(CStr(linhas(i)(c))) Else r.CreateCell(c).SetCellValue(CDbl(linhas(i)(c)))
			Next
		Next
		Using fs As New FileStream(arquivo, FileMode.Create)
			livro.Write(fs)
		End Using
		' PIS/COFINS is switched on so the import grosses up each Total, as the 881,55 below
		' shows.
		Ui.Rodar(Sub() SetConfig("fatura.pisCofins", "Boolean", "True", "False", "", 0))

		Dim f = Abrir(Of frmImportarAvc)(Function(p) p.MenuFaturasImportarFaturasAvc)
		Ui.Rodar(Sub()
						f.txtArquivo.Text = arquivo
						f.txtNumeroAvc.Text = "4711"
						f.btAnalisar.PerformClick()
						Assert.Equal(2, f.lvFaturas.Items.Count)
						' The list shows the grossed-up total: 800 + 14,55 + 67,00 = 881,55, where
						' 14,55 and 67,00 are 1,65 % and 7,6 % of 800 / 0,9075 ≈ 881,54.
						Assert.Equal("881,55", f.lvFaturas.Items(0).SubItems(2).Text)
					End Sub)
		' Analisar only fills the list; nothing is written until Importar.
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM `faturas`"))
		Ui.Rodar(Sub() f.btImportar.PerformClick())
		Assert.Contains("Importação concluída!", Ui.Mensagens)
		' The unknown client is logged and skipped, and the rest of the import still goes ahead.
		Assert.Contains(Ui.Rodar(Function() f.lbLog.Items.Cast(Of String)().ToList()), Function(l) l.EndsWith("O cliente 9999 não existe!"))
		Assert.Equal(1L, Banco.Valor("SELECT COUNT(*) FROM `faturas` WHERE `tipo_fatura` = 'avc' AND `avc_numero` = 4711 AND `codigo_ons` = 1234"))
		' PIS 14,55 and COFINS 67,00 grossed up on the Total of 800,00, spread over the three parcels.
		Assert.Equal(14.55D, Banco.Valor("SELECT `valor_pis` FROM `faturas`"))
		Assert.Equal(881.55D, Banco.Valor("SELECT `valor_total` FROM `faturas`"))
		Assert.Equal(881.55D, Banco.Valor("SELECT SUM(`valor_parcela`) FROM `faturas_det`"))
		Assert.Equal(3L, Banco.Valor("SELECT COUNT(*) FROM `faturas_det`"))
		' The same AVC again leaves the client's invoice alone.
		Ui.Rodar(Sub() f.btImportar.PerformClick())
		' A second import with the same AVC number keeps one invoice for the client instead of
		' adding another.
		Assert.Equal(1L, Banco.Valor("SELECT COUNT(*) FROM `faturas`"))

		' A sheet with no client code in column A is refused, not searched without end.
		livro = New HSSFWorkbook
		livro.CreateSheet("AVC").CreateRow(0).CreateCell(0).SetCellValue("AVISO DE CRÉDITO")
		Using fs As New FileStream(arquivo, FileMode.Create)
			livro.Write(fs)
		End Using
		' The run is bounded by 30 seconds on another task, so a search that never stops fails the
		' test instead of hanging it.
		Assert.True(Tasks.Task.Run(Sub() Ui.Rodar(Sub() f.btAnalisar.PerformClick())).Wait(30000))
		Assert.Contains(Ui.Rodar(Function() f.lbLog.Items.Cast(Of String)().ToList()), Function(l) l.EndsWith("Nenhuma linha de detalhe foi localizada na planilha!"))
	End Sub

	''' <summary>Invoice 1: an avulsa of client 1234 with one unpaid parcel and its boleto.</summary>
	Private Sub FaturaComBoleto()
		Dim pasta As String = Path.Combine(Path.GetTempPath(), "fatt-faturas")
		' The folder is wiped first so files from an earlier run cannot satisfy the assertions
		' that read them back.
		If Directory.Exists(pasta) Then Directory.Delete(pasta, True)
		Directory.CreateDirectory(pasta)
		' A small image file for fatura.urlLogotipo to point at, so the template has a real logo
		' file to embed.
		File.WriteAllBytes(Path.Combine(pasta, "logo.gif"), {71, 73, 70, 56, 57, 97})
		Banco.Mysql("INSERT INTO `faturas` (`id_fatura`, `codigo_ons`, `id_concessao`, `mes_fatura`, `ano_fatura`, `valor_rede_basica`, `valor_total`, `data_emissao`, `tipo_fatura`) VALUES (1, 1234, 1, 11, 2026, 500, 500, '2026-12-01', 'avulsa');" &
					"INSERT INTO `faturas_det` (`id_fatura`, `id_parcela`, `id_sub_parcela`, `nosso_numero`, `valor_parcela`, `data_vencimento`) VALUES (1, 1, 1, '123456', 500, '2026-12-25');" &
					"INSERT INTO `boletos` (`id_fatura`, `id_parcela`, `id_sub_parcela`, `status`) VALUES (1, 1, 1, 'Registrado');", Banco.Empresa)
		Ui.Rodar(Sub()
						' The logo, the export folder and the report names are set first; the
						' later settings turn off the NF-e and text outputs this invoice does not
						' need.
						SetConfig("fatura.urlLogotipo", "String", Path.Combine(pasta, "logo.gif"), "", "", 1)
						SetConfig("sistema.email.embedLogoEmpresa", "Boolean", "True", "False", "", 1)
						SetConfig("fatura.html.caminhoExportacao", "String", pasta, "", "", 1)
						SetConfig("boleto.arquivoRpt", "String", "boleto.rpt", "", "", 1)
						SetConfig("boleto.arquivoRptExportacao", "String", "boleto.rpt", "", "", 1)
						For Each nome As String In {"fatura.gerarFaturaTxt", "sistema.nfe.ativa", "sistema.nfe.gerarNfeTxt", "sistema.email.anexarXmlNfe", "sistema.email.confirmacaoEntrega", "sistema.email.confirmacaoLeitura"}
							SetConfig(nome, "Boolean", "False", "False", "", 1)
						Next
					End Sub)
	End Sub

	Private Function Localizar(ByVal idFatura As Integer) As frmFaturasHtml
		Dim f = Abrir(Of frmFaturasHtml)(Function(p) p.MenuFaturasVisualizarEnviarFaturas)
		Ui.Rodar(Sub()
						f.rbPorFatura.Checked = True
						' An Integer goes into Text through Visual Basic's implicit conversion.
						f.txtFatura.Text = idFatura
						f.btLocalizar.PerformClick()
						' The first listed invoice is selected so that Executar acts on it.
						f.lvFaturas.Items(0).Selected = True
					End Sub)
		Return f
	End Function

	<Fact>
	Public Sub FaturaVistaEmHtmlGeradaEmDiscoEComBoleto()
		FaturaComBoleto()
		Dim f = Localizar(1)
		' Mono's WebBrowser has no HTML engine, so the preview pane stays empty there; the same
		' GetFaturaHtml text is checked in the file that Gerar em disco writes:
		' <export folder>\2026-11\<ons><MM><yyyy><id>.html
		Ui.Rodar(Sub()
						f.rbGerarDisco.Checked = True
						f.chkIncluirBoletos.Checked = True
						f.btExecutar.PerformClick()
						' The boleto of parcel 1 in the report window.
						f.cbVisualizar.SelectedIndex = 1
					End Sub)
		Assert.Contains("Faturas exportadas com sucesso!", Ui.Mensagens)
		' The file name is client 1234, month 11, year 2026 and the id padded to 000001.
		Dim html As String = File.ReadAllText(Path.Combine(Path.GetTempPath(), "fatt-faturas", "2026-11", "1234112026000001.html"))
		' The shipped template, fatura_end_entrega.
		Assert.Contains("<b>FATURA AVULSA</b>", html)
		Assert.Contains("<b>FATURA Nº<br>000001</b>", html)
		Assert.Contains("<b>Distribuidora Teste S.A.</b>", html)
		Assert.Contains("<td align=""right"">500,00</td>", html)
		' With sistema.email.embedLogoEmpresa on, the logo goes inline as a base64 data URI
		' instead of a file path.
		Assert.Contains("data:image/gif;base64,R0lGODlh", html)
		' ExportaBoletoPdf wrote the boleto beside it, from the rows in MariaDB.
		Dim pdf As String = File.ReadAllText(Path.Combine(Path.GetTempPath(), "fatt-faturas", "2026-11", "12341120260000011.pdf"))
		Assert.StartsWith("%PDF", pdf)
		Assert.Contains("123456", pdf)
		Dim r = Ui.Aberto(Of frmRelatorio)()
		Assert.Equal("Impressão de Boletos", Ui.Rodar(Function() r.Text))
		' The report window lists the boleto rows, and the first one is the boleto's nosso_numero.
		Assert.Equal("123456", Ui.Rodar(Function() CType(r.crvRelatorio.Controls(0), ListView).Items(0).Text))

		' Under automatic numbering the XML's nNF is the invoice's id_nfe: invoices 9, 10 and 11 have
		' NF-e 101, 102 and 103, and NFE.TXT names each XML by its invoice's client.
		Dim repositorio As String = Path.Combine(Path.GetTempPath(), "fatt-faturas", "nfe")
		' The NF-e XMLs sit in a folder named for the competence, 2026-11, under the repository.
		Directory.CreateDirectory(Path.Combine(repositorio, "2026-11"))
		Banco.Mysql("INSERT INTO `faturas` (`id_fatura`, `codigo_ons`, `id_concessao`, `mes_fatura`, `ano_fatura`, `valor_rede_basica`, `valor_total`, `data_emissao`, `tipo_fatura`, `id_nfe`) VALUES " &
					"(9, 1234, 1, 11, 2026, 100, 100, '2026-12-01', 'cct', 101), (10, 4321, 1, 11, 2026, 100, 100, '2026-12-01', 'cct', 102), (11, 5678, 1, 11, 2026, 100, 100, '2026-12-01', 'cct', 103);", Banco.Empresa)
		For nfe As Integer = 101 To 103
			File.WriteAllText(Path.Combine(repositorio, "2026-11", nfe & "-nfe.xml"), "<NFe><infNFe Id=""NFe" & nfe & """><ide><nNF>" & nfe & "</nNF></ide></infNFe></NFe>")
		Next
		Ui.Rodar(Sub()
						For Each nome As String In {"sistema.nfe.ativa", "sistema.nfe.gerarNfeTxt", "sistema.nfe.numeracaoAutomatica"}
							SetConfig(nome, "Boolean", "True", "False", "", 1)
						Next
						SetConfig("sistema.nfe.caminhoRepositorio", "String", repositorio, "", "", 1)
						f.btExecutar.PerformClick()
					End Sub)
		' The lines are sorted before the comparison, since the order in which the invoices are
		' written is not what is checked.
		Assert.Equal({"1234;101-nfe.xml", "4321;102-nfe.xml", "5678;103-nfe.xml"}, File.ReadAllLines(Path.Combine(repositorio, "2026-11", "NFE.TXT")).OrderBy(Function(l) l))
	End Sub

	<Fact>
	Public Sub FaturaComRetencaoTotalizaOValorLiquido()
		' Client 1234 withholds 5,85 %: COFINS 3, CSLL 1, IRRF 1,2 and PIS 0,65 % of each parcel: the
		' 500,00 of invoice 1, and the three of invoice 2 (2.754,82, on the PIS/COFINS template).
		FaturaComBoleto()
		Banco.Mysql("UPDATE `clientes` SET `aliquota_retencao` = 5.85;" &
					"INSERT INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('aliquota.retencao.cofins', 'Número Real', '3'), ('aliquota.retencao.csll', 'Número Real', '1')," &
					"('aliquota.retencao.irrf', 'Número Real', '1,2'), ('aliquota.retencao.pis', 'Número Real', '0,65');" &
					"INSERT INTO `clientes` (`codigo_ons`, `razao_social`, `sigla`, `cnpj`) VALUES (5678, 'Sem Retenção S.A.', 'SRE', '11.222.333/0001-81');" &
					"INSERT INTO `faturas` (`id_fatura`, `codigo_ons`, `id_concessao`, `mes_fatura`, `ano_fatura`, `valor_rede_basica`, `valor_total`, `data_emissao`, `tipo_fatura`, `flag_pis_cofins`) VALUES (2, 1234, 1, 11, 2026, 2754.82, 2754.82, '2026-12-01', 'avulsa', 'S');" &
					"INSERT INTO `faturas_det` (`id_fatura`, `id_parcela`, `id_sub_parcela`, `valor_parcela`, `data_vencimento`) VALUES (2, 1, 1, 918.27, '2026-12-25'), (2, 2, 1, 918.27, '2027-01-25'), (2, 3, 1, 918.28, '2027-02-25');", Banco.Empresa)
		' Value, COFINS, CSLL, IRRF, PIS and Líquido of one parcel.
		Dim parcela As String = "<td align=""right"">{0}</td><td align=""right"">{1}</td><td align=""right"">{2}</td><td align=""right"">{3}</td><td align=""right"">{4}</td><td align=""right"">{5}</td></tr>"
		Dim html As String = Ui.Rodar(Function() GetFaturaHtml(1, ""))
		Assert.Contains(String.Format(parcela, "500,00", "15,00", "5,00", "6,00", "3,25", "470,75"), html)
		Assert.Contains("<b>470,75</b>", html)
		html = Ui.Rodar(Function() GetFaturaHtml(2, ""))
		Assert.Equal(2, html.Split({String.Format(parcela, "918,27", "27,55", "9,18", "11,02", "5,97", "864,55")}, StringSplitOptions.None).Length - 1)
		Assert.Contains(String.Format(parcela, "918,28", "27,55", "9,18", "11,02", "5,97", "864,56"), html)
		Assert.Contains("<b>2.593,66</b>", html)

		' Client 5678 withholds nothing: the taxes are 0,00 and Líquido is the parcel's value.
		Banco.Mysql("UPDATE `faturas` SET `codigo_ons` = 5678", Banco.Empresa)
		Assert.Contains(String.Format(parcela, "500,00", "0,00", "0,00", "0,00", "0,00", "500,00"), Ui.Rodar(Function() GetFaturaHtml(1, "")))
		html = Ui.Rodar(Function() GetFaturaHtml(2, ""))
		Assert.Contains(String.Format(parcela, "918,28", "0,00", "0,00", "0,00", "0,00", "918,28"), html)
		Assert.Contains("<b>2.754,82</b>", html)
	End Sub

	<Fact>
	Public Sub FaturaDeClienteSemContatoDocSaiSemEnderecoDeContato()
		FaturaComBoleto()
		Banco.Mysql("UPDATE `clientes_contatos` SET `tipo` = 'CC'", Banco.Empresa)
		Dim html As String = Ui.Rodar(Function() GetFaturaHtml(1, ""))
		Assert.Contains("<b>Distribuidora Teste S.A.</b>", html)
		Assert.DoesNotContain("_CONTATO]", html)
	End Sub

	''' <summary>Invoice 1 with its boleto, and the e-mail settings pointed at a new ReceptorSmtp.</summary>
	Private Function FaturaParaEmail() As ReceptorSmtp
		FaturaComBoleto()
		Dim receptor As New ReceptorSmtp
		Ui.Rodar(Sub()
						SetConfig("sistema.email.servidorSmtp", "String", "127.0.0.1", "", "", 1)
						' The port is the one the receiver got from the system; "25" is passed as
						' the setting's default.
						SetConfig("sistema.email.portaSmtp", "String", receptor.Porta, "25", "", 1)
						SetConfig("sistema.email.emailRemetente", "String", "faturamento@empresa.test", "", "", 1)
						SetConfig("sistema.email.nomeRemetente", "String", "Faturamento", "", "", 1)
						SetConfig("sistema.email.mensagemCorpo", "String", "Segue a fatura de [periodo].", "", "", 1)
						SetConfig("sistema.email.anexarBoletos", "Boolean", "True", "False", "", 1)
					End Sub)
		Return receptor
	End Function

	Private Sub EnviarSelecionada(ByVal idFatura As Integer)
		Dim f = Localizar(idFatura)
		Ui.Rodar(Sub()
						f.rbEnviarSelecionada.Checked = True
						f.btExecutar.PerformClick()
					End Sub)
	End Sub

	<Fact>
	Public Sub FaturaEnviadaPorEmailComOBoleto()
		Dim receptor = FaturaParaEmail()
		' The contact's e-mail field ends with the ";" separator.
		Banco.Mysql("UPDATE `contatos` SET `email` = 'fulano@cliente.test;' WHERE `id` = 1", Banco.Empresa)
		EnviarSelecionada(1)
		Assert.Contains("Fatura enviada com sucesso!", Ui.Mensagens)
		' The receiver runs on its own thread, so the test waits up to five seconds for the
		' message to arrive.
		Assert.True(receptor.Recebida.WaitOne(5000))
		' The trailing ";" on the address yields one recipient and no empty one.
		Assert.Contains("RCPT TO:<fulano@cliente.test>", receptor.Comandos)
		Assert.Contains("Subject: Fatura 000001", receptor.Mensagens(0))
		Assert.Contains("1234112026000001.html", receptor.Mensagens(0))
		' With anexarBoletos on, both the invoice HTML and the parcel's boleto PDF travel with the
		' mail.
		Assert.Contains("12341120260000011.pdf", receptor.Mensagens(0))
		' A successful send sets the invoice's enviada flag.
		Assert.Equal("S", Banco.Valor("SELECT `enviada` FROM `faturas` WHERE `id_fatura` = 1"))

		' Enviar todas on one message, with read receipts: invoices 1 and 2 each carry the receipt
		' header once; invoice 3's client has no contact to send invoices to, so it gets no mail (not the
		' previous client's) and is not flagged as sent.
		Banco.Mysql("INSERT INTO `clientes` (`codigo_ons`, `razao_social`, `sigla`, `cnpj`) VALUES (5678, 'Sem Contato S.A.', 'SCO', '11.222.333/0001-81');" &
					"INSERT INTO `contatos` (`id`, `nome`, `email`) VALUES (2, 'Beltrano', 'beltrano@cliente.test');" &
					"INSERT INTO `clientes_contatos` (`id_cliente`, `id_contato`, `tipo`, `enviar_fatura`) VALUES (5678, 2, 'DOC', 'Não');" &
					"INSERT INTO `faturas` (`id_fatura`, `codigo_ons`, `id_concessao`, `mes_fatura`, `ano_fatura`, `valor_rede_basica`, `valor_total`, `data_emissao`, `tipo_fatura`) VALUES (2, 1234, 1, 11, 2026, 200, 200, '2026-12-01', 'avulsa'), (3, 5678, 1, 11, 2026, 300, 300, '2026-12-01', 'avulsa');" &
					"INSERT INTO `faturas_det` (`id_fatura`, `id_parcela`, `id_sub_parcela`, `valor_parcela`, `data_vencimento`) VALUES (2, 1, 1, 200, '2026-12-25'), (3, 1, 1, 300, '2026-12-25');", Banco.Empresa)
		Ui.Rodar(Sub() SetConfig("sistema.email.confirmacaoLeitura", "Boolean", "True", "False", "", 1))
		Dim todas = Abrir(Of frmFaturasHtml)(Function(p) p.MenuFaturasVisualizarEnviarFaturas)
		Ui.Rodar(Sub()
						todas.rbPorFaixaFatura.Checked = True
						todas.txtFaixaInicial.Text = "1"
						todas.txtFaixaFinal.Text = "3"
						' Enviadas must be listed too, or invoice 1, already sent above, would
						' drop out of the range.
						todas.chkListarFaturasEnviadas.Checked = True
						todas.btLocalizar.PerformClick()
						todas.rbEnviarTodas.Checked = True
						todas.btExecutar.PerformClick()
					End Sub)
		' One message from the first send and two from Enviar todas, for invoices 1 and 2; invoice
		' 3's contact has enviar_fatura 'Não'.
		Assert.Equal(3, receptor.Mensagens.Count)
		Assert.Equal("N", Banco.Valor("SELECT `enviada` FROM `faturas` WHERE `id_fatura` = 3"))
		' Skip(1) leaves the two batch messages; lines are split on LF and trimmed of CR, and each
		' message must hold exactly one receipt header.
		Assert.All(receptor.Mensagens.Skip(1), Sub(m) Assert.Equal({"Disposition-Notification-To: faturamento@empresa.test"},
			m.Split(ControlChars.Lf).Where(Function(l) l.StartsWith("Disposition-Notification-To")).Select(Function(l) l.TrimEnd()).ToArray()))
	End Sub

	<Fact>
	Public Sub FaturaCctEnviadaComOXmlDaSuaNFe()
		' With automatic numbering invoice 1 has NF-e 57, and the repository names its XML by 57.
		Dim receptor = FaturaParaEmail()
		Dim repositorio As String = Path.Combine(Path.GetTempPath(), "fatt-faturas", "nfe") & Path.DirectorySeparatorChar
		' The test only checks that this file name appears in the sent message, so the XML travels
		' as an attachment.
		Dim xml As String = "35261111111111000111550010000000571000000570-nfe.xml"
		Directory.CreateDirectory(repositorio & "2026-11")
		File.WriteAllText(Path.Combine(repositorio & "2026-11", xml), "<NFe><infNFe Id=""NFe35261111111111000111550010000000571000000570""><ide><nNF>57</nNF></ide></infNFe></NFe>")
		' Making the invoice 'cct' with id_nfe 57 ties it to the XML whose nNF is 57.
		Banco.Mysql("UPDATE `faturas` SET `tipo_fatura` = 'cct', `id_nfe` = 57 WHERE `id_fatura` = 1", Banco.Empresa)
		Ui.Rodar(Sub()
						SetConfig("sistema.nfe.numeracaoAutomatica", "Boolean", "True", "False", "", 1)
						SetConfig("sistema.email.anexarXmlNfe", "Boolean", "True", "False", "", 1)
						SetConfig("sistema.nfe.caminhoRepositorio", "String", repositorio, "", "", 1)
					End Sub)
		EnviarSelecionada(1)
		Assert.Contains("Fatura enviada com sucesso!", Ui.Mensagens)
		Assert.Contains(xml, receptor.Mensagens(0))
	End Sub

	''' <summary>An SMTP server on 127.0.0.1 that keeps the commands and the messages it gets; it refuses a message without recipients.</summary>
	Private Class ReceptorSmtp
		''' <summary>
		''' The port is picked by the system when the listener binds to port 0, so parallel runs do
		''' not collide.
		''' </summary>
		Public ReadOnly Porta As Integer
		Public ReadOnly Comandos As New List(Of String)
		Public ReadOnly Mensagens As New List(Of String)
		''' <summary>
		''' The event is set after every message and never reset, so a wait only proves that at
		''' least one message came in.
		''' </summary>
		Public ReadOnly Recebida As New ManualResetEvent(False)
		Private ReadOnly ouvinte As New TcpListener(IPAddress.Loopback, 0)

		Public Sub New()
			ouvinte.Start()
			Porta = CType(ouvinte.LocalEndpoint, IPEndPoint).Port
			' A background thread, so the endless accept loop does not keep the test process
			' alive.
			Dim t As New Thread(AddressOf Atender) With {.IsBackground = True}
			t.Start()
		End Sub

		Private Sub Atender()
			Do
				' Connections are served one at a time; replies end in CRLF and are flushed at
				' once, as an SMTP client expects.
				Using cliente As TcpClient = ouvinte.AcceptTcpClient(), leitor As New StreamReader(cliente.GetStream()), escritor As New StreamWriter(cliente.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
					escritor.WriteLine("220 teste")
					' The recipients are counted per connection, so a session must send its own
					' RCPT TO before DATA.
					Dim destinatarios As Integer = 0
					Do
						Dim linha As String = leitor.ReadLine()
						If linha Is Nothing Then Exit Do
						Comandos.Add(linha)
						If linha.StartsWith("RCPT TO:") Then destinatarios += 1
						If linha = "DATA" And destinatarios = 0 Then
							' As a real server does, a message with no recipient is refused.
							escritor.WriteLine("503 sem destinatário")
						ElseIf linha = "DATA" Then
							escritor.WriteLine("354 fim com .")
							Dim dados As New Text.StringBuilder
							Do
								linha = leitor.ReadLine()
								' A lone "." ends the body, and a closed connection ends it too.
								If linha Is Nothing OrElse linha = "." Then Exit Do
								dados.AppendLine(linha)
							Loop
							Mensagens.Add(dados.ToString())
							Recebida.Set()
							escritor.WriteLine("250 ok")
						ElseIf linha = "QUIT" Then
							escritor.WriteLine("221 tchau")
							Exit Do
						Else
							escritor.WriteLine("250 ok")
						End If
					Loop
				End Using
			Loop
		End Sub
	End Class

End Class
