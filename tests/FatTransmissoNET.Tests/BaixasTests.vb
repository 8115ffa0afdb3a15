Imports NPOI.HSSF.UserModel

''' <summary>
''' Settling parcels by hand and from the AVC sheet, cancelling invoices and settlements, through
''' the Faturas and Ferramentas menus.
''' </summary>
Public Class BaixasTests

	''' <summary>
	''' Logs in, then writes the retention settings and AVC 55: client 101 withholds taxes (rate
	''' 5.85), client 102 does not; invoices 1 (client 101) and 2 (client 102) have three parcels of
	''' 1000,00 each.
	''' </summary>
	Private Sub Preparar()
		Ui.Entrar()
		' The settings store decimals as text with a comma ('0,99', '1,2'), while
		' aliquota_retencao is a plain SQL number. The last INSERT cross-joins every invoice with
		' n = 1..3. That gives six parcels of 1000, all sub-parcel 1, due 10, 20 and 30 days after
		' 2024-02-05, that is 2024-02-15, 2024-02-25 and 2024-03-06.
		Banco.Mysql("INSERT INTO configuracoes (nome, tipo, valor) VALUES ('fatura.toleranciaArredondamento', 'Número Real', '0,99'), " &
					"('aliquota.retencao.cofins', 'Número Real', '3'), ('aliquota.retencao.csll', 'Número Real', '1'), ('aliquota.retencao.irrf', 'Número Real', '1,2'), " &
					"('aliquota.retencao.irrfDif', 'Número Real', '4,8'), ('aliquota.retencao.pis', 'Número Real', '0,65');" &
					"INSERT INTO clientes (codigo_ons, razao_social, sigla, aliquota_retencao) VALUES (101, 'Distribuidora Um S.A.', 'DUM', 5.85), (102, 'Geradora Dois S.A.', 'GDOIS', 0);" &
					"INSERT INTO concessoes (id, contrato, conta_arrec_deb_cofins, conta_arrec_deb_csll, conta_arrec_deb_irrf, conta_arrec_deb_pis) VALUES (1, '001/2000', '2.1.COFINS', '2.1.CSLL', '2.1.IRRF', '2.1.PIS');" &
					"INSERT INTO bancos (id, nome, conta_padrao) VALUES ('01.006', 'Banco do Brasil', 1), ('01.013', 'Caixa', 0);" &
					"INSERT INTO faturas (id_fatura, codigo_ons, id_concessao, avc_numero, mes_fatura, ano_fatura, valor_total, qtde_parcelas, data_emissao) " &
					"VALUES (1, 101, 1, 55, 1, 2024, 3000, 3, '2024-01-31'), (2, 102, 1, 55, 1, 2024, 3000, 3, '2024-01-31');" &
					"INSERT INTO faturas_det (id_fatura, id_parcela, id_sub_parcela, valor_parcela, data_vencimento) " &
					"SELECT id_fatura, n, 1, 1000, DATE_ADD('2024-02-05', INTERVAL n * 10 DAY) FROM faturas, (SELECT 1 n UNION SELECT 2 UNION SELECT 3) x;", Banco.Empresa)
	End Sub

	''' <summary>Settles a parcel on frmBaixaManual, picked through the callback frmPesquisaSimples calls, and closes it.</summary>
	Private Sub BaixarManual(ByVal chave As String, Optional ByVal pago As String = Nothing)
		' Every call opens its own frmBaixaManual from the menu and closes it in the same Ui.Rodar
		' block, after saving.
		Ui.Rodar(Sub() Principal.MenuFaturasBaixasManual.PerformClick())
		Dim f As frmBaixaManual = Ui.Aberto(Of frmBaixaManual)()
		Ui.Rodar(Sub()
					 f.LocalizarParcela(chave)
					 ' When pago is Nothing, the paid value the form proposes is kept. For client
					 ' 101 that is 941,50, as asserted in the first test.
					 If pago IsNot Nothing Then f.txtValorPago.Text = pago
					 ' The payment date 2024-02-14 lies inside the 2024-02-01..2024-02-29 range
					 ' that CancelamentoDeBaixaPorDataGravaOClienteDaFatura filters on.
					 f.dtPagamento.Value = New Date(2024, 2, 14)
					 f.btSalvar.PerformClick()
					 f.Close()
				 End Sub)
	End Sub

	''' <summary>
	''' The column name is spliced in between backquotes, and the three keys are bound as
	''' parameters. The tests expect Nothing when the sub-parcel row does not exist.
	''' </summary>
	Private Function Parcela(ByVal campo As String, ByVal fatura As Integer, ByVal parc As Integer, Optional ByVal subParcela As Integer = 1) As Object
		Return Banco.Valor("SELECT `" & campo & "` FROM faturas_det WHERE id_fatura = ? AND id_parcela = ? AND id_sub_parcela = ?", fatura, parc, subParcela)
	End Function

	<Fact>
	Public Sub BaixaManualComDiferencaGeraSubParcelaEGravaImpostos()
		Preparar()
		Ui.Rodar(Sub() Principal.MenuFaturasBaixasManual.PerformClick())
		Dim f As frmBaixaManual = Ui.Aberto(Of frmBaixaManual)()
		' btLocalizar opens frmPesquisaSimples, and btSelecionar hands the chosen key back to this
		' form.
		Ui.Rodar(Sub() f.btLocalizar.PerformClick())
		Dim p As frmPesquisaSimples = Ui.Aberto(Of frmPesquisaSimples)()
		Ui.Rodar(Sub()
					 ' Open parcels only; the first column is the key the search hands back.
					 Assert.Equal(6, p.ListView1.Items.Count)
					 ' Keys are the invoice padded to six digits, the parcel to two, then the
					 ' sub-parcel, so invoice 1, parcel 1, sub-parcel 1 is "000001-01-1".
					 p.txtPesquisa.Text = "000001-01"
					 Assert.Equal("000001-01-1", p.ListView1.Items(0).Text)
					 p.btSelecionar.PerformClick()
					 ' 3 + 1 + 1,2 + 0,65 percent of 1000,00 are withheld.
					 Assert.Equal("5,85", f.txtAliquotaRetencao.Text)
					 Assert.Equal("58,50", f.txtValorRetido.Text)
					 ' 1000,00 - 58,50 = 941,50 is proposed as paid.
					 Assert.Equal("941,50", f.txtValorPago.Text)
					 ' 01.006 is proposed because it is the bank with conta_padrao = 1.
					 Assert.Equal("01.006", f.cbBanco.Text)
					 f.Close()
				 End Sub)

		' Paying 900,00 instead of the proposed 941,50 leaves a shortfall, which the asserts below
		' trace.
		BaixarManual("000001-01-1", "900,00")
		Assert.Contains("Baixa efetuada com sucesso!", Ui.Mensagens)
		Assert.Equal(900D, CDec(Parcela("valor_pago", 1, 1)))
		Assert.Equal(58.5D, CDec(Parcela("valor_retido", 1, 1)))
		Assert.Equal(New Date(2024, 2, 14), Parcela("data_pagamento", 1, 1))
		Assert.Equal("01.006", Parcela("conta_contabil", 1, 1))
		Assert.Equal("MANUAL", Parcela("metodo_baixa", 1, 1))
		' 1000,00 - (900,00 + 58,50) is owed in sub-parcel 2, with the same due date.
		Assert.Equal(41.5D, CDec(Parcela("valor_parcela", 1, 1, 2)))
		Assert.Equal(Parcela("data_vencimento", 1, 1), Parcela("data_vencimento", 1, 1, 2))
		' The withheld 58,50 is split by tax: 30 COFINS, 10 CSLL, 12 IRRF and 6,50 PIS.
		Assert.Equal(58.5D, CDec(Banco.Valor("SELECT SUM(valor) FROM faturas_impostos WHERE id_fatura = 1 AND id_parcela = 1")))
		' IRRF is 1,2% of 1000,00 = 12, booked to the concession's conta_arrec_deb_irrf.
		Assert.Equal(12D, CDec(Banco.Valor("SELECT valor FROM faturas_impostos WHERE tipo = 'IRRF' AND conta_contabil = '2.1.IRRF'")))
		Assert.Empty(Ui.Erros)
	End Sub

	<Fact>
	Public Sub PlanilhaGeradaDoAvcEhBaixadaAutomaticamente()
		Preparar()
		Dim avc As String = Path.Combine(Path.GetTempPath(), "avc55.xls")
		Dim wb As New HSSFWorkbook
		Dim ws = wb.CreateSheet("AVC")
		' Row 0 carries the title, and the column headers sit on row 5.
		ws.CreateRow(0).CreateCell(0).SetCellValue("Aviso de Crédito 55")
		Dim titulos() As String = {"Código", "Usuária", "CNPJ", "Rede Básica", "Fronteira", "Proinfa", "CCC Int.", "CCC Isol.", "CDE", "Parcela 1", "Parcela 2", "Parcela 3", "Total"}
		Dim cabecalho = ws.CreateRow(5)
		For c As Integer = 0 To 12
			cabecalho.CreateCell(c).SetCellValue(titulos(c))
		Next
		For Each codigo As Integer In {101, 102}
			' After the header, LastRowNum is 5, so client 101 lands on row 6 and client 102 on
			' row 7.
			Dim r = ws.CreateRow(ws.LastRowNum + 1)
			r.CreateCell(0).SetCellValue(codigo)
			' Columns 9 to 11 are the "Parcela 1".."Parcela 3" headers, each 1000, and column 12
			' holds the 3000 total.
			For c As Integer = 9 To 11
				r.CreateCell(c).SetCellValue(1000)
			Next
			r.CreateCell(12).SetCellValue(3000)
		Next
		Using fs As New FileStream(avc, FileMode.Create)
			wb.Write(fs)
		End Using

		' Ferramentas › Gerar AVC reads avc55.xls and writes "avc55 (Baixa Automática).xls" next
		' to it in the temp folder.
		Ui.Rodar(Sub() Principal.MenuFerramentasGerarAvcBaixaAutomatica.PerformClick())
		Dim g As frmGerarAvcPisCofins = Ui.Aberto(Of frmGerarAvcPisCofins)()
		Ui.Rodar(Sub()
					 g.txtCaminhoAvc.Text = avc
					 g.btGerar.PerformClick()
				 End Sub)
		Assert.Contains("Concluído!", Ui.Mensagens)

		' The sheet proposes RET and DIF for the client that withholds and the default bank; the user
		' then types what was paid and when. Parcel 3 of client 102 names a bank that does not exist.
		Dim baixa As String = Path.Combine(Path.GetTempPath(), "avc55 (Baixa Automática).xls")
		Using fs As New FileStream(baixa, FileMode.Open)
			wb = New HSSFWorkbook(fs)
		End Using
		ws = wb.GetSheetAt(0)
		' As used here, each parcel takes six columns starting at 10, 16 and 22. The paid value is
		' at offset 0, the bank at 3 and the payment date at 4; for parcel 1, column 11 holds "s"
		' and column 12 the proposed 941,50.
		Assert.Equal("PAGO", ws.GetRow(5).GetCell(10).StringCellValue)
		Assert.Equal("s", ws.GetRow(6).GetCell(11).StringCellValue)
		Assert.Equal(941.5, ws.GetRow(6).GetCell(12).NumericCellValue)
		Assert.Equal("01.006", ws.GetRow(6).GetCell(13).StringCellValue)
		' Client 101 pays exactly the proposed 941,50 for parcel 1.
		ws.GetRow(6).CreateCell(10).SetCellValue(941.5)
		ws.GetRow(6).CreateCell(14).SetCellValue(New Date(2024, 2, 15))
		' Client 102 pays parcel 2 in full. No bank is typed at column 19.
		ws.GetRow(7).CreateCell(16).SetCellValue(1000)
		ws.GetRow(7).CreateCell(20).SetCellValue(New Date(2024, 2, 25))
		ws.GetRow(7).CreateCell(22).SetCellValue(1000)
		' Parcel 3 of client 102 names bank "999", which Preparar does not insert.
		ws.GetRow(7).CreateCell(25).SetCellValue("999")
		ws.GetRow(7).CreateCell(26).SetCellValue(New Date(2024, 3, 5))
		' FileMode.Create overwrites the generated sheet with the edited one.
		Using fs As New FileStream(baixa, FileMode.Create)
			wb.Write(fs)
		End Using

		Ui.Rodar(Sub() Principal.MenuFaturasBaixasAutomatica.PerformClick())
		Dim f As frmBaixaAutomatica = Ui.Aberto(Of frmBaixaAutomatica)()
		Dim log As String = Ui.Rodar(Function()
										 f.txtCaminhoPlanilha.Text = baixa
										 ' 55 is the avc_numero of both invoices.
										 f.cbAvc.SelectedItem = 55
										 f.btProcessar.PerformClick()
										 Return f.txtLog.Text
									 End Function)
		Assert.Equal(941.5D, CDec(Parcela("valor_pago", 1, 1)))
		Assert.Equal(58.5D, CDec(Parcela("valor_retido", 1, 1)))
		Assert.Equal("AUTOMATICA", Parcela("metodo_baixa", 1, 1))
		' A payment equal to the proposed value leaves nothing owed, so no sub-parcel 2 is
		' created. Compare the 41,50 left by the 900,00 manual settlement.
		Assert.Null(Parcela("valor_parcela", 1, 1, 2))
		' One tax row each for COFINS, CSLL, IRRF and PIS.
		Assert.Equal(4L, Banco.Valor("SELECT COUNT(*) FROM faturas_impostos WHERE id_fatura = 1 AND id_parcela = 1"))
		' Client 102 withholds nothing, so the full 1000 is taken as paid.
		Assert.Equal(1000D, CDec(Parcela("valor_pago", 2, 2)))
		Assert.Equal(New Date(2024, 2, 25), Parcela("data_pagamento", 2, 2))
		' The refused parcel keeps valor_pago at 0, and the other rows of the sheet are still
		' processed.
		Assert.Equal(0D, CDec(Parcela("valor_pago", 2, 3)))
		Assert.Contains("parcela 3: recusada, o banco '999' não está cadastrado.", log)
		Assert.Empty(Ui.Erros)
	End Sub

	<Fact>
	Public Sub FaturaEBaixaCanceladasEBaixaRefeita()
		Preparar()
		' Parcel 1 of invoice 1 is left with 900,00 paid and a sub-parcel 2 of 41,50.
		BaixarManual("000001-01-1", "900,00")

		' Faturas › Cancelamentos › Faturas: the range 2..2 cancels one invoice.
		Ui.Rodar(Sub() Principal.MenuFaturasCancelamentosFaturas.PerformClick())
		Dim cf As frmCancelamentoFaturasLote = Ui.Aberto(Of frmCancelamentoFaturasLote)()
		Ui.Rodar(Sub()
					 cf.rbPorFaixaFatura.Checked = True
					 cf.txtFaixaInicial.Text = "2"
					 cf.txtFaixaFinal.Text = "2"
					 cf.btAnalisar.PerformClick()
					 ' Only invoice 2 falls in the range 2..2, so it is the single row.
					 Assert.Equal(1, cf.lvResultado.Items.Count)
					 cf.lvResultado.Items(0).Checked = True
					 cf.txtMotivo.Text = "Emitida em duplicidade"
					 cf.btCancelar.PerformClick()
				 End Sub)
		Assert.Equal("S", Banco.Valor("SELECT flag_cancelada FROM faturas WHERE id_fatura = 2"))
		Assert.Equal("N", Banco.Valor("SELECT flag_cancelada FROM faturas WHERE id_fatura = 1"))
		' The flag_tipo 'F' record keeps the invoice total, the client and the reason given.
		Assert.Equal(3000D, CDec(Banco.Valor("SELECT valor_fatura FROM cancelamentos WHERE flag_tipo = 'F' AND id_fatura = 2 AND codigo_ons = 102 AND motivo = 'Emitida em duplicidade'")))

		' Faturas › Cancelamentos › Baixas: the client filter narrows to the one settlement.
		Ui.Rodar(Sub() Principal.MenuFaturasCancelamentosBaixas.PerformClick())
		Dim cb As frmCancelamentoBaixasLote = Ui.Aberto(Of frmCancelamentoBaixasLote)()
		Ui.Rodar(Sub()
					 cb.rbPorCliente.Checked = True
					 ' Only client 101's settlement remains to be found, since invoice 2 was
					 ' cancelled without being settled.
					 cb.LocalizarCliente(101)
					 cb.btAnalisar.PerformClick()
					 Assert.Equal(1, cb.lvResultado.Items.Count)
					 cb.lvResultado.Items(0).Checked = True
					 cb.txtMotivo.Text = "Pagamento estornado"
					 cb.btCancelar.PerformClick()
				 End Sub)
		' Cancelling the settlement restores the parcel to its full 1000, unpaid and without a
		' date. It removes sub-parcel 2 and every tax row.
		Assert.Equal(0D, CDec(Parcela("valor_pago", 1, 1)))
		Assert.Equal(1000D, CDec(Parcela("valor_parcela", 1, 1)))
		Assert.Null(Parcela("data_pagamento", 1, 1))
		Assert.Null(Parcela("valor_parcela", 1, 1, 2))
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM faturas_impostos"))
		' The flag_tipo 'P' record keeps the 900,00 that had been paid.
		Assert.Equal(900D, CDec(Banco.Valor("SELECT valor_pago FROM cancelamentos WHERE flag_tipo = 'P' AND id_fatura = 1 AND id_parcela = 1 AND id_sub_parcela = 1 AND codigo_ons = 101")))

		' The cancelled settlement is settled again, in full this time.
		BaixarManual("000001-01-1")
		' This time the proposed 941,50 is paid, so no sub-parcel is created and the four tax rows
		' are written again.
		Assert.Equal(941.5D, CDec(Parcela("valor_pago", 1, 1)))
		Assert.Null(Parcela("valor_parcela", 1, 1, 2))
		Assert.Equal(4L, Banco.Valor("SELECT COUNT(*) FROM faturas_impostos WHERE id_fatura = 1 AND id_parcela = 1"))
		Assert.Empty(Ui.Erros)
	End Sub

	<Fact>
	Public Sub CancelamentoDeBaixaPorDataGravaOClienteDaFatura()
		Preparar()
		' Invoice 2 belongs to client 102 and is paid 1000,00 on 2024-02-14.
		BaixarManual("000002-01-1")
		Dim cb As frmCancelamentoBaixasLote = Abrir(Of frmCancelamentoBaixasLote)(Function(p) p.MenuFaturasCancelamentosBaixas)
		Ui.Rodar(Sub()
					 cb.rbPorDataBaixa.Checked = True
					 cb.dtInicial.Value = New Date(2024, 2, 1)
					 cb.dtFinal.Value = New Date(2024, 2, 29)
					 cb.btAnalisar.PerformClick()
					 cb.lvResultado.Items(0).Checked = True
					 cb.txtMotivo.Text = "Pagamento estornado"
					 cb.btCancelar.PerformClick()
				 End Sub)
		' The filter is by date, yet the record carries the invoice's client, 102.
		Assert.Equal(102, CInt(Banco.Valor("SELECT codigo_ons FROM cancelamentos WHERE flag_tipo = 'P' AND id_fatura = 2")))
		Assert.Empty(Ui.Erros)
	End Sub

	<Fact>
	Public Sub RecusasDeParcelaBloqueadaFaturaCanceladaESemMotivo()
		Preparar()
		' Parcel 2 of invoice 1 is marked as exported to accounting, and invoice 2 is cancelled.
		' Both block a settlement.
		Banco.Mysql("UPDATE faturas_det SET data_exportacao_contabil = NOW() WHERE id_fatura = 1 AND id_parcela = 2; UPDATE faturas SET flag_cancelada = 'S' WHERE id_fatura = 2;", Banco.Empresa)

		BaixarManual("000001-02-1")
		' The refusal names the parcel as "02-1", its parcel and sub-parcel.
		Assert.Contains(Ui.Mensagens, Function(m) m.Contains("não pode ser baixada") And m.Contains("A parcela 02-1 já foi contabilizada."))
		BaixarManual("000002-01-1")
		Assert.Contains("A fatura 000002 está cancelada e não pode ser baixada!", Ui.Mensagens)
		' A key that is not found leaves no parcel to settle, not the one found before it.
		Dim f As frmBaixaManual = Abrir(Of frmBaixaManual)(Function(p) p.MenuFaturasBaixasManual)
		Ui.Rodar(Sub()
					 f.LocalizarParcela("000001-03-1")
					 f.LocalizarParcela("000009-01-1")
					 f.btSalvar.PerformClick()
					 f.Close()
				 End Sub)
		Assert.Contains("A parcela especificada não foi encontrada!", Ui.Mensagens)
		Assert.Contains("Por favor, localize a parcela que será baixada!", Ui.Mensagens)
		' None of the three attempts wrote any payment.
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM faturas_det WHERE valor_pago > 0"))

		' This menu item is MenuFaturasCancelamentosFaturasLote, not the
		' MenuFaturasCancelamentosFaturas used in FaturaEBaixaCanceladasEBaixaRefeita.
		Ui.Rodar(Sub() Principal.MenuFaturasCancelamentosFaturasLote.PerformClick())
		Dim cf As frmCancelamentoFaturasLote = Ui.Aberto(Of frmCancelamentoFaturasLote)()
		Ui.Rodar(Sub()
					 cf.rbPorFaixaFatura.Checked = True
					 cf.txtFaixaInicial.Text = "1"
					 cf.txtFaixaFinal.Text = "9"
					 cf.btAnalisar.PerformClick()
					 ' Invoice 2 is cancelled already; invoice 1 has an exported parcel and cannot be ticked.
					 Assert.Equal("Bloqueada!", cf.lvResultado.Items(0).SubItems(7).Text)
					 cf.lvResultado.Items(0).Checked = True
					 ' Ticking a row shown as "Bloqueada!" leaves no item checked.
					 Assert.Equal(0, cf.lvResultado.CheckedItems.Count)
				 End Sub)
		' With the export date cleared, analysing again lets invoice 1 be ticked.
		Banco.Mysql("UPDATE faturas_det SET data_exportacao_contabil = NULL", Banco.Empresa)
		Ui.Rodar(Sub()
					 cf.btAnalisar.PerformClick()
					 cf.lvResultado.Items(0).Checked = True
					 cf.btCancelar.PerformClick()
				 End Sub)
		' With txtMotivo left empty, the cancellation is refused. Nothing is written to faturas or
		' cancelamentos.
		Assert.Contains("Por favor, informe o motivo do cancelamento!", Ui.Mensagens)
		Assert.Equal("N", Banco.Valor("SELECT flag_cancelada FROM faturas WHERE id_fatura = 1"))
		Assert.Equal(0L, Banco.Valor("SELECT COUNT(*) FROM cancelamentos"))
		Assert.Empty(Ui.Erros)
	End Sub

End Class
