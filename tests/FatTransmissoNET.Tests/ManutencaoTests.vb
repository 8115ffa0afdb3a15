''' <summary>
''' Drives the program's maintenance and RM Fluxus import screens end to end. Each test calls
''' Ui.Entrar, which reloads the databases and logs in, then seeds rows with Banco.Mysql. It clicks
''' a main-menu item and the opened form's buttons inside Ui.Rodar, so they run on the UI thread. It
''' then checks the stored rows through Banco.Valor and the message-box texts that Ui collected in
''' Mensagens. Import tests build fixed-width files with Linha in temporary paths and delete them
''' only when every assertion before that has passed.
''' </summary>
Public Class ManutencaoTests

	Private ReadOnly Property Principal As frmPrincipal
		Get
			' The My.Forms default instance, unlike Ui.Principal, which searches the open forms
			' and can give Nothing; menu items are clicked on this instance.
			Return Global.FatTransmissão.NET.My.MyProject.Forms.frmPrincipal
		End Get
	End Property

	''' <summary>A fixed-width line: spaces with each text placed at its 1-based position.</summary>
	Private Function Linha(ByVal tamanho As Integer, ByVal ParamArray campos() As Object) As String
		' Starting from tamanho spaces leaves every column that no field covers blank; campos
		' alternates a 1-based position with the text to put there.
		Dim texto As New System.Text.StringBuilder(New String(" "c, tamanho))
		For i As Integer = 0 To campos.Length - 1 Step 2
			' Removing as many characters as the text holds before inserting keeps the line
			' exactly tamanho long, e.g. Linha(10, 3, "ab") gives two spaces, "ab", then six
			' spaces; a text that runs past the end makes Remove throw.
			texto.Remove(campos(i) - 1, campos(i + 1).Length).Insert(campos(i) - 1, campos(i + 1))
		Next
		Return texto.ToString()
	End Function

	<Fact>
	Public Sub BackupCriadoERestaurado()
		' A fresh GUID folder per run keeps dumps from other runs out of the list that the restore
		' screen shows.
		Dim pasta As String = Path.Combine(Path.GetTempPath(), "fatt-backup-" & Guid.NewGuid().ToString("N"))
		Ui.Entrar()
		' The dumps are recorded only above the daily backup's minimum sizes, so both databases get some bulk.
		Banco.Mysql("INSERT INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('sistema.backup.caminho', 'String', '" & pasta & "');" &
					"INSERT INTO `fatt`.`permissao_menu_det` SELECT 9, `seq`, REPEAT('x', 90), REPEAT('y', 90), -1, 1 FROM `seq_1_to_200`;" &
					"UPDATE `empresa` SET `logotipo` = REPEAT('z', 150000);", Banco.Empresa)
		Ui.Rodar(Sub() Principal.MenuFerramentasBancoDadosCriarBackup.PerformClick())
		Ui.Rodar(Sub() Ui.Aberto(Of frmMySqlBackUp)().btCriar.PerformClick())
		' Two rows because both the company database and the fatt database are dumped, each logged
		' under the user who pressed Criar.
		Assert.Equal(2L, CLng(Banco.Valor("SELECT COUNT(*) FROM `fatt`.`backup` WHERE `login_usuario` = 'admin'")))
		' The company database's entry in the success text is expected as "<company>: FATT_EMPRESA
		' ".
		Assert.Contains(Ui.Mensagens, Function(m) m.StartsWith("Back-up concluído!") And m.Contains(Banco.Empresa & ": FATT_EMPRESA "))

		Banco.Mysql("UPDATE `empresa` SET `razao_social` = 'Alterada';", Banco.Empresa)
		Ui.Rodar(Sub() Principal.MenuFerramentasBancoDadosRestaurarBackup.PerformClick())
		Ui.Rodar(Sub()
					 Dim f = Ui.Aberto(Of frmMySqlRestore)()
					 ' With no row selected, the first click must only warn and restore nothing.
					 f.btRestaurar.PerformClick()
					 Assert.Contains("Selecione o back-up a restaurar!", Ui.Mensagens)
					 Assert.Equal(2, f.lvBackups.Items.Count)
					 ' The third column names the database, so this picks the company dump rather
					 ' than the fatt one.
					 f.lvBackups.Items.Cast(Of ListViewItem)().First(Function(i) i.SubItems(2).Text = Banco.Empresa).Selected = True
					 f.btRestaurar.PerformClick()
				 End Sub)
		Assert.Contains("Back-up restaurado!", Ui.Mensagens)
		Assert.Equal("Transmissora Exemplo S.A.", Banco.Valor("SELECT `razao_social` FROM `empresa`"))
		' Deleted recursively only when everything above passed; the unique name keeps any
		' leftover apart.
		Directory.Delete(pasta, True)
	End Sub

	<Fact>
	Public Sub OtimizarTabelasRelataCadaTabela()
		Ui.Entrar()
		Ui.Rodar(Sub() Principal.MenuManutencaoLimparOtimizarTabelas.PerformClick())
		Ui.Rodar(Sub()
					 Dim f = Ui.Aberto(Of frmManutencaoLimparTabelas)()
					 f.btOtimizar.PerformClick()
					 Dim itens = f.lvResultado.Items.Cast(Of ListViewItem)()
					 ' Distinct, because a table can report several rows (such as "status"); each
					 ' table of the company schema must appear in the first column.
					 Assert.Equal(CInt(Banco.Valor("SELECT COUNT(*) FROM `information_schema`.`TABLES` WHERE `TABLE_SCHEMA` = ?", Banco.Empresa)), itens.Select(Function(i) i.Text).Distinct().Count())
					 Assert.Contains(itens, Function(i) i.Text = "faturas" And i.SubItems(1).Text = "status" And i.SubItems(2).Text = "OK")
				 End Sub)
		Assert.Contains("Otimização concluída!", Ui.Mensagens)
	End Sub

	<Fact>
	Public Sub ImportacaoRmFluxusDeFaturasEParcelas()
		Dim faturas As String = Path.GetTempFileName()
		Dim parcelas As String = Path.GetTempFileName()
		' Invoice 101 is not cancelled but "executada TAN"; 102 is cancelled.
		File.WriteAllLines(faturas, {
			Linha(188, 1, "000101", 7, "1234", 11, "0042", 15, "15012026", 23, "01", 25, "2026", 157, "000000001234,56", 172, "3", 173, "20012026", 181, "000000", 187, "N", 188, "S"),
			Linha(188, 1, "000102", 7, "1234", 11, "0043", 15, "15012026", 23, "01", 25, "2026", 157, "000000000100,00", 172, "1", 173, "20012026", 181, "000000", 187, "S", 188, "N")})
		' Parcel 2 is open; invoice 999 does not exist.
		File.WriteAllLines(parcelas, {
			Linha(128, 1, "000101", 7, "01", 9, "1", 10, "000000000001", 60, "000000000411,52", 75, "000000000411,52", 90, "000000000000,00", 105, "15022026", 113, "16022026", 121, "20012026"),
			Linha(128, 1, "000101", 7, "02", 9, "1", 10, "000000000002", 60, "000000000411,52", 75, "000000000000,00", 90, "000000000000,00", 105, "15032026", 113, "00000000", 121, "20012026"),
			Linha(128, 1, "000999", 7, "01", 9, "1", 10, "000000000003", 60, "000000000010,00", 75, "000000000000,00", 90, "000000000000,00", 105, "15022026", 113, "00000000", 121, "20012026")})
		Ui.Entrar()
		' Client 1234 matches columns 7–10 of both invoice lines.
		Banco.Mysql("INSERT INTO `clientes` (`codigo_ons`, `razao_social`) VALUES (1234, 'Cliente');", Banco.Empresa)

		Ui.Rodar(Sub() Principal.MenuImportacaoRMFluxusFaturas.PerformClick())
		Ui.Rodar(Sub()
					 Dim f = Ui.Aberto(Of frmImportacaoFaturas)()
					 f.txtArquivo.Text = faturas
					 f.btImportar.PerformClick()
				 End Sub)
		' Invoice 101 has "N" at column 187 and "S" at column 188, and it stays uncancelled;
		' invoice 102 has "S" at column 187.
		Assert.Equal("N", Banco.Valor("SELECT `flag_cancelada` FROM `faturas` WHERE `id_fatura` = 101"))
		Assert.Equal("S", Banco.Valor("SELECT `flag_cancelada` FROM `faturas` WHERE `id_fatura` = 102"))
		' Column 157 holds "000000001234,56" with a comma as the decimal mark, read as 1234.56.
		Assert.Equal(1234.56D, Banco.Valor("SELECT `valor_total` FROM `faturas` WHERE `id_fatura` = 101"))
		' Column 15 is read day-month-year: "15012026" becomes 15 January 2026.
		Assert.Equal(New Date(2026, 1, 15), Banco.Valor("SELECT `avc_data` FROM `faturas` WHERE `id_fatura` = 101"))

		Ui.Rodar(Sub() Principal.MenuImportacaoRMFluxusParcelas.PerformClick())
		Ui.Rodar(Sub()
					 Dim f = Ui.Aberto(Of frmImportacaoParcelas)()
					 f.txtArquivo.Text = parcelas
					 f.btImportar.PerformClick()
				 End Sub)
		' Two rows: the line for invoice 999 is rejected with a message and does not stop the
		' rest.
		Assert.Equal(2L, CLng(Banco.Valor("SELECT COUNT(*) FROM `faturas_det`")))
		' Column 113 holds the payment date, "16022026"; an all-zero "00000000" is stored as NULL,
		' as the next line checks.
		Assert.Equal(New Date(2026, 2, 16), Banco.Valor("SELECT `data_pagamento` FROM `faturas_det` WHERE `id_parcela` = 1"))
		Assert.Null(Banco.Valor("SELECT `data_pagamento` FROM `faturas_det` WHERE `id_parcela` = 2"))
		Assert.Contains("A faturas 000999 não está cadastrada!", Ui.Mensagens)
		Assert.Contains("Importação concluída!", Ui.Mensagens)
		' No exception reached the UI thread's ThreadException handler during either import.
		Assert.Empty(Ui.Erros)
		File.Delete(faturas)
		File.Delete(parcelas)
	End Sub

	<Fact>
	Public Sub ImportacaoRmFluxusDeFaturasComAliquotasDoArquivoParaNaLinhaInvalida()
		Dim faturas As String = Path.GetTempFileName()
		' Invoice 201 carries its own rates, PIS 1 and COFINS 5 on a base of 1000,00; 202 has no parcel count.
		File.WriteAllLines(faturas, {
			Linha(188, 1, "000201", 7, "1234", 11, "0042", 15, "15012026", 23, "01", 25, "2026", 119, "1,00", 123, "000000000063,83", 138, "5,00", 157, "000000001000,00", 172, "1", 173, "20012026", 181, "000000", 187, "N"),
			Linha(188, 1, "000202", 7, "1234", 11, "0043", 15, "15012026", 23, "01", 25, "2026", 119, "0000", 123, "000000000000,00", 138, "0000", 157, "000000000100,00", 173, "20012026", 181, "000000", 187, "N")})
		Ui.Entrar()
		Banco.Mysql("INSERT INTO `clientes` (`codigo_ons`, `razao_social`) VALUES (1234, 'Cliente');" &
					"INSERT INTO `configuracoes` (`nome`, `tipo`, `valor`) VALUES ('fatura.pisCofins', 'Boolean', 'True');", Banco.Empresa)
		Dim f As frmImportacaoFaturas = Abrir(Of frmImportacaoFaturas)(Function(p) p.MenuImportacaoRMFluxusFaturas)
		Dim importarDuranteARodada As Boolean = True
		Ui.Rodar(Sub()
					 ' A path that does not exist must give the not-found message before the real
					 ' file is tried.
					 f.txtArquivo.Text = faturas & ".nao"
					 f.btImportar.PerformClick()
					 f.txtArquivo.Text = faturas
					 ' Read while the run repaints, where a second click would be taken.
					 f.BeginInvoke(New Action(Sub() importarDuranteARodada = f.btImportar.Enabled))
					 f.btImportar.PerformClick()
					 ' The button is enabled again after the run, even though the run stopped at a
					 ' bad line.
					 Assert.True(f.btImportar.Enabled)
				 End Sub)
		Assert.False(importarDuranteARodada)
		Assert.Contains("O arquivo de faturas não foi encontrado!", Ui.Mensagens)
		' Invoice 201 takes its PIS rate from column 119 ("1,00") rather than from elsewhere.
		Assert.Equal(1D, CDec(Banco.Valor("SELECT `aliquota_pis` FROM `faturas` WHERE `id_fatura` = 201")))
		Assert.Equal(10.64D, CDec(Banco.Valor("SELECT `valor_pis` FROM `faturas` WHERE `id_fatura` = 201")))
		' The asserted values agree with 1000,00 + 63,83 (column 123) = 1063,83, and with 1% of
		' 1063,83 ≈ 10,64 for PIS.
		Assert.Equal(1063.83D, CDec(Banco.Valor("SELECT `valor_total` FROM `faturas` WHERE `id_fatura` = 201")))
		' Invoice 202 lacks the parcel count at column 172, so it is not stored, while invoice
		' 201, read before it, stays.
		Assert.Null(Banco.Valor("SELECT `id_fatura` FROM `faturas` WHERE `id_fatura` = 202"))
		Assert.Contains(Ui.Mensagens, Function(m) m.StartsWith("Ocorreu um erro ao importar a fatura 000202!"))
		' The run stops at the bad line, so no completion message is shown.
		Assert.DoesNotContain("Importação concluída!", Ui.Mensagens)
		Assert.Empty(Ui.Erros)
		File.Delete(faturas)
	End Sub

	<Fact>
	Public Sub ImportacaoRmFluxusDeParcelasRelataValorEmBrancoEChaveRepetida()
		Dim parcelas As String = Path.GetTempFileName()
		' The second line has blank values.
		File.WriteAllLines(parcelas, {
			Linha(128, 1, "000101", 7, "01", 9, "1", 10, "000000000001", 60, "000000000411,52", 75, "000000000000,00", 90, "000000000000,00", 105, "15022026", 113, "00000000", 121, "20012026"),
			Linha(128, 1, "000101", 7, "02", 9, "1", 10, "000000000002", 105, "15032026", 113, "00000000", 121, "20012026")})
		Ui.Entrar()
		' Parcels need their invoice, so invoice 101 is inserted directly instead of being
		' imported.
		Banco.Mysql("INSERT INTO `faturas` (`id_fatura`, `codigo_ons`, `mes_fatura`, `ano_fatura`) VALUES (101, 1234, 1, 2026);", Banco.Empresa)
		Dim f As frmImportacaoParcelas = Abrir(Of frmImportacaoParcelas)(Function(p) p.MenuImportacaoRMFluxusParcelas)
		Ui.Rodar(Sub()
					 f.txtArquivo.Text = parcelas
					 f.btImportar.PerformClick()
				 End Sub)
		' Only the first line is stored before the line with blank values raises the error.
		Assert.Equal(1L, CLng(Banco.Valor("SELECT COUNT(*) FROM `faturas_det`")))
		Assert.Contains(Ui.Mensagens, Function(m) m.StartsWith("Ocorreu um erro ao importar as parcelas!"))
		Assert.DoesNotContain("Importação concluída!", Ui.Mensagens)
		' The same file again: parcel 1 is there already.
		Ui.Rodar(Sub() f.btImportar.PerformClick())
		' The second run reaches parcel 1 again, and the database's duplicate-key text is shown to
		' the user.
		Assert.Contains(Ui.Mensagens, Function(m) m.StartsWith("Duplicate entry"))
		Assert.Empty(Ui.Erros)
		File.Delete(parcelas)
	End Sub

End Class
