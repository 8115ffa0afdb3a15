Imports System.Globalization
Imports System.IO

''' <summary>
''' Writes the text file that the NF-e emitter imports, for the invoices (not cancelled) of one
''' competência and concessão. One record per line (CR+LF), fields separated by "|", in this order.
''' Values use "." and two decimals, dates are yyyy-MM-dd, CNPJ and CEP are digits only, and "|"
''' or line breaks inside a text become spaces.
'''   NOTAFISCAL|quantidade de notas no arquivo
''' then, for each invoice:
'''   A|sistema.nfe.versao|sistema.nfe.versaoEmissor|sistema.nfe.identificacaoAmbiente
'''   B|número da NF-e|sistema.nfe.serieDocumentoFiscal|data de emissão|id_fatura|tipo_fatura|competência (MM/yyyy)
'''   C|CNPJ|razão social|IE|endereço|número|complemento|bairro|código do município|cidade|UF|código da UF|CEP|fone|sistema.nfe.regimeTributario
'''     (emitente: the empresa row; the codes from GetCodMunicipio and GetCodUf)
'''   E|código ONS|CNPJ|razão social|IE|endereço|número|complemento|bairro|cod_cidade|cidade|UF|cod_uf|CEP
'''     (destinatário: the client)
'''   H|descrição do serviço|valor total
'''   W|valor total|alíquota PIS|valor PIS|alíquota COFINS|valor COFINS
'''   Y|parcela|sub-parcela|vencimento|valor             (one per parcel, with sistema.nfe.exportarParcelas)
'''   Z|informações complementares
''' The NF-e number is faturas.id_nfe with sistema.nfe.numeracaoAutomatica (an invoice without one
''' gets GetFirstAvailableIdNFe, saved before its records are written), else the invoice id.
''' The description is sistema.nfe.descricaoServicoFaturaAvc1 for AVC invoices; for CCT invoices,
''' with sistema.nfe.descricaoProdutoCctConfig off, the client's text in mensagens_cct ([periodo]
''' as MM/yyyy, cut to SEFAZ's 120 characters); otherwise the fatura.[tipo].historicoFaturamento
''' setting. Z holds sistema.nfe.mensagemIcmsDentroEstado (client in the empresa's state) or
''' mensagemIcmsForaEstado, markers expanded from the invoice, then the parcels
''' (exibirParcelasDanfe) and the default bank (exibirDadosBancariosDanfe).
''' </summary>
Public Class frmNFeExportarArquivoTexto

	Private Sub frmNFeExportarArquivoTexto_Load(sender As Object, e As EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
		FillComboConcessoes(Me.cbContratoConcessao, False)
		' The previous month, as in the numbering manager.
		dtpCompetencia.Value = DateSerial(Now.Year, Now.Month - 1, 1)
	End Sub

	Private Sub frmNFeExportarArquivoTexto_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
		If Me.Owner IsNot Nothing Then
			Me.Owner.BringToFront()
		End If
		Me.Dispose()
	End Sub

	Private Sub frmNFeExportarArquivoTexto_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
		If e.Control And e.KeyCode = Keys.S Then
			e.SuppressKeyPress = True : Me.btExportar.PerformClick()
		ElseIf e.KeyCode = Keys.Escape Then
			e.SuppressKeyPress = True : Me.btFechar.PerformClick()
		End If
	End Sub

	Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	Private Sub btProcurarArquivo_Click(sender As Object, e As EventArgs) Handles btProcurarArquivo.Click
		Using dlg As New SaveFileDialog With {.Filter = "Arquivo texto (*.txt)|*.txt", .FileName = "NFe_" & Format(dtpCompetencia.Value, "yyyy-MM") & ".txt"}
			If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then txtArquivo.Text = dlg.FileName
		End Using
	End Sub

	''' <summary>
	''' One record: the fields joined by "|", with "|" and line breaks inside them made spaces.
	''' </summary>
	Private Function Linha(ByVal ParamArray campos() As Object) As String
		Return String.Join("|", campos.Select(Function(c) Trim(System.Text.RegularExpressions.Regex.Replace(c & "", "[|\r\n]", " "))))
	End Function

	Private Function Valor(ByVal v As Object) As String
		Return CDec(v).ToString("0.00", CultureInfo.InvariantCulture)
	End Function

	Private Function Data(ByVal v As Object) As String
		Return If(IsDBNull(v), "", Format(v, "yyyy-MM-dd"))
	End Function

	Private Sub btExportar_Click(sender As Object, e As EventArgs) Handles btExportar.Click
		If cbContratoConcessao.SelectedIndex < 0 Then
			MsgBox("Por favor, selecione a concessão!", MsgBoxStyle.Exclamation)
			Exit Sub
		ElseIf Trim(txtArquivo.Text) = "" Then
			MsgBox("Por favor, informe o arquivo a ser gerado!", MsgBoxStyle.Exclamation)
			txtArquivo.Select()
			Exit Sub
		End If

		Dim emp As New ADODB.Recordset
		If Consultar("SELECT * FROM `empresa`", emp) <> "" Then
			MsgBox("Não foi possível ler os dados da empresa!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		' Both return Consultar's "-1" or error text when the city or state is not in cod_uf_municipio.
		Dim codMunicipio As String = GetCodMunicipio(emp("cidade").Value, emp("uf").Value)
		Dim codUf As String = GetCodUf(emp("uf").Value)
		If codMunicipio.Length <> 7 Or codUf.Length <> 2 Then
			MsgBox("Não foram localizados os códigos do município e da UF da empresa (" & emp("cidade").Value & "/" & emp("uf").Value & ")!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		Dim rs As New ADODB.Recordset
		Dim sSQL As String = "SELECT `f`.*, `c`.`razao_social`, `c`.`cnpj`, `c`.`inscricao_estadual`, `c`.`endereco`, `c`.`numero`, `c`.`complemento`, "
		sSQL &= "`c`.`bairro`, `c`.`cidade`, `c`.`uf`, `c`.`cod_cidade`, `c`.`cod_uf`, `c`.`cep` "
		sSQL &= "FROM `faturas` `f`, " & strTabelaClientes & " `c`, `concessoes` `co` "
		sSQL &= "WHERE `c`.`codigo_ons` = `f`.`codigo_ons` AND `co`.`id` = `f`.`id_concessao` "
		sSQL &= "AND `f`.`mes_fatura` = ? AND `f`.`ano_fatura` = ? AND `co`.`contrato` = ? AND `f`.`flag_cancelada` <> 'S' "
		sSQL &= "ORDER BY `f`.`id_fatura` "
		Dim sErro As String = Consultar(sSQL, rs, dtpCompetencia.Value.Month, dtpCompetencia.Value.Year, cbContratoConcessao.Text)
		If sErro = "-1" Then
			MsgBox("Nenhuma fatura foi localizada para a competência e a concessão informadas!", MsgBoxStyle.Exclamation)
			Exit Sub
		ElseIf sErro <> "" Then
			MsgBox("Ocorreu um erro ao consultar as faturas!" & vbCrLf & vbCrLf & sErro, MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		Dim numeracaoAutomatica As Boolean = GetConfig("sistema.nfe.numeracaoAutomatica", False, False)
		Dim exportarParcelas As Boolean = GetConfig("sistema.nfe.exportarParcelas", True, False)
		Dim exibirParcelas As Boolean = GetConfig("sistema.nfe.exibirParcelasDanfe", True, False)
		Dim cctConfig As Boolean = GetConfig("sistema.nfe.descricaoProdutoCctConfig", True, False)
		Dim banco As String = ""
		Dim rsAux As New ADODB.Recordset
		If GetConfig("sistema.nfe.exibirDadosBancariosDanfe", True, False) AndAlso Consultar("SELECT `id`, `nome` FROM `bancos` WHERE `conta_padrao`", rsAux) = "" Then
			banco = "Dados bancários: " & rsAux("nome").Value & " - conta " & rsAux("id").Value
		End If

		Dim linhas As New List(Of String)
		linhas.Add(Linha("NOTAFISCAL", rs.RecordCount))
		Do While Not rs.EOF
			Dim numero As Object = IIf(numeracaoAutomatica, rs("id_nfe").Value, rs("id_fatura").Value)
			If IsDBNull(numero) Then
				numero = GetFirstAvailableIdNFe()
				' 0 when the numbering could not be read; the error has been shown.
				If numero = 0 Then Exit Sub
				sErro = Executar("UPDATE `faturas` SET `id_nfe` = ? WHERE `id_fatura` = ?", numero, rs("id_fatura").Value)
				If sErro <> "" Then
					MsgBox("Ocorreu um erro ao gravar o número de NF-e da fatura " & rs("id_fatura").Value & "!" & vbCrLf & vbCrLf & sErro, MsgBoxStyle.Exclamation)
					Exit Sub
				End If
			End If
			Dim tipo As String = rs("tipo_fatura").Value
			Dim competencia As String = Format(rs("mes_fatura").Value, "00") & "/" & rs("ano_fatura").Value

			Dim descricao As String
			If tipo = "avc" Then
				descricao = GetConfig("sistema.nfe.descricaoServicoFaturaAvc1", "", False)
			ElseIf tipo = "cct" And Not cctConfig AndAlso Consultar("SELECT `mensagem` FROM `mensagens_cct` WHERE `codigo_ons` = ?", rsAux, rs("codigo_ons").Value) = "" Then
				descricao = Microsoft.VisualBasic.Left(RemoveSpecialChar(Replace(rsAux("mensagem").Value, "[periodo]", competencia), True, True), 120)
			Else
				descricao = LocalizaCampoDescricao(GetConfig("fatura." & tipo & ".historicoFaturamento", "", False), rs)
			End If

			linhas.Add(Linha("A", GetConfig("sistema.nfe.versao", "0.00", False), GetConfig("sistema.nfe.versaoEmissor", "0.0.0", False), GetConfig("sistema.nfe.identificacaoAmbiente", 1, False)))
			linhas.Add(Linha("B", numero, GetConfig("sistema.nfe.serieDocumentoFiscal", 1, False), Data(rs("data_emissao").Value), rs("id_fatura").Value, tipo, competencia))
			linhas.Add(Linha("C", GetNumericFromString(emp("cnpj").Value), emp("razao_social").Value, emp("inscricao_estadual").Value, emp("endereco").Value, emp("numero").Value, emp("complemento").Value,
							 emp("bairro").Value, codMunicipio, emp("cidade").Value, emp("uf").Value, codUf, GetNumericFromString(emp("cep").Value), emp("fone").Value, GetConfig("sistema.nfe.regimeTributario", 3, False)))
			linhas.Add(Linha("E", rs("codigo_ons").Value, GetNumericFromString(rs("cnpj").Value), rs("razao_social").Value, rs("inscricao_estadual").Value, rs("endereco").Value, rs("numero").Value, rs("complemento").Value,
							 rs("bairro").Value, rs("cod_cidade").Value, rs("cidade").Value, rs("uf").Value, rs("cod_uf").Value, GetNumericFromString(rs("cep").Value)))
			linhas.Add(Linha("H", descricao, Valor(rs("valor_total").Value)))
			linhas.Add(Linha("W", Valor(rs("valor_total").Value), Valor(rs("aliquota_pis").Value), Valor(rs("valor_pis").Value), Valor(rs("aliquota_cofins").Value), Valor(rs("valor_cofins").Value)))

			Dim textoParcelas As New List(Of String)
			If Consultar("SELECT `id_parcela`, `id_sub_parcela`, `data_vencimento`, `valor_parcela` FROM `faturas_det` WHERE `id_fatura` = ? AND `id_sub_parcela` = 1 ORDER BY `id_parcela`", rsAux, rs("id_fatura").Value) = "" Then
				Do While Not rsAux.EOF
					If exportarParcelas Then linhas.Add(Linha("Y", rsAux("id_parcela").Value, rsAux("id_sub_parcela").Value, Data(rsAux("data_vencimento").Value), Valor(rsAux("valor_parcela").Value)))
					textoParcelas.Add(rsAux("id_parcela").Value & " - venc. " & Format(rsAux("data_vencimento").Value, "dd/MM/yyyy") & " - R$ " & Format(rsAux("valor_parcela").Value, "#,##0.00"))
					rsAux.MoveNext()
				Loop
			End If

			' ICMS text by the client's state, then the parcels and the bank when the settings ask for them.
			Dim complemento As String = LocalizaCampoDescricao(GetConfig(IIf(rs("uf").Value = emp("uf").Value, "sistema.nfe.mensagemIcmsDentroEstado", "sistema.nfe.mensagemIcmsForaEstado"), "", False), rs)
			If exibirParcelas And textoParcelas.Count > 0 Then complemento &= " Parcelas: " & String.Join("; ", textoParcelas) & "."
			If banco <> "" Then complemento &= " " & banco
			linhas.Add(Linha("Z", complemento))

			rs.MoveNext()
		Loop

		Try
			File.WriteAllText(txtArquivo.Text, String.Join(vbCrLf, linhas) & vbCrLf)
		Catch ex As Exception
			MsgBox("Ocorreu um erro ao gravar o arquivo " & txtArquivo.Text & "!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
			Exit Sub
		End Try

		MsgBox(rs.RecordCount & " fatura(s) exportada(s) para o arquivo " & txtArquivo.Text & ".", MsgBoxStyle.Information)
	End Sub

End Class
