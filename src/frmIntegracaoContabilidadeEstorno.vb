Imports ADODB

''' <summary>
''' Lists the invoices (faturamento) or receipts (recebimento) of a period that were exported to
''' accounting and reverses the chosen ones: the entries that the analytic export posted in the
''' accounting database are removed (not with contabilizacao.rm, whose file went to another system,
''' nor for a synthetic export, which posted no entry per invoice) and data_exportacao_contabil is
''' cleared, so they can be exported again. The RM Fluxus screens reuse it on receipts with their
''' own mark.
''' </summary>
Public Class frmIntegracaoContabilidadeEstorno

	' The column that marks an exported row, and whether the list shows the marked rows (reversal)
	' or the unmarked ones (export).
	Protected colunaExportacao As String = "data_exportacao_contabil"
	Protected listarExportados As Boolean = True

	Private Sub frmIntegracaoContabilidadeEstorno_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' This assumes the form was shown with an owner.
		Me.Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmIntegracaoContabilidadeEstorno_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Select Case e.KeyCode
			Case Keys.F5
				e.SuppressKeyPress = True
				btAnalisar.PerformClick()
			Case Keys.Escape
				e.SuppressKeyPress = True
				btFechar.PerformClick()
		End Select
	End Sub

	Private Sub frmIntegracaoContabilidadeEstorno_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
		SetWindowTheme(lvLanctos.Handle, "explorer", Nothing)

		' The previous month for invoices, the current month for receipts.
		dtpCompetencia.Value = DateSerial(Now.Year, Now.Month - 1, 1)
		dtInicial.Value = DateSerial(Now.Year, Now.Month, 1)
		dtFinal.Value = DateSerial(Now.Year, Now.Month + 1, 0)
	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	Private Sub btAnalisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnalisar.Click
		Analisar()
		If lvLanctos.Items.Count = 0 Then
			MsgBox("Não existem lançamentos no período informado!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
		End If
	End Sub

	Private Sub btEstornar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEstornar.Click
		If lvLanctos.CheckedItems.Count = 0 Then
			MsgBox("Você precisa selecionar pelo menos um lançamento!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		Processar()
		Analisar()
	End Sub

	''' <summary>
	''' Lists the period's rows: for invoices those that IsFaturaContabilizada reports exported, for
	''' receipts the paid parcels whose mark is set (or, for an export, not set).
	''' </summary>
	Private Sub Analisar()

		Dim rs As New Recordset
		Dim strRet As String

		lvLanctos.Items.Clear()

		If rbFaturamento.Checked Then
			strRet = Consultar("SELECT `c`.`codigo_ons`, `c`.`sigla`, `f`.`id_fatura`, NULL AS `id_parcela`, NULL AS `id_sub_parcela`, `f`.`valor_total` AS `valor`, `f`.`data_exportacao_contabil` AS `data`, `f`.`tipo_fatura` " & _
				"FROM `faturas` `f`, " & strTabelaClientes & " `c` " & _
				"WHERE `f`.`codigo_ons` = `c`.`codigo_ons` AND `f`.`mes_fatura` = ? AND `f`.`ano_fatura` = ? " & _
				"ORDER BY `f`.`id_fatura`", rs, dtpCompetencia.Value.Month, dtpCompetencia.Value.Year)
		Else
			strRet = Consultar("SELECT `c`.`codigo_ons`, `c`.`sigla`, `p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela`, `p`.`valor_pago` AS `valor`, `p`.`data_pagamento` AS `data`, `f`.`tipo_fatura` " & _
				"FROM " & strTabelaClientes & " `c`, `faturas` `f`, `faturas_det` `p` " & _
				"WHERE `c`.`codigo_ons` = `f`.`codigo_ons` AND `f`.`id_fatura` = `p`.`id_fatura` AND `f`.`flag_cancelada` = 'N' " & _
				"AND `p`.`valor_pago` > 0 AND `p`.`data_pagamento` BETWEEN ? AND ? " & _
				"AND `p`.`" & colunaExportacao & "` IS " & IIf(listarExportados, "NOT NULL ", "NULL ") & _
				"ORDER BY `p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela`", rs, dtInicial.Value.Date, dtFinal.Value.Date)
		End If

		Select Case strRet
			Case ""
				Do While Not rs.EOF
					If rbRecebimento.Checked OrElse IsFaturaContabilizada(rs("id_fatura").Value) Then
						With lvLanctos.Items.Add(rs("codigo_ons").Value.ToString)
							.SubItems.Add(rs("sigla").Value.ToString)
							.SubItems.Add(Format(rs("id_fatura").Value, "000000"))
							' Invoices leave the parcel columns blank.
							.SubItems.Add(rs("id_parcela").Value.ToString)
							.SubItems.Add(rs("id_sub_parcela").Value.ToString)
							.SubItems.Add(Format(rs("valor").Value, "Standard"))
							.SubItems.Add(Format(rs("data").Value, "dd/MM/yyyy"))
							.SubItems.Add(UCase(rs("tipo_fatura").Value))
							' An export starts with every row chosen, a reversal with none.
							.Checked = Not listarExportados
						End With
					End If
					rs.MoveNext()
				Loop
			Case "-1"
				' // Nada a fazer, sem registros.
			Case Else
				MsgBox("Ocorreu um erro ao consultar os lançamentos!" & vbNewLine & vbNewLine & strRet, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
		End Select

		EfeitoZebradoListView(lvLanctos)
		btEstornar.Enabled = lvLanctos.Items.Count > 0

	End Sub

	''' <summary>Reverses the checked rows after confirmation; the first error stops.</summary>
	Protected Overridable Sub Processar()

		Dim strRet As String
		Dim apagarLancamentos As Boolean = colunaExportacao = "data_exportacao_contabil" AndAlso Not GetConfig("contabilizacao.rm", False, False)

		If MsgBox("Tem certeza de que deseja estornar os lançamentos selecionados?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub

		For Each item As ListViewItem In lvLanctos.CheckedItems
			strRet = ""
			If apagarLancamentos Then
				strRet = EstornarLancamentos(CInt(item.SubItems(2).Text), IIf(item.SubItems(3).Text = "", Nothing, Val(item.SubItems(3).Text)), IIf(item.SubItems(4).Text = "", Nothing, Val(item.SubItems(4).Text)))
			End If
			If strRet = "" Then strRet = Marcar(item, False)
			If strRet <> "" Then
				MsgBox("Ocorreu um erro ao estornar a fatura " & item.SubItems(2).Text & "!" & vbNewLine & vbNewLine & strRet, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
				Exit Sub
			End If
		Next

		MsgBox("Estorno concluído com sucesso!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)

	End Sub

	''' <summary>Sets (now) or clears the export mark of the row's invoice or parcel.</summary>
	Protected Function Marcar(ByVal item As ListViewItem, ByVal exportado As Boolean) As String
		Dim data As Object = IIf(exportado, Now, Nothing)

		If item.SubItems(3).Text = "" Then
			Return Executar("UPDATE `faturas` SET `" & colunaExportacao & "` = ? WHERE `id_fatura` = ?", data, CInt(item.SubItems(2).Text))
		End If
		Return Executar("UPDATE `faturas_det` SET `" & colunaExportacao & "` = ? WHERE `id_fatura` = ? AND `id_parcela` = ? AND `id_sub_parcela` = ?", _
			data, CInt(item.SubItems(2).Text), CInt(item.SubItems(3).Text), CInt(item.SubItems(4).Text))
	End Function

	Private Sub rbFaturamento_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFaturamento.CheckedChanged
		dtpCompetencia.Visible = rbFaturamento.Checked
		dtInicial.Visible = Not rbFaturamento.Checked
		lblAteh.Visible = Not rbFaturamento.Checked
		dtFinal.Visible = Not rbFaturamento.Checked
		lvLanctos.Items.Clear()
		btEstornar.Enabled = False
	End Sub

	Private Sub llMarcarTodos_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llMarcarTodos.LinkClicked
		For Each item As ListViewItem In lvLanctos.Items
			item.Checked = True
		Next
	End Sub

	Private Sub llMarcarNenhum_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llMarcarNenhum.LinkClicked
		For Each item As ListViewItem In lvLanctos.Items
			item.Checked = False
		Next
	End Sub

End Class
