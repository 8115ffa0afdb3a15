Imports System.Reflection

''' <summary>
''' Integração: accounting export into the stand-in SELTEZA database and its reversal, the RM file,
''' and the RM Fluxus receipts file and its reversal, all through the menu.
''' </summary>
Public Class IntegracaoTests

	''' <summary>
	''' The default instance of frmPrincipal from My.Forms. It is the window that Ui.Entrar opens
	''' and whose menus these tests click.
	''' </summary>
	Private Shared ReadOnly Property Principal As frmPrincipal
		Get
			Return Global.FatTransmissão.NET.My.MyProject.Forms.frmPrincipal
		End Get
	End Property

	''' <summary>
	''' Logs in, loads the stand-in accounting database and one client with two invoices of 02/2024
	''' (avc 1000,00 and cct 250,50) whose parcels were paid in 03/2024, the first 0,02 over.
	''' </summary>
	Private Shared Sub Preparar()
		Ui.Entrar()
		' The accounting stub schema is found by going two folders up from the FATT_SQL
		' environment variable and then into stubs/Contabilidade.
		Banco.Mysql(File.ReadAllText(Path.Combine(Environment.GetEnvironmentVariable("FATT_SQL"), "..", "..", "stubs", "Contabilidade", "contab.sql")))
		Banco.Mysql("INSERT INTO `contabw`.`ctb_plano_contas` VALUES ('311.01', 'Receita rede básica'), ('112.01', 'Clientes rede básica'), " &
					"('311.02', 'Receita CCT'), ('112.02', 'Clientes CCT'), ('311.09', 'Ganho por arredondamento'), ('111.01.2.0.00.3', 'Banco Exemplo');")
		Banco.Mysql("INSERT INTO `clientes` (`codigo_ons`, `razao_social`, `sigla`) VALUES (1001, 'Distribuidora Alfa S.A.', 'ALFA'); " &
					"INSERT INTO `concessoes` (`id`, `contrato`, `conta_fat_cred_rede_basica`, `conta_fat_deb_rede_basica`, `conta_fat_cred_cct`, `conta_fat_deb_cct`, " &
					"`conta_arrec_cred_rede_basica`, `conta_arrec_cred_cct`, `conta_arrec_cred_arred_ganho`) VALUES (1, '001/2000', '311.01', '112.01', '311.02', '112.02', '112.01', '112.02', '311.09'); " &
					"INSERT INTO `bancos` (`id`, `nome`) VALUES ('3', 'Banco Exemplo'); " &
					"INSERT INTO `faturas` (`id_fatura`, `codigo_ons`, `id_concessao`, `avc_numero`, `avc_data`, `mes_fatura`, `ano_fatura`, `valor_total`, `data_emissao`, `tipo_fatura`) " &
					"VALUES (1, 1001, 1, 55, '2024-03-05', 2, 2024, 1000.00, '2024-03-10', 'avc'), (2, 1001, 1, 0, '2024-03-05', 2, 2024, 250.50, '2024-03-10', 'cct'); " &
					"INSERT INTO `faturas_det` (`id_fatura`, `id_parcela`, `id_sub_parcela`, `nosso_numero`, `valor_parcela`, `valor_pago`, `data_vencimento`, `data_pagamento`, `data_criacao`, `conta_contabil`) " &
					"VALUES (1, 1, 1, '000000000001', 1000.00, 1000.02, '2024-03-25', '2024-03-20', '2024-03-10', '3'), (2, 1, 1, NULL, 250.50, 250.50, '2024-03-25', '2024-03-22', '2024-03-10', '3'); " &
					"REPLACE INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('contabilizacao.faturamento.contabilizarAnalitico', 'Boolean', 'True'), " &
					"('fatura.toleranciaArredondamento', 'Número Real', '0,05'), " &
					"('contabilizacao.faturamento.mensagemFaturaAvc', 'String', 'Fatura nro. [id_fatura] AVC [avc_numero]. Cliente: [razao_social_usuaria]'), " &
					"('contabilizacao.arrecadacao.mensagemFaturaAvc', 'String', 'Parcela [id_parcela]-[id_sub_parcela] da fatura [id_fatura] no [nome]');", Banco.Empresa)
	End Sub

	Private Shared Function Abrir(Of T As Form)(ByVal menu As ToolStripMenuItem) As T
		' Clicks the menu item, then returns whichever open form of type T Ui.Aberto finds.
		Ui.Rodar(Sub() menu.PerformClick())
		Return Ui.Aberto(Of T)()
	End Function

	''' <summary>Analyses the invoices of 02/2024 or the receipts of 03/2024 on the accounting screen.</summary>
	Private Shared Sub Analisar(ByVal f As frmIntegracaoContabilidadeLancto, ByVal faturamento As Boolean)
		Ui.Rodar(Sub()
					 ' Invoices are chosen by competence month; receipts by a payment-date range
					 ' covering the whole month.
					 If faturamento Then
						 f.rbFaturamento.Checked = True
						 f.dtpCompetencia.Value = #2/1/2024#
					 Else
						 f.rbArrecadacao.Checked = True
						 f.dtInicial.Value = #3/1/2024#
						 f.dtFinal.Value = #3/31/2024#
					 End If
					 f.btAnalisar.PerformClick()
				 End Sub)
	End Sub

	Private Shared Function PastaVazia(ByVal nome As String) As String
		Dim pasta As String = Path.Combine(Path.GetTempPath(), nome)
		' Deletes any folder left from an earlier run, so file counts and names in the checks see
		' only this run's output.
		If Directory.Exists(pasta) Then Directory.Delete(pasta, True)
		Return Directory.CreateDirectory(pasta).FullName
	End Function

	Private Shared Sub Clicar(ByVal link As LinkLabel)
		' OnLinkClicked is protected, so it is called through reflection with the label's first
		' link. This raises LinkClicked as a real click would.
		GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
	End Sub

	''' <summary>Answers the next folder picker with the folder.</summary>
	Private Shared Sub EscolherPasta(ByVal f As frmIntegracaoContabilidadeLancto, ByVal pasta As String)
		Ui.Rodar(Sub() f.FolderBrowserDialog1.SelectedPath = pasta)
		' The hook sets OK when the dialog opens, so the picker returns with the SelectedPath set
		' on the previous line and no user input.
		Ui.AoAbrirDialogo = Sub(d) d.DialogResult = DialogResult.OK
	End Sub

	Private Shared Function Lancado(ByVal tipo As String) As Decimal
		' IFNULL turns an empty sum into 0, so a type with no entries compares as 0 instead of
		' Nothing.
		Return Banco.Valor("SELECT IFNULL(SUM(`valor`), 0) FROM `contabw`.`ctb_lancamentos` WHERE `tipo` = ?", tipo)
	End Function

	<Fact>
	Public Sub ExportaFaturasERecebimentosEEstorna()
		Preparar()
		Dim f = Abrir(Of frmIntegracaoContabilidadeLancto)(Principal.MenuIntegracaoContabilidadeLancamento)
		Dim pasta As String = PastaVazia("fatt-integracao")

		Analisar(f, True)
		Ui.Rodar(Sub()
					 Assert.True(f.btExportar.Enabled)
					 Assert.Equal("311.01 - Receita rede básica", f.listTotaisPorConta.Items(0).Text)
					 ' 1000,00 + 250,50 in Brazilian number format. The first total row is the
					 ' rede básica revenue account.
					 Assert.Equal("1.250,50", f.txtTotalDebito.Text)
				 End Sub)
		EscolherPasta(f, pasta)
		Ui.Rodar(Sub() Clicar(f.lbExportarResumoCsv))
		' The summary file name is the upper-cased database name plus _FAT_ and the month. Each
		' row is account;amount;side, read with the same default encoding it was written in.
		Assert.Contains("311.02 - Receita CCT;250,50;C", File.ReadAllText(Path.Combine(pasta, UCase(Banco.Empresa) & "_FAT_2024-02.csv"), Text.Encoding.Default))

		Ui.Rodar(Sub() f.btExportar.PerformClick())
		' Debits and credits both equal the two invoices. Every invoice must then be marked as
		' exported.
		Assert.Equal(1250.5D, Lancado("D"))
		Assert.Equal(1250.5D, Lancado("C"))
		Assert.Equal("Fatura nro. 1 AVC 55. Cliente: Distribuidora Alfa S.A.", Banco.Valor("SELECT `historico` FROM `contabw`.`ctb_lancamentos` WHERE `conta` = '311.01'"))
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM `faturas` WHERE `data_exportacao_contabil` IS NULL"))

		' Receipts: 1000,02 and 250,50 debited on the bank, the 0,02 over as a rounding gain.
		Analisar(f, False)
		Ui.Rodar(Sub() f.btExportar.PerformClick())
		' 1250,50 from the invoices plus 1000,02 + 250,50 from the receipts. The 0,02 overpayment
		' is booked on the rounding-gain account, which keeps credits equal to debits.
		Assert.Equal(2501.02D, Lancado("D"))
		Assert.Equal(2501.02D, Lancado("C"))
		Assert.Equal(0.02D, CDec(Banco.Valor("SELECT `valor` FROM `contabw`.`ctb_lancamentos` WHERE `conta` = '311.09'")))
		Assert.Equal("Parcela 1-1 da fatura 1 no Banco Exemplo", Banco.Valor("SELECT `historico` FROM `contabw`.`ctb_lancamentos` WHERE `conta` = '111.01.2.0.00.3' AND `id_fatura` = 1"))

		' Reversal: invoice 1, then both receipts.
		Dim e = Abrir(Of frmIntegracaoContabilidadeEstorno)(Principal.MenuIntegracaoContabilidadeEstorno)
		Ui.Rodar(Sub()
					 e.dtpCompetencia.Value = #2/1/2024#
					 e.btAnalisar.PerformClick()
					 ' One row per invoice. Checking only the first reverses invoice 1, so its two
					 ' invoice entries (those with no parcel) go while invoice 2's debit and
					 ' credit stay, and only one invoice loses its export mark.
					 Assert.Equal(2, e.lvLanctos.Items.Count)
					 e.lvLanctos.Items(0).Checked = True
					 e.btEstornar.PerformClick()
				 End Sub)
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM `contabw`.`ctb_lancamentos` WHERE `id_fatura` = 1 AND `id_parcela` IS NULL"))
		Assert.Equal(2L, Banco.Valor("SELECT COUNT(*) FROM `contabw`.`ctb_lancamentos` WHERE `id_fatura` = 2 AND `id_parcela` IS NULL"))
		Assert.Equal(1L, Banco.Valor("SELECT COUNT(*) FROM `faturas` WHERE `data_exportacao_contabil` IS NULL"))
		Ui.Rodar(Sub()
					 ' After reversing, the list reloads with just invoice 2. The receipt range
					 ' then marks all rows and reverses them, which must remove every parcel entry
					 ' and every parcel's export mark.
					 Assert.Equal(1, e.lvLanctos.Items.Count)
					 e.rbRecebimento.Checked = True
					 e.dtInicial.Value = #3/1/2024#
					 e.dtFinal.Value = #3/31/2024#
					 e.btAnalisar.PerformClick()
					 Clicar(e.llMarcarTodos)
					 e.btEstornar.PerformClick()
				 End Sub)
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM `contabw`.`ctb_lancamentos` WHERE `id_parcela` IS NOT NULL"))
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM `faturas_det` WHERE `data_exportacao_contabil` IS NOT NULL"))
	End Sub

	<Fact>
	Public Sub ExportaRecebimentosComFaturamentoSintetico()
		Preparar()
		' With analytic booking off, the receipt export still debits 1000,02 + 250,50 = 1250,52,
		' and every parcel is marked exported.
		Banco.Mysql("UPDATE `configuracoes` SET `valor` = 'False' WHERE `nome` = 'contabilizacao.faturamento.contabilizarAnalitico'", Banco.Empresa)
		Dim f = Abrir(Of frmIntegracaoContabilidadeLancto)(Principal.MenuIntegracaoContabilidadeLancamento)

		Analisar(f, False)
		Ui.Rodar(Sub() f.btExportar.PerformClick())
		Assert.Equal(1250.52D, Lancado("D"))
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM `faturas_det` WHERE `data_exportacao_contabil` IS NULL"))
	End Sub

	<Fact>
	Public Sub RecusaDebitoDiferenteContaForaDoPlanoLoteFechadoEParametroAusente()
		Preparar()
		Dim f = Abrir(Of frmIntegracaoContabilidadeLancto)(Principal.MenuIntegracaoContabilidadeLancamento)

		' A receipt of an unknown invoice type has its bank debit but no credit.
		Banco.Mysql("UPDATE `faturas` SET `tipo_fatura` = 'outro' WHERE `id_fatura` = 2", Banco.Empresa)
		Analisar(f, False)
		Assert.Contains("Os valores de crédito e débito são diferentes." & vbNewLine & vbNewLine & "Impossível exportar!", Ui.Mensagens)
		Ui.Rodar(Sub() Assert.False(f.btExportar.Enabled))

		' A lot for the month flagged 'S' blocks the invoice export at analysis time.
		Banco.Mysql("INSERT INTO `contabw`.`ctb_lotes` VALUES ('022024', 'S')")
		Analisar(f, True)
		Assert.Contains("O lote 02/2024 já foi fechado no sistema contábil." & vbNewLine & vbNewLine & "Impossível exportar!", Ui.Mensagens)
		Ui.Rodar(Sub() Assert.False(f.btExportar.Enabled))

		' With the lot reopened, analysis passes, but the missing 112.01 account is only caught
		' when Exportar is clicked.
		Banco.Mysql("UPDATE `contabw`.`ctb_lotes` SET `fechado` = 'N'; DELETE FROM `contabw`.`ctb_plano_contas` WHERE `conta` = '112.01'")
		Analisar(f, True)
		Ui.Rodar(Sub() f.btExportar.PerformClick())
		Assert.Contains("Conta 112.01 não cadastrada no Sistema de Contabilidade SELTEZA." & vbNewLine & vbNewLine &
						"Por favor, entre em contato com o responsável antes de fazer a exportação!", Ui.Mensagens)

		Analisar(f, True)
		Banco.Mysql("DELETE FROM `configuracoes` WHERE `nome` = 'contabilizacao.faturamento.contabilizarAnalitico'", Banco.Empresa)
		Ui.Rodar(Sub() f.btExportar.PerformClick())
		Assert.Contains(Ui.Mensagens, Function(m) m.StartsWith("Ocorreu um erro ao ler o parâmetro de contabilização!"))
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM `contabw`.`ctb_lancamentos`"))
		Assert.Equal(2L, Banco.Valor("SELECT COUNT(*) FROM `faturas` WHERE `data_exportacao_contabil` IS NULL"))
	End Sub

	<Fact>
	Public Sub ExportaArquivoRmComOsTamanhosConfigurados()
		Preparar()
		Banco.Mysql("REPLACE INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('contabilizacao.rm', 'Boolean', 'True'), " &
					"('contabilizacao.rm.filialLancamento', 'String', '01'), ('contabilizacao.rm.centroCusto', 'String', 'CC1'), " &
					"('contabilizacao.rm.codigoHistorico', 'String', '0042'), ('contabilizacao.rm.numeroLote', 'String', '000123'), " &
					"('contabilizacao.rm.tamanhoCampoConta', 'Número Inteiro', '12'), ('contabilizacao.rm.tamanhoCampoNumeroDocumento', 'Número Inteiro', '6'), " &
					"('contabilizacao.rm.tamanhoCampoCentroCusto', 'Número Inteiro', '5'), ('contabilizacao.rm.tamanhoCampoComplementoHistorico', 'Número Inteiro', '30'), " &
					"('contabilizacao.rm.anoQuatroDigitos', 'Boolean', 'False');", Banco.Empresa)
		' With `contabilizacao.rm` on, the same menu item is expected to open the RM form.
		Dim f = Abrir(Of frmIntegracaoContabilidadeRmLancto)(Principal.MenuIntegracaoContabilidadeLancamento)
		Dim pasta As String = PastaVazia("fatt-integracao-rm")

		Analisar(f, True)
		Ui.Rodar(Sub() f.btExportar.PerformClick())
		' The first click is refused for the missing coligada code, before any folder is chosen.
		Assert.Contains("O parâmetro ""contabilizacao.rm.codigoColigada"" não foi configurado!" & vbNewLine & vbNewLine & "Impossível exportar!", Ui.Mensagens)

		Banco.Mysql("REPLACE INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('contabilizacao.rm.codigoColigada', 'String', '0001')", Banco.Empresa)
		EscolherPasta(f, pasta)
		Ui.Rodar(Sub() f.btExportar.PerformClick())
		' Output is named after the upper-cased database name plus _RM_FAT_ and the month.
		Dim linhas = File.ReadAllLines(Path.Combine(pasta, UCase(Banco.Empresa) & "_RM_FAT_2024-02.txt"), Text.Encoding.Default)

		' coligada 4, date 8, branch 3 (default), document 6, debit 12, credit 12, amount 15,
		' history code 4, complement 30, cost centre 5, lot 6 (default).
		Assert.Equal(4, linhas.Length)
		' The field widths 4+8+3+6+12+12+15+4+30+5+6 add up to 105.
		Assert.All(linhas, Sub(l) Assert.Equal(105, l.Length))
		' Coligada "0001", the emission date with a two-digit year, branch "01" and document "1"
		' padded with spaces, and a blank debit field. The credit account is padded to 12 and the
		' amount zero-filled to 15 with a comma. The history text is cut to 30 characters, the
		' cost centre is padded to 5, and the lot follows.
		Assert.Equal("000110/03/2401 1     " & Space(12) & "311.01      000000001000,000042" &
					 "Fatura nro. 1 AVC 55. Cliente:CC1  000123", linhas(0))
		' Each invoice gives one credit line and one debit line, four in all. The second line
		' carries 112.01 in the debit field, which starts at offset 21.
		Assert.Equal("112.01      ", linhas(1).Substring(21, 12))
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM `faturas` WHERE `data_exportacao_contabil` IS NULL"))
		' The invoices are marked exported, but the RM export writes only the file and nothing to
		' `ctb_lancamentos`.
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM `contabw`.`ctb_lancamentos`"))
	End Sub

	<Fact>
	Public Sub ExportaRecebimentosParaORmFluxusEEstorna()
		Preparar()
		Banco.Mysql("REPLACE INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('integracao.financeiro', 'Boolean', 'True'), ('integracao.financeiro.rm', 'Boolean', 'True')", Banco.Empresa)
		Dim f = Abrir(Of frmIntegracaoFinanceiroRmLancto)(Principal.MenuIntegracaoRmFluxusLancamento)
		Dim arquivo As String = Path.Combine(PastaVazia("fatt-fluxus"), "fluxus.txt")

		Ui.Rodar(Sub()
					 f.dtInicial.Value = #3/1/2024#
					 f.dtFinal.Value = #3/31/2024#
					 f.btAnalisar.PerformClick()
					 ' Both parcels come pre-checked. btEstornar is the button that writes the
					 ' file on this form.
					 Assert.Equal(2, f.lvLanctos.CheckedItems.Count)
					 f.txtArquivo.Text = arquivo
					 f.btEstornar.PerformClick()
				 End Sub)
		Assert.Contains("O parâmetro ""integracao.financeiro.rm.codigoContaCaixa"" não foi configurado!" & vbNewLine & vbNewLine & "Impossível exportar!", Ui.Mensagens)

		Banco.Mysql("REPLACE INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('integracao.financeiro.rm.codigoContaCaixa', 'String', '1.01.001')", Banco.Empresa)
		Ui.Rodar(Sub() f.btEstornar.PerformClick())
		Dim linhas = File.ReadAllLines(arquivo, Text.Encoding.Default)

		' The columns that frmImportacaoParcelas reads.
		Assert.Equal(2, linhas.Length)
		Assert.Equal("000001011000000000001", Mid(linhas(0), 1, 21))
		Assert.Equal("1.01.001", Mid(linhas(0), 22, 38).Trim())
		' Three 15-wide amounts: the parcel value, the paid value, then zero. Dates follow as
		' three eight-digit day-month-year fields: due, payment and creation.
		Assert.Equal("000000001000,00000000001000,02000000000000,00", Mid(linhas(0), 60, 45))
		Assert.Equal("250320242003202410032024", Mid(linhas(0), 105, 24))
		Assert.Equal("000002011" & Space(12), Mid(linhas(1), 1, 21))
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM `faturas_det` WHERE `data_exportacao_financeiro` IS NULL"))
		' Every parcel is marked as financially exported and drops out of the list.
		Ui.Rodar(Sub() Assert.Equal(0, f.lvLanctos.Items.Count))

		Dim e = Abrir(Of frmIntegracaoFinanceiroRmEstorno)(Principal.MenuIntegracaoRmFluxusEstorno)
		Ui.Rodar(Sub()
					 e.dtInicial.Value = #3/1/2024#
					 e.dtFinal.Value = #3/31/2024#
					 e.btAnalisar.PerformClick()
					 Assert.Equal(2, e.lvLanctos.Items.Count)
					 ' Reversing only the second row clears the mark on invoice 2's parcel alone,
					 ' leaving exactly one unmarked parcel.
					 e.lvLanctos.Items(1).Checked = True
					 e.btEstornar.PerformClick()
				 End Sub)
		Assert.Equal(2, Banco.Valor("SELECT `id_fatura` FROM `faturas_det` WHERE `data_exportacao_financeiro` IS NULL"))
		Assert.Equal(1L, Banco.Valor("SELECT COUNT(*) FROM `faturas_det` WHERE `data_exportacao_financeiro` IS NULL"))
	End Sub

End Class
