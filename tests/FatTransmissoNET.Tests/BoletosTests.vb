Imports System.Reflection

''' <summary>
''' The constructor runs before every test, so each test starts with an empty remittance folder and
''' the same settings, client, invoices and bank.
''' </summary>
Public Class BoletosTests

	''' <summary>
	''' Remittance files are written here because boleto.caminhoArquivoRemessa points to this
	''' folder; the return test also places its return file here.
	''' </summary>
	Private ReadOnly pasta As String = Path.Combine(Path.GetTempPath(), "fatt_boletos")

	''' <summary>
	''' Fresh databases with Bradesco settings, invoice 42 of 05/2024 with two open parcels and the
	''' cancelled invoice 43. boleto.ativo is read when the main window loads, so the test enters
	''' again through Trocar empresa, as a user would after turning it on.
	''' </summary>
	Public Sub New()
		Ui.Entrar()
		' The folder is emptied each time because the Santander test asserts that
		' REMESSA000001.TXT does not exist, and a file left by the remittance test would break
		' that.
		If Directory.Exists(pasta) Then Directory.Delete(pasta, True)
		Directory.CreateDirectory(pasta)
		' REPLACE overwrites any setting row that already has the same key. nossoNumero and
		' sequencialRemessa start at 0, so the first remittance gets sequence 1 and the file
		' REMESSA000001.TXT. Invoice 43 is flagged 'S', leaving only invoice 42's two parcels of
		' 1500.25 open. Bank '013' is the default account that the return test expects in
		' conta_contabil.
		Banco.Mysql("REPLACE INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('boleto.ativo', 'Boolean', 'True'), " &
					"('boleto.numeroBanco', 'String', '237'), ('boleto.carteira', 'String', '09'), ('boleto.cedente.agencia', 'String', '1234'), " &
					"('boleto.cedente.contaCorrente', 'String', '0012345'), ('boleto.cedente.contaCorrenteDigito', 'String', '6'), " &
					"('boleto.codigoEmpresa', 'String', '4567890'), ('boleto.nossoNumero', 'String', '0'), ('boleto.sequencialRemessa', 'Número Inteiro', '0'), " &
					"('boleto.caminhoArquivoRemessa', 'String', '" & pasta & "'), ('fatura.toleranciaArredondamento', 'Número Real', '0,05');" &
					"INSERT INTO `clientes` (`codigo_ons`, `razao_social`, `sigla`, `cnpj`, `endereco`, `numero`, `complemento`, `cep`, `cidade`, `uf`) " &
					"VALUES (1234, 'Distribuidora Teste S.A.', 'DIST', '11.444.777/0001-61', 'Rua A', '10', 'Loja 2', '50010-000', 'Recife', 'PE');" &
					"INSERT INTO `faturas` (`id_fatura`, `codigo_ons`, `mes_fatura`, `ano_fatura`, `data_emissao`, `flag_cancelada`) " &
					"VALUES (42, 1234, 5, 2024, '2024-05-02', 'N'), (43, 1234, 5, 2024, '2024-05-02', 'S');" &
					"INSERT INTO `faturas_det` (`id_fatura`, `id_parcela`, `id_sub_parcela`, `valor_parcela`, `data_vencimento`) " &
					"VALUES (42, 1, 1, 1500.25, '2024-05-15'), (42, 2, 1, 1500.25, '2024-05-25'), (43, 1, 1, 900, '2024-05-15');" &
					"INSERT INTO `bancos` (`id`, `nome`, `conta_padrao`) VALUES ('013', 'Bradesco', 1);", Banco.Empresa)
		Ui.Rodar(Sub() Principal().MenuFerramentasTrocarEmpresa.PerformClick())
		Ui.Rodar(Sub() Global.FatTransmissão.NET.My.MyProject.Forms.frmLogin.btEntrar.PerformClick())
		Ui.Esperar()
		' If boleto.ativo was not picked up, every test of this class fails here, inside its
		' constructor.
		Ui.Rodar(Sub() Assert.True(Principal().MenuBoletos.Visible))
	End Sub

	<Fact>
	Public Sub RemessaDasParcelasEmAbertoComNossoNumeroValorEBoletos()
		Ui.Rodar(Sub() Principal().MenuBoletosGerarBoletosArquivoRemessa.PerformClick())
		Dim f As frmBoletosGerarArquivoRemessa = Ui.Aberto(Of frmBoletosGerarArquivoRemessa)()
		Ui.Rodar(Sub()
					 ' Competence 05/2024 is the month and year of both inserted invoices.
					 f.dtpCompetencia.Value = New Date(2024, 5, 1)
					 f.btAnalisar.PerformClick()
					 ' The parcel of the cancelled invoice is not listed.
					 Assert.Equal(2, f.lvResultado.Items.Count)
					 ' Both listed parcels arrive already ticked, so Gerar sends them without
					 ' further clicks.
					 Assert.Equal(2, f.lvResultado.CheckedItems.Count)
					 f.btGerar.PerformClick()
					 ' Once sent, the boletos are listed unticked.
					 Assert.Equal(0, f.lvResultado.CheckedItems.Count)
					 f.btFechar.PerformClick()
				 End Sub)
		' Ui.Mensagens holds the texts of the message boxes shown during the test.
		Assert.Contains(Ui.Mensagens, Function(m) m.StartsWith("Arquivo de remessa gerado com sucesso!"))
		' The sequence setting moves from 0 to 1, the same number that appears in the file name
		' read below.
		Assert.Equal("1", Banco.Valor("SELECT `valor` FROM `configuracoes` WHERE `nome` = 'boleto.sequencialRemessa'"))

		' The file holds a header, one detail per parcel and a trailer, so linhas(1) and linhas(2)
		' are the details of parcels 1 and 2.
		Dim linhas() As String = File.ReadAllLines(Path.Combine(pasta, "REMESSA000001.TXT"))
		Assert.Equal(4, linhas.Length)
		Assert.All(linhas, Sub(l) Assert.Equal(400, l.Length))
		For parcela As Integer = 1 To 2
			Dim nossoNumero As String = Banco.Valor("SELECT `nosso_numero` FROM `faturas_det` WHERE `id_fatura` = 42 AND `id_parcela` = ?", parcela)
			Dim codigoBarras As String = Banco.Valor("SELECT `codigo_barras` FROM `boletos` WHERE `id_fatura` = 42 AND `id_parcela` = ?", parcela)
			' The stored nosso número must equal the program's own GetNossoNumero for the same
			' arguments, and must sit at columns 71 to 82 of the detail line.
			Assert.Equal(modBoletoBradesco.GetNossoNumero(9, parcela), nossoNumero)
			Assert.Equal(nossoNumero, Mid(linhas(parcela), 71, 12))
			' The value 1500.25 is written in cents and zero-padded to 13 digits, so 150025
			' becomes 0000000150025 at columns 127 to 139.
			Assert.Equal("0000000150025", Mid(linhas(parcela), 127, 13))
			Assert.Equal("Remessa gerada", Banco.Valor("SELECT `status` FROM `boletos` WHERE `id_fatura` = 42 AND `id_parcela` = ?", parcela))
			' The 44-digit barcode keeps the value as 10 digits at positions 10 to 19 and contains
			' the first 11 digits of the nosso número.
			Assert.Equal(44, codigoBarras.Length)
			Assert.Equal("0000150025", Mid(codigoBarras, 10, 10))
			Assert.Contains(Strings.Left(nossoNumero, 11), codigoBarras)
		Next
	End Sub

	<Fact>
	Public Sub RemessaSantanderSemContatoDocAvisaENaoGravaArquivo()
		' Only the bank number changes. The client from the constructor has no contact of type
		' DOC, which the Santander remittance refuses.
		Banco.Mysql("UPDATE `configuracoes` SET `valor` = '033' WHERE `nome` = 'boleto.numeroBanco'", Banco.Empresa)
		Ui.Rodar(Sub() Principal().MenuBoletosGerarBoletosArquivoRemessa.PerformClick())
		Dim f As frmBoletosGerarArquivoRemessa = Ui.Aberto(Of frmBoletosGerarArquivoRemessa)()
		Ui.Rodar(Sub()
					 f.dtpCompetencia.Value = New Date(2024, 5, 1)
					 f.btAnalisar.PerformClick()
					 f.btGerar.PerformClick()
					 f.btFechar.PerformClick()
				 End Sub)
		Assert.Contains(Ui.Mensagens, Function(m) m.EndsWith("O cliente não tem contato do tipo DOC."))
		Assert.DoesNotContain(Ui.Mensagens, Function(m) m.StartsWith("Arquivo de remessa gerado"))
		' The refusal leaves no remittance file behind, so sequence 1 is never written.
		Assert.False(File.Exists(Path.Combine(pasta, "REMESSA000001.TXT")))
	End Sub

	''' <summary>The due-date factor starts again at 1000 on 22/02/2025, the day after it reaches 9999.</summary>
	<Fact>
	Public Sub FatorDeVencimentoRecomecaEm1000()
		Dim dia As New Date(2025, 2, 22)
		' Bradesco, Banco do Nordeste and Santander each compute the factor in their own module,
		' so all three are checked on the day of the wrap; the day before still gives 9999.
		Assert.Equal({9999, 1000, 1000, 1000}, {modBoletoBradesco.GetFatorVencimento(dia.AddDays(-1)), modBoletoBradesco.GetFatorVencimento(dia),
												modBoletoBancoDoNordeste.GetFatorVencimento(dia), modBoletoSantander.GetFatorVencimento(dia)})
	End Sub

	<Fact>
	Public Sub RetornoBaixaAParcelaLiquidadaEMostraARejeitada()
		' The parcels as the remittance leaves them: each with its nosso número and its boleto.
		For parcela As Integer = 1 To 2
			' Executar binds the ? marks to the trailing arguments in order and returns "" on
			' success.
			Assert.Equal("", Executar("UPDATE `faturas_det` SET `nosso_numero` = ? WHERE `id_fatura` = 42 AND `id_parcela` = ?", modBoletoBradesco.GetNossoNumero(9, parcela), parcela))
			Assert.Equal("", Executar("INSERT INTO `boletos` SET `id_fatura` = 42, `id_parcela` = ?, `id_sub_parcela` = 1, `status` = 'Remessa gerada'", parcela))
		Next
		Dim arquivo As String = Path.Combine(pasta, "CB200501.RET")
		' Header and trailer are padded to 400 characters. The three details are a paid parcel 1
		' (occurrence 06, 150025 cents), a rejected parcel 2 (occurrence 03, motive 08) and a
		' nosso número for parcel 99, which no boleto has.
		File.WriteAllLines(arquivo, {"02RETORNO01COBRANCA".PadRight(400),
									 Detalhe("1234000042011", modBoletoBradesco.GetNossoNumero(9, 1), "06", "150025", ""),
									 Detalhe("1234000042021", modBoletoBradesco.GetNossoNumero(9, 2), "03", "0", "08"),
									 Detalhe("1234000099011", modBoletoBradesco.GetNossoNumero(9, 99), "06", "100", ""),
									 "9".PadRight(400)})

		Ui.Rodar(Sub() Principal().MenuBoletosProcessarArquivoRetorno.PerformClick())
		Dim f As frmBoletosProcessarArquivoRetorno = Ui.Aberto(Of frmBoletosProcessarArquivoRetorno)()
		Ui.Rodar(Sub()
					 f.txtArquivo.Text = arquivo
					 f.btProcessar.PerformClick()
					 ' Only the three details are listed, not the header or trailer. SubItems(4)
					 ' is the occurrence text and SubItems(6) is what the program did with it.
					 Assert.Equal(3, f.lvResultado.Items.Count)
					 Assert.Equal({"Liquidação normal", "Baixada"}, {f.lvResultado.Items(0).SubItems(4).Text, f.lvResultado.Items(0).SubItems(6).Text})
					 Assert.Equal({"Entrada rejeitada", ""}, {f.lvResultado.Items(1).SubItems(4).Text, f.lvResultado.Items(1).SubItems(6).Text})
					 Assert.Equal("Boleto não localizado!", f.lvResultado.Items(2).SubItems(6).Text)
					 f.btFechar.PerformClick()
				 End Sub)
		Assert.Contains("Arquivo de retorno processado!", Ui.Mensagens)

		' The paid 150025 becomes 1500.25. The date 200524 is read as day, month and two-digit
		' year, giving 20/05/2024. The account comes from the default bank '013'.
		Assert.Equal(1500.25D, CDec(Banco.Valor("SELECT `valor_pago` FROM `faturas_det` WHERE `id_fatura` = 42 AND `id_parcela` = 1")))
		Assert.Equal(New Date(2024, 5, 20), Banco.Valor("SELECT `data_pagamento` FROM `faturas_det` WHERE `id_fatura` = 42 AND `id_parcela` = 1"))
		Assert.Equal("013", Banco.Valor("SELECT `conta_contabil` FROM `faturas_det` WHERE `id_fatura` = 42 AND `id_parcela` = 1"))
		' The rejected parcel keeps nothing paid, and only its boleto status changes.
		Assert.Equal(0D, CDec(Banco.Valor("SELECT `valor_pago` FROM `faturas_det` WHERE `id_fatura` = 42 AND `id_parcela` = 2")))
		Assert.Equal("Liquidação normal", Banco.Valor("SELECT `status` FROM `boletos` WHERE `id_fatura` = 42 AND `id_parcela` = 1"))
		Assert.Equal("Entrada rejeitada", Banco.Valor("SELECT `status` FROM `boletos` WHERE `id_fatura` = 42 AND `id_parcela` = 2"))
	End Sub

	''' <summary>A detail (type 1) of the Bradesco CNAB 400 return, paid on 20/05/2024.</summary>
	Private Function Detalhe(ByVal identificacao As String, ByVal nossoNumero As String, ByVal ocorrencia As String, ByVal valorPago As String, ByVal motivos As String) As String
		Dim linha As String = "1".PadRight(400)
		Mid(linha, 38, 25) = identificacao.PadRight(25)
		Mid(linha, 71, 12) = nossoNumero
		Mid(linha, 109, 2) = ocorrencia
		Mid(linha, 111, 6) = "200524"
		Mid(linha, 254, 13) = valorPago.PadLeft(13, "0"c)
		Mid(linha, 319, 10) = motivos.PadRight(10)
		Return linha
	End Function

	<Fact>
	Public Sub CancelamentoAbreEmConstrucaoEFechaComEsc()
		' The screen shows its under-construction message as it opens, and again when Analisar is
		' clicked.
		Ui.Rodar(Sub() Principal().MenuBoletosCancelamento.PerformClick())
		Dim f As frmBoletosCancelamento = Ui.Aberto(Of frmBoletosCancelamento)()
		Assert.NotNull(f)
		Assert.Contains(Ui.Mensagens, Function(m) m.StartsWith("Tela em construção!"))
		Ui.Rodar(Sub() f.btAnalisar.PerformClick())
		Assert.Contains("Em construção!", Ui.Mensagens)
		' Esc reaches the form's KeyDown (KeyPreview) and goes through the Fechar button.
		Ui.Rodar(Sub() GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {New KeyEventArgs(Keys.Escape)}))
		' Aberto returns Nothing once no form of that type is open, which shows that Esc closed
		' the screen.
		Assert.Null(Ui.Aberto(Of frmBoletosCancelamento)())
	End Sub

End Class
