''' <summary>
''' The Relatórios menu: each report through its screen, over rows put in MariaDB here; March 2024 is the
''' period asked for, and each table also holds rows outside it.
''' </summary>
Public Class RelatoriosTests

	''' <summary>
	''' Run by Entrar after Ui.Entrar reloads the databases, so each test starts from the same rows.
	''' Invoice 3 is cancelled ('S'), invoice 4 and several parcels and cancellations fall in April
	''' or February, and user 5 goes into the fatt database beside the seeded administrator.
	''' </summary>
	Private Const Dados As String =
		"INSERT INTO `clientes` (`codigo_ons`, `razao_social`, `sigla`) VALUES (101, 'Cliente A', 'CLA'), (102, 'Cliente B', 'CLB');" &
		"INSERT INTO `bancos` (`id`, `nome`) VALUES ('001', 'Banco do Brasil');" &
		"INSERT INTO `faturas` (`id_fatura`, `codigo_ons`, `avc_numero`, `mes_fatura`, `ano_fatura`, `valor_pis`, `valor_cofins`, `valor_total`, `flag_cancelada`) VALUES " &
		"(1, 101, 500, 3, 2024, 6.5, 30, 1000, 'N'), (2, 102, 501, 3, 2024, 13, 60, 2000, 'N'), (3, 101, 500, 3, 2024, 0, 0, 500, 'S'), (4, 101, 500, 4, 2024, 0, 0, 700, 'N');" &
		"INSERT INTO `faturas_det` (`id_fatura`, `id_parcela`, `id_sub_parcela`, `valor_parcela`, `valor_pago`, `valor_retido`, `data_vencimento`, `data_pagamento`, `conta_contabil`) VALUES " &
		"(1, 1, 1, 100, 0, 0, '2024-03-10', NULL, NULL), (1, 2, 1, 100, 0, 0, '2024-04-10', NULL, NULL), (3, 1, 1, 50, 0, 0, '2024-03-12', NULL, NULL), " &
		"(1, 3, 1, 100, 95, 5, '2024-03-15', '2024-03-20', '001'), (2, 1, 1, 200, 200, 0, '2024-02-10', '2024-04-02', '001');" &
		"INSERT INTO `cancelamentos` (`id_fatura`, `id_parcela`, `id_sub_parcela`, `codigo_ons`, `valor_fatura`, `valor_pago`, `data_pagamento`, `data_cancelamento`, `motivo`, `flag_tipo`) VALUES " &
		"(3, NULL, NULL, 101, 500, NULL, NULL, '2024-03-20', 'Em duplicidade', 'F'), (4, NULL, NULL, 101, 700, NULL, NULL, '2024-04-20', 'Fora', 'F'), " &
		"(1, 3, 1, 0, 100, 95, '2024-03-20', '2024-03-25', 'Baixa errada', 'P'), (2, 1, 1, 0, 200, 200, '2024-04-02', '2024-04-03', 'Fora', 'P');" &
		"INSERT INTO `contatos` (`id`, `nome`, `email`) VALUES (1, 'Ana', 'ana@a.com'), (2, 'Bruno', 'bruno@b.com');" &
		"INSERT INTO `clientes_contatos` (`id_cliente`, `id_contato`, `tipo`) VALUES (102, 1, ''), (101, 1, 'DOC');" &
		"INSERT INTO `fatt`.`usuarios` (`id`, `nome`, `login`, `senha`) VALUES (5, 'Maria', 'maria', 'segredo');"

	''' <summary>Sets the period of a date-range screen to March 2024.</summary>
	Private Shared ReadOnly Marco As Action(Of Form) = Sub(tela)
															  ' Find with True searches nested containers, and
															  ' CObj late-binds Value; indexing (0) throws when
															  ' the screen has no such control.
															  CObj(tela.Controls.Find("dtInicial", True)(0)).Value = #3/1/2024#
															  CObj(tela.Controls.Find("dtFinal", True)(0)).Value = #3/31/2024#
														  End Sub

	Private Shared Sub Entrar()
		Ui.Entrar()
		Banco.Mysql(Dados, Banco.Empresa)
	End Sub

	''' <summary>
	''' Opens the screen of menu, sets its criteria, presses Visualizar and returns the rows of the report
	''' window that opens (cells joined by " | "), after checking the company header above them; Nothing
	''' when no report window opens.
	''' </summary>
	Private Shared Function Relatorio(ByVal menu As Func(Of frmPrincipal, ToolStripMenuItem), Optional ByVal criterios As Action(Of Form) = Nothing) As String()
		Dim antes As frmRelatorio = Ui.Aberto(Of frmRelatorio)()
		Ui.Rodar(Sub()
					 menu(Global.FatTransmissão.NET.My.MyProject.Forms.frmPrincipal).PerformClick()
					 ' "?*" requires at least one character after frmRelatorio, so the criteria
					 ' screen matches and the report window itself does not; Last takes the
					 ' newest.
					 Dim tela As Form = Application.OpenForms.Cast(Of Form)().Last(Function(f) f.Name Like "frmRelatorio?*")
					 If criterios IsNot Nothing Then criterios(tela)
					 ' Visualizar is found by name on the first ToolStrip placed directly on the
					 ' screen.
					 tela.Controls.OfType(Of ToolStrip)().First().Items("btVisualizar").PerformClick()
				 End Sub)
		Dim rel As frmRelatorio = Ui.Aberto(Of frmRelatorio)()
		If rel Is antes Then Return Nothing
		Dim empresa As String = Banco.Valor("SELECT `razao_social` FROM `empresa`")
		Return Ui.Rodar(Function()
							' The header label must start with "<company> - <window title>".
							Assert.StartsWith(empresa & " - " & rel.Text, rel.crvRelatorio.Controls.OfType(Of Label)().First().Text)
							' Each row becomes its cell texts joined by " | ", so an empty cell
							' leaves two spaces, as in the expected strings.
							Return rel.crvRelatorio.Controls.OfType(Of ListView)().First().Items.Cast(Of ListViewItem)() _
								.Select(Function(i) String.Join(" | ", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
						End Function)
	End Function

	<Fact>
	Public Sub ParcelasEmAbertoDoPeriodoDeFaturasNaoCanceladas()
		Entrar()
		' Only parcel (1,1,1), due 10/03 and unpaid, remains: (1,2) is due in April, (3,1) belongs
		' to cancelled invoice 3, (1,3) is paid and (2,1) was due in February.
		Assert.Equal({"1 | 1 | 1 | 101 | CLA | Cliente A |  | 10/03/2024 | 100,00"}, Relatorio(Function(p) p.MenuRelatoriosParcelasAberto, Marco))
		' Nothing due in the period: a message and no report.
		Assert.Null(Relatorio(Function(p) p.MenuRelatoriosParcelasAberto))
		Assert.Contains("Não foram encontrados registros de acordo com seus critérios de busca!", Ui.Mensagens)
	End Sub

	<Fact>
	Public Sub ParcelasPagasDoPeriodoComRetencaoEBanco()
		Entrar()
		' Parcel (2,1,1) was paid in April, so only (1,3,1) remains, with 5,00 retained and bank
		' 001 named.
		Assert.Equal({"1 | 3 | 1 | 101 | CLA | 15/03/2024 | 100,00 | 20/03/2024 | 95,00 | 5,00 | 001 | Banco do Brasil"}, Relatorio(Function(p) p.MenuRelatoriosParcelasPagas, Marco))
	End Sub

	<Fact>
	Public Sub EspelhoDasFaturasDaCompetenciaEDaAvc()
		Entrar()
		Dim avc As String = ""
		Dim competencia As Action(Of Form) = Sub(tela)
												 CType(tela, frmRelatorioEspelhoFaturas).dtpCompetencia.Value = #3/15/2024#
												 CType(tela, frmRelatorioEspelhoFaturas).txtAvc.Text = avc
											 End Sub
		Dim linhas As String() = Relatorio(Function(p) p.MenuRelatoriosEspelhoFaturasEmitidas, competencia)
		' Invoice 3 is cancelled and invoice 4 is from April, so March lists invoices 1 and 2.
		Assert.Equal({"1", "2"}, linhas.Select(Function(l) l.Split(" "c)(0)))
		Assert.Contains(" | 6,50 | ", linhas(0))
		Assert.EndsWith(" | 60,00 | 2000,00 | 1", linhas(1))
		' The lambda captures avc, so the next call filters on "500" and keeps only invoice 1.
		avc = "500"
		linhas = Relatorio(Function(p) p.MenuRelatoriosEspelhoFaturasEmitidas, competencia)
		Assert.Equal({"1"}, linhas.Select(Function(l) l.Split(" "c)(0)))
	End Sub

	<Fact>
	Public Sub FaturasCanceladasDoPeriodoComMotivoEUsuario()
		Entrar()
		' Only invoice 3 was cancelled in March; invoice 4's cancellation is dated April.
		Assert.Equal({"3 | 101 | CLA | 500,00 | 20/03/2024 | Em duplicidade | Administrador"}, Relatorio(Function(p) p.MenuRelatoriosFaturasCanceladas, Marco))
	End Sub

	<Fact>
	Public Sub BaixasCanceladasDoPeriodoComMotivoEUsuario()
		Entrar()
		' Only the 'P' row dated 25/03 is in range; the report shows 101 | CLA, invoice 1's
		' client, although that row's codigo_ons is 0.
		Assert.Equal({"1 | 3 | 1 | 101 | CLA | 100,00 | 95,00 | 20/03/2024 | 25/03/2024 | Baixa errada | Administrador"}, Relatorio(Function(p) p.MenuRelatoriosBaixasCanceladas, Marco))
	End Sub

	<Fact>
	Public Sub ListagensDeClientesContatosEUsuarios()
		Entrar()
		Assert.Equal({"101", "102"}, Relatorio(Function(p) p.MenuRelatoriosListagemClientes).Select(Function(l) l.Split(" "c)(0)))
		Dim contatos As String() = Relatorio(Function(p) p.MenuRelatoriosListagemContatos)
		' Each row is cut just after the e-mail, since the later columns differ.
		Assert.Equal({"1 | Ana | ana@a.com", "2 | Bruno | bruno@b.com"}, contatos.Select(Function(l) Left(l, l.IndexOf(".com") + 4)))
		' Ana is linked to both clients, listed as code - sigla; Bruno has no link, so his row
		' ends with an empty cell.
		Assert.EndsWith(" | 101 - CLA, 102 - CLB", contatos(0))
		Assert.EndsWith(" | ", contatos(1))
		Dim usuarios As String() = Relatorio(Function(p) p.MenuRelatoriosListagemUsuarios)
		' User 0 is the seeded administrator; Maria, inserted without a profile, is listed as
		' Limitado.
		Assert.Equal({"0 | Administrador | admin | Administrador | ", "5 | Maria | maria | Limitado | "}, usuarios)
	End Sub

End Class
