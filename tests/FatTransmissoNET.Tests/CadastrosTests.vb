''' <summary>
''' The registry screens of the Cadastros menu and the search window they share.
''' </summary>
Public Class CadastrosTests

	Private Function Principal() As frmPrincipal
		Return Global.FatTransmissão.NET.My.MyProject.Forms.frmPrincipal
	End Function

	<Fact>
	Public Sub LocalizarParcelasSoListaAsParcelas()
		Ui.Entrar()
		Banco.Mysql("INSERT INTO `clientes` (`codigo_ons`, `razao_social`) VALUES (1234, 'Distribuidora Teste');" &
					"INSERT INTO `faturas` (`id_fatura`, `codigo_ons`, `mes_fatura`, `ano_fatura`) VALUES (7, 1234, 3, 2024);" &
					"INSERT INTO `faturas_det` (`id_fatura`, `id_parcela`, `id_sub_parcela`, `valor_parcela`, `data_vencimento`) VALUES (7, 1, 1, 1234.5, '2024-04-10'), (7, 2, 1, 99, '2024-05-10');", Banco.Empresa)
		Ui.Rodar(Sub() Principal().MenuFaturasLocalizarParcelas.PerformClick())
		Dim p As frmPesquisaSimples = Ui.Aberto(Of frmPesquisaSimples)()
		Ui.Rodar(Sub()
					 Assert.False(p.btSelecionar.Visible)
					 Assert.Equal(2, p.ListView1.Items.Count)
					 ' The filter matches the value without the thousands mark.
					 p.txtPesquisa.Text = "1234,5"
					 Assert.Equal(1, p.ListView1.Items.Count)
					 Dim linha As ListViewItem = p.ListView1.Items(0)
					 Assert.Equal({"000007", "01", "1", "03/2024", "1234", "Distribuidora Teste", "10/04/2024", "1.234,50"},
								  linha.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Take(8).Select(Function(s) s.Text).ToArray())
				 End Sub)
		Assert.Empty(Ui.Mensagens)
	End Sub

End Class
