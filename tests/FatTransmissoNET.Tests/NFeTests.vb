''' <summary>
''' Covers the NF-e features. The IE checks and masks and the search for an invoice's XML file are
''' called directly. The validator, numbering and export screens are driven through the main menu
''' after EntrarComNFe turns the feature on and seeds the clients and concessions. Results are read
''' back from list views, Banco.Valor, the exported text file and Ui.Mensagens.
''' NumeroCanceladoNaoEReutilizado and ExportaDuasFaturasParaOEmissor both depend on
''' GetFirstAvailableIdNFe skipping the numbers listed as cancelled.
''' </summary>
Public Class NFeTests

	Private ReadOnly Property Principal As frmPrincipal
		Get
			Return Global.FatTransmissão.NET.My.MyProject.Forms.frmPrincipal
		End Get
	End Property

	''' <summary>
	''' Logs in, turns sistema.nfe.ativa on, adds two clients (SP with a valid IE, MG with a bad one),
	''' two concessions, then logs in again so the main window shows the NF-e menu.
	''' </summary>
	Private Sub EntrarComNFe()
		Ui.Entrar()
		SetConfig("sistema.nfe.ativa", "Boolean", "True")
		Banco.Mysql("INSERT INTO `clientes` (`codigo_ons`, `razao_social`, `sigla`, `cnpj`, `inscricao_estadual`, `bairro`, `cidade`, `uf`, `cod_cidade`, `cod_uf`) VALUES " &
					"(10, 'Distribuidora Paulista S.A.', 'DPA', '11.222.333/0001-81', '110042490114', 'Centro', 'São Paulo', 'SP', '3550308', '35')," &
					"(20, 'Energia Mineira Ltda.', 'EMI', '11.222.333/0001-81', '0623079040082', 'Savassi', 'Belo Horizonte', 'MG', '3106200', '31');" &
					"INSERT INTO `concessoes` (`id`, `contrato`) VALUES (1, '001/2000'), (2, '002/2000');", Banco.Empresa)
		Ui.Rodar(Sub() Principal.Close())
		' Logar does not reload the databases as Entrar does, so the setting and rows just
		' inserted survive the second login.
		Ui.Logar()
	End Sub

	<Fact>
	Public Sub InscricaoEstadualPorEstado()
		' Valid numbers keep their state's rule; a changed check digit fails.
		For Each c In {"SP|110.042.490.114", "MG|062.307.904/0081", "BA|123456-63", "BA|1000003-06", "RJ|99.999.99-3",
					   "PR|123.45678-50", "AC|01.004.823/001-12", "PE|0321418-40", "RS|224/3658792", "RR|24006628-1", "GO|10.987.654-7"}
			Dim p = c.Split("|"c)
			Assert.Equal(RetIE.IEValida, IsIeValida(p(1), p(0)))
			' Replaces the last digit d with (d + 1) Mod 10, keeping the mask, e.g. "99.999.99-3"
			' becomes "99.999.99-4" and a final 9 becomes 0; arithmetic binds tighter than &.
			Assert.Equal(RetIE.IEInvalida, IsIeValida(Left(p(1), p(1).Length - 1) & (Val(Right(p(1), 1)) + 1) Mod 10, p(0)))
		Next
		' SP rural producer ("P"), a wrong length, an unknown state.
		Assert.Equal(RetIE.IEValida, IsIeValida("P-01100424.3/002", "SP"))
		Assert.Equal(RetIE.IEInvalida, IsIeValida("P-01100424.4/002", "SP"))
		' An RJ-length number under SP gives TamanhoInvalido rather than IEInvalida.
		Assert.Equal(RetIE.TamanhoInvalido, IsIeValida("99.999.99-3", "SP"))
		Assert.Equal(RetIE.UFInvalida, IsIeValida("110042490114", "XX"))
		Dim erro As String = ""
		' erro receives the message as well as the False result.
		Assert.False(ValidaTamanhoIE("1234567", "BA", erro))
		Assert.Equal("A IE de BA deve ter 8 ou 9 dígitos", erro)
		Assert.True(ValidaTamanhoIE("12345678", "BA", erro))
		' The masks.
		Assert.Equal("110.042.490.114", FormatIE("110042490114", "SP"))
		' A lowercase "p" and bare digits still get the rural mask with an uppercase P.
		Assert.Equal("P-01100424.3/002", FormatIE("p011004243002", "SP"))
		Assert.Equal("062.307.904/0081", FormatIE("0623079040081", "MG"))
		Assert.Equal("99.999.99-3", FormatIE("99999993", "RJ"))
		' A number that is not RJ's length comes back unmasked.
		Assert.Equal("12345", FormatIE("12345", "RJ"))
	End Sub

	<Fact>
	Public Sub XmlDaFaturaLocalizadoEntreOutrosArquivos()
		' The invoice's number is at position 26 of the access key; the repository also holds a log.
		Dim pasta As String = Path.Combine(Path.GetTempPath(), "fatt_nfe_xml")
		' The folder name is fixed, so files from an earlier run are removed first.
		If Directory.Exists(pasta) Then Directory.Delete(pasta, True)
		Directory.CreateDirectory(pasta)
		' The 44-digit key is 35, 24, 03, a 14-digit CNPJ, 55 and 001, so digits 26–34 are
		' "000000007".
		Dim xml As String = Path.Combine(pasta, "35240311222333000181550010000000071000000070-nfe.xml")
		File.WriteAllText(xml, "<nfeProc/>")
		File.WriteAllText(Path.Combine(pasta, "envio.log"), "")
		' The log file has no key and is skipped, and 7 matches "000000007".
		Assert.Equal(xml, GetCaminhoXmlNfe(pasta, 7))
		' An invoice number that is found nowhere gives an empty string, not Nothing.
		Assert.Equal("", GetCaminhoXmlNfe(pasta, 8))
	End Sub

	<Fact>
	Public Sub ValidadorMarcaIEInvalida()
		EntrarComNFe()
		Ui.Rodar(Sub() Principal.MenuNFeValidadorDadosClientes.PerformClick())
		Dim v = Ui.Aberto(Of frmNFeValidarDadosClientes)()
		Ui.Rodar(Sub()
					 v.btListar.PerformClick()
					 v.btValidar.PerformClick()
				 End Sub)
		' The rows are read only after Esperar has let the pending UI messages run.
		Ui.Esperar()
		Ui.Rodar(Sub()
					 Assert.Equal("110.042.490.114 [OK]", v.ListView1.Items(0).SubItems(3).Text)
					 Assert.Equal(Color.FromArgb(127, 255, 127), v.ListView1.Items(0).SubItems(3).BackColor)
					 Assert.Equal("062.307.904/0082 [IE inválida]", v.ListView1.Items(1).SubItems(3).Text)
					 Assert.Equal(Color.FromArgb(255, 63, 63), v.ListView1.Items(1).SubItems(3).BackColor)
				 End Sub)
		Assert.Contains(Ui.Mensagens, Function(m) m.Contains("Inscrições Estaduais inválidas: 1"))
	End Sub

	<Fact>
	Public Sub NumeroCanceladoNaoEReutilizado()
		EntrarComNFe()
		' Invoices 1 and 2 belong to concession 1 (contract 001/2000) and invoice 3 to concession
		' 2, using NF-e numbers 1, 2 and 3.
		Banco.Mysql("INSERT INTO `faturas` (`id_fatura`, `codigo_ons`, `id_concessao`, `mes_fatura`, `ano_fatura`, `data_emissao`, `id_nfe`) VALUES " &
					"(1, 10, 1, 3, 2024, '2024-03-10', 1), (2, 20, 1, 3, 2024, '2024-03-10', 2), (3, 20, 2, 3, 2024, '2024-03-10', 3);", Banco.Empresa)
		Ui.Rodar(Sub() Principal.MenuNFeGerenciadorNumeracaoNFe.PerformClick())
		Dim g = Ui.Aberto(Of frmNFeGerenciarNumeracao)()
		Ui.Rodar(Sub()
					 g.cbContratoConcessao.SelectedItem = "001/2000"
					 g.btListar.PerformClick()
					 ' Only the numbers of the chosen contract are listed.
					 Assert.Equal({"1", "2"}, g.lvNroNFeUtilizada.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
					 g.lvNroNFeUtilizada.Items(1).Selected = True
					 g.CancelarNúmeroDeNFeToolStripMenuItem.PerformClick()
					 Assert.Equal("2", g.lvNroNFeCancelada.Items(0).Text)
				 End Sub)
		Assert.Null(Banco.Valor("SELECT `id_nfe` FROM `faturas` WHERE `id_fatura` = 2"))
		' 1 and 3 are in use and 2 is cancelled.
		Assert.Equal(4, GetFirstAvailableIdNFe())
		Ui.Rodar(Sub()
					 g.lvNroNFeCancelada.Items(0).Selected = True
					 ' Acting on the selected cancelled number makes 2 count as available again,
					 ' as the next line shows.
					 g.ToolStripMenuItem2.PerformClick()
				 End Sub)
		Assert.Equal(2, GetFirstAvailableIdNFe())
	End Sub

	<Fact>
	Public Sub ExportaDuasFaturasParaOEmissor()
		EntrarComNFe()
		Dim arquivo As String = Path.Combine(Path.GetTempPath(), "nfe_h9_teste.txt")
		' File.Delete does not fail when the file is missing, so the fixed path always starts
		' empty.
		File.Delete(arquivo)
		SetConfig("sistema.nfe.numeracaoAutomatica", "Boolean", "True")
		SetConfig("sistema.nfe.mensagemIcmsForaEstado", "String", "ICMS ref. [mes_fatura]/[ano_fatura].")
		' Number 1 is cancelled beforehand; invoice 9 is under concession 2 and falls outside the
		' chosen contract.
		Banco.Mysql("INSERT INTO `nfe_numeracao_cancelada` (`id_nfe`) VALUES (1);" &
					"INSERT INTO `faturas` (`id_fatura`, `codigo_ons`, `id_concessao`, `mes_fatura`, `ano_fatura`, `valor_total`, `data_emissao`, `tipo_fatura`) VALUES " &
					"(7, 10, 1, 3, 2024, 1500.25, '2024-03-10', 'avc'), (8, 20, 1, 3, 2024, 300.00, '2024-03-10', 'avc'), (9, 20, 2, 3, 2024, 99.00, '2024-03-10', 'avc');" &
					"INSERT INTO `faturas_det` (`id_fatura`, `id_parcela`, `id_sub_parcela`, `valor_parcela`, `data_vencimento`) VALUES (7, 1, 1, 1500.25, '2024-04-15'), (8, 1, 1, 300.00, '2024-04-15'), (8, 1, 2, 50.00, '2024-04-15');", Banco.Empresa)
		' Ferramentas opens the same screen as NF-e › Exportar.
		Ui.Rodar(Sub() Principal.MenuFerramentasGerarArquivoTextoEmissorNfe.PerformClick())
		Dim f = Ui.Aberto(Of frmNFeExportarArquivoTexto)()
		Ui.Rodar(Sub()
					 f.dtpCompetencia.Value = New Date(2024, 3, 1)
					 f.cbContratoConcessao.SelectedItem = "001/2000"
					 f.txtArquivo.Text = arquivo
					 f.btExportar.PerformClick()
				 End Sub)
		Dim linhas = File.ReadAllLines(arquivo)
		' The header carries the count of exported invoices: 7 and 8.
		Assert.Equal("NOTAFISCAL|2", linhas(0))
		' Cancelled 1 is skipped: the invoices get 2 and 3.
		Assert.Equal({"B|2|1|2024-03-10|7|avc|03/2024", "B|3|1|2024-03-10|8|avc|03/2024"}, linhas.Where(Function(l) l.StartsWith("B|")))
		Assert.Equal({"10|11222333000181|Distribuidora Paulista S.A.|110042490114", "20|11222333000181|Energia Mineira Ltda.|0623079040082"},
					 linhas.Where(Function(l) l.StartsWith("E|")).Select(Function(l) String.Join("|", l.Split("|"c).Skip(1).Take(4))))
		Assert.Equal({"W|1500.25|0.00|0.00|0.00|0.00", "W|300.00|0.00|0.00|0.00|0.00"}, linhas.Where(Function(l) l.StartsWith("W|")))
		' Invoice 8's parcel 1 was paid in part: its shortfall (sub-parcel 2) is not listed again.
		Assert.Equal({"Y|1|1|2024-04-15|1500.25", "Y|1|1|2024-04-15|300.00"}, linhas.Where(Function(l) l.StartsWith("Y|")))
		' The placeholders become 3/2024 without zero padding; the last line is invoice 8's Z,
		' listing its one parcel.
		Assert.Equal("Z|ICMS ref. 3/2024. Parcelas: 1 - venc. 15/04/2024 - R$ 300,00.", linhas.Last())
		Assert.Contains("C|11222333000181|Transmissora Exemplo S.A.|ISENTO|Avenida Central|100|Sala 1|Centro|2611606|Recife|PE|26|50000000|(81) 3000-0000|3", linhas)
		' The numbers given in the file are written back to the invoices.
		Assert.Equal(2, Banco.Valor("SELECT `id_nfe` FROM `faturas` WHERE `id_fatura` = 7"))
		Assert.Equal(3, Banco.Valor("SELECT `id_nfe` FROM `faturas` WHERE `id_fatura` = 8"))
		Assert.Contains("2 fatura(s) exportada(s) para o arquivo " & arquivo & ".", Ui.Mensagens)
	End Sub

End Class
