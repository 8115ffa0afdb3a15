Imports ADODB

''' <summary>
''' Writes the receipts (paid parcels) of a period not yet sent to the RM Fluxus financial system
''' as a text file, in the fixed-width layout that frmImportacaoParcelas reads from that system, on
''' the cash account integracao.financeiro.rm.codigoContaCaixa, then marks them sent
''' (data_exportacao_financeiro). The list is that of frmIntegracaoContabilidadeEstorno.
''' </summary>
Public Class frmIntegracaoFinanceiroRmLancto
	Inherits frmIntegracaoContabilidadeEstorno

	Public Sub New()
		MyBase.New()
		colunaExportacao = "data_exportacao_financeiro"
		listarExportados = False
		rbRecebimento.Checked = True
		gbTipo.Visible = False
		gbArquivo.Visible = True
		btEstornar.Text = "Exportar"
		Me.Text = "Integração RM Fluxus (Lançamento)"
	End Sub

	Private Sub txtArquivo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArquivo.Click
		If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
			txtArquivo.Text = SaveFileDialog1.FileName
		End If
	End Sub

	''' <summary>
	''' One line a parcel, 1-based columns: invoice 1-6, parcel 7-8, sub-parcel 9, nosso número
	''' 10-21, cash account 22-59, parcel value 60-74, paid 75-89 and withheld 90-104 (as
	''' 000000000000,00), due date 105-112, payment date 113-120 and creation date 121-128 (ddMMyyyy,
	''' 00000000 when empty).
	''' </summary>
	Protected Overrides Sub Processar()

		Dim contaCaixa As String = GetConfig("integracao.financeiro.rm.codigoContaCaixa")
		Dim rs As New Recordset
		Dim linhas As New System.Text.StringBuilder
		Dim valor As Func(Of Object, String) = Function(v) Format(v, "000000000000.00")
		Dim data As Func(Of Object, String) = Function(d) IIf(IsDBNull(d), "00000000", Format(d, "ddMMyyyy"))

		If contaCaixa = "" Then
			MsgBox("O parâmetro ""integracao.financeiro.rm.codigoContaCaixa"" não foi configurado!" & vbNewLine & vbNewLine & "Impossível exportar!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
			Exit Sub
		End If
		If txtArquivo.Text = "" Then
			MsgBox("Selecione o caminho do arquivo a gerar!", MsgBoxStyle.Exclamation)
			txtArquivo.Select()
			Exit Sub
		End If

		For Each item As ListViewItem In lvLanctos.CheckedItems
			Consultar("SELECT * FROM `faturas_det` WHERE `id_fatura` = ? AND `id_parcela` = ? AND `id_sub_parcela` = ?", rs, _
				CInt(item.SubItems(2).Text), CInt(item.SubItems(3).Text), CInt(item.SubItems(4).Text))
			linhas.Append(Format(rs("id_fatura").Value, "000000") & Format(rs("id_parcela").Value, "00") & Strings.Right(rs("id_sub_parcela").Value, 1) & _
				Campo(rs("nosso_numero").Value.ToString, 12) & Campo(contaCaixa, 38) & _
				valor(rs("valor_parcela").Value) & valor(rs("valor_pago").Value) & valor(rs("valor_retido").Value) & _
				data(rs("data_vencimento").Value) & data(rs("data_pagamento").Value) & data(rs("data_criacao").Value) & vbCrLf)
			rs.Close()
		Next

		Try
			IO.File.WriteAllText(txtArquivo.Text, linhas.ToString, System.Text.Encoding.Default)
		Catch ex As Exception
			MsgBox("Ocorreu um erro ao gravar o arquivo!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
			Exit Sub
		End Try

		For Each item As ListViewItem In lvLanctos.CheckedItems
			Marcar(item, True)
		Next

		MsgBox("Exportação concluída com sucesso!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)

	End Sub

End Class
