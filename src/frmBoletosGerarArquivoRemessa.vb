Imports System.IO

''' <summary>
''' Builds bank remittance files for boletos: btAnalisar_Click lists the open parcels, the user
''' ticks some, and btGerar_Click numbers them, stores their boletos and writes one fixed-width file
''' in the layout of the bank set in boleto.numeroBanco.
''' </summary>
Public Class frmBoletosGerarArquivoRemessa

	''' <summary>
	''' The form must be shown with an owner, because Owner is used here without a check.
	''' </summary>
	Private Sub frmBoletosGerarArquivoRemessa_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmBoletosGerarArquivoRemessa_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If Not e.Control And e.KeyCode = Keys.Escape Then
			e.SuppressKeyPress = True
			btFechar.PerformClick()
		End If
	End Sub

	Private Sub frmBoletosGerarArquivoRemessa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
	End Sub

	Private Sub rbPorCompetencia_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbPorCompetencia.CheckedChanged
		' Only the input of the chosen mode is enabled, either the competência date or the invoice
		' number.
		dtpCompetencia.Enabled = rbPorCompetencia.Checked
		txtFatura.Enabled = Not rbPorCompetencia.Checked
	End Sub

	Private Sub txtFatura_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFatura.KeyPress
		SomenteInteger(e.KeyChar, txtFatura, False)
	End Sub

	''' <summary>
	''' Lists the open parcels (nothing paid) of the non-cancelled invoices of the competência or of
	''' the invoice. Parcels without a boleto come ticked; those already sent come unticked.
	''' </summary>
	Private Sub btAnalisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnalisar.Click
		Dim strSQL As String
		Dim strRetorno As String
		Dim rstParcelas As New ADODB.Recordset
		Dim valores() As Object

		' The competência mode needs no check, since the date picker always holds a value.
		If rbPorFatura.Checked And txtFatura.Text = "" Then
			MsgBox("Por favor, informe o número da fatura!", MsgBoxStyle.Exclamation)
			txtFatura.Select()
			Exit Sub
		End If

		lvResultado.Items.Clear()
		' Generation stays disabled until a listing succeeds, so a failed or empty search leaves
		' nothing to generate from.
		btGerar.Enabled = False

		strSQL = "SELECT `p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela`, `c`.`sigla`, `p`.`valor_parcela`, `p`.`data_vencimento`, `p`.`nosso_numero` "
		strSQL &= "FROM `faturas` `f`, " & strTabelaClientes & " `c`, `faturas_det` `p` "
		strSQL &= "WHERE `f`.`codigo_ons` = `c`.`codigo_ons` "
		strSQL &= "AND `f`.`id_fatura` = `p`.`id_fatura` "
		strSQL &= "AND `f`.`flag_cancelada` = 'N' "
		strSQL &= "AND `p`.`valor_pago` = 0 "
		If rbPorCompetencia.Checked Then
			strSQL &= "AND `f`.`mes_fatura` = ? AND `f`.`ano_fatura` = ? "
			' Only the month and year of the picker are used, so any day in the month selects the
			' same invoices.
			valores = New Object() {dtpCompetencia.Value.Month, dtpCompetencia.Value.Year}
		Else
			strSQL &= "AND `f`.`id_fatura` = ? "
			' Val reads the leading digits, and CLng makes the parameter a whole number.
			valores = New Object() {CLng(Val(txtFatura.Text))}
		End If
		strSQL &= "ORDER BY `p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela` "

		' Consultar fills the question marks in order from the array: month then year, or the
		' invoice alone.
		strRetorno = Consultar(strSQL, rstParcelas, valores)

		Select Case strRetorno
			Case ""
				Do While Not rstParcelas.EOF
					' The invoice is shown with six digits, e.g. 12 as 000012; btGerar_Click reads
					' it back with CInt.
					Dim item As ListViewItem = lvResultado.Items.Add(Format(rstParcelas.Fields("id_fatura").Value, "000000"))
					item.SubItems.Add(rstParcelas.Fields("id_parcela").Value.ToString)
					item.SubItems.Add(rstParcelas.Fields("id_sub_parcela").Value.ToString)
					item.SubItems.Add(rstParcelas.Fields("sigla").Value.ToString)
					item.SubItems.Add(Format(rstParcelas.Fields("valor_parcela").Value, "Standard"))
					item.SubItems.Add(Format(rstParcelas.Fields("data_vencimento").Value, "dd/MM/yyyy"))
					' Appending an empty string turns a Null nosso número into "", which
					' btGerar_Click takes as a parcel still to be numbered.
					item.SubItems.Add(rstParcelas.Fields("nosso_numero").Value & "")
					item.SubItems.Add(GetEstadoBoleto(rstParcelas.Fields("id_fatura").Value, rstParcelas.Fields("id_parcela").Value, rstParcelas.Fields("id_sub_parcela").Value))
					' SubItems(7) is the state added just above, because the item text counts as
					' index 0 and seven subitems follow it.
					item.Checked = (item.SubItems(7).Text = "Não existe")
					rstParcelas.MoveNext()
				Loop
				btGerar.Enabled = True
			Case "-1"
				MsgBox("Não existem parcelas em aberto de acordo com seu critério de pesquisa!", MsgBoxStyle.Exclamation)
			Case Else
				MsgBox("Ocorreu um erro ao analisar as parcelas solicitadas!" & vbNewLine & vbNewLine & strRetorno, MsgBoxStyle.Exclamation)
		End Select
	End Sub

	''' <summary>
	''' Gives each ticked parcel its nosso número (kept if it already has one), writes its boleto,
	''' and writes one remittance file for all of them with the module of boleto.numeroBanco.
	''' </summary>
	Private Sub btGerar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGerar.Click
		Dim banco As String = GetConfig("boleto.numeroBanco")
		Dim caminho As String = GetConfig("boleto.caminhoArquivoRemessa")
		Dim strSQL As String
		Dim strRetorno As String
		Dim chaves As String = ""
		Dim valores As New List(Of Object)
		Dim rstBoletos As New ADODB.Recordset
		Dim arquivo As String
		Dim nomeArquivo As String

		' All checks come before the loop, so a refusal here writes nothing to the database.
		If lvResultado.CheckedItems.Count = 0 Then
			MsgBox("Você precisa selecionar pelo menos uma parcela!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		' 237 is served by modBoletoBradesco and 033 by modBoletoSantander; 004, the only other
		' accepted value, goes to modBoletoBancoDoNordeste through the Case Else branches below.
		If banco <> "237" And banco <> "033" And banco <> "004" Then
			MsgBox("O banco `" & banco & "` do parâmetro boleto.numeroBanco não é atendido!" & vbNewLine & vbNewLine & "Bancos atendidos: 004, 033 e 237.", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		If caminho = "" Then
			MsgBox("Por favor, informe no parâmetro boleto.caminhoArquivoRemessa a pasta do arquivo de remessa!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		For Each item As ListViewItem In lvResultado.CheckedItems
			' The row is read back from the list text, so "000012" gives 12, and the value and the
			' date are parsed from their displayed formats in the current culture.
			Dim idFatura As Integer = CInt(item.Text)
			Dim idParcela As Integer = CInt(item.SubItems(1).Text)
			Dim idSubParcela As Integer = CInt(item.SubItems(2).Text)
			Dim valor As Double = CDbl(item.SubItems(4).Text)
			Dim vencimento As Date = CDate(item.SubItems(5).Text)
			Dim nossoNumero As String = item.SubItems(6).Text
			Dim fator, codigoBarras, linhaDigitavel As String

			' A parcel already sent keeps its number, so the bank sees the same boleto again.
			If nossoNumero = "" Then
				' The counter is stored right after use, so each new parcel in this loop reads the
				' last number used: a stored 41 gives this parcel 42 and the next one 43.
				Dim sequencial As Long = CLng(GetConfig("boleto.nossoNumero", "0", True)) + 1
				Select Case banco
					' modBoletoBradesco also takes the boleto.carteira setting; the other two
					' modules take the sequence alone.
					Case "237" : nossoNumero = modBoletoBradesco.GetNossoNumero(CInt(GetConfig("boleto.carteira")), sequencial)
					Case "033" : nossoNumero = modBoletoSantander.GetNossoNumero(sequencial)
					Case Else : nossoNumero = modBoletoBancoDoNordeste.GetNossoNumero(sequencial)
				End Select
				SetConfig("boleto.nossoNumero", "String", sequencial)

				strRetorno = Executar("UPDATE `faturas_det` SET `nosso_numero` = ? WHERE `id_fatura` = ? AND `id_parcela` = ? AND `id_sub_parcela` = ?", nossoNumero, idFatura, idParcela, idSubParcela)
				If strRetorno <> "" Then
					MsgBox("Ocorreu um erro ao gravar o nosso número da parcela!" & vbNewLine & vbNewLine & strRetorno, MsgBoxStyle.Critical)
					' Parcels handled earlier in the loop keep their nosso número and boleto row,
					' and no remittance file is written.
					Exit Sub
				End If
			End If

			' The modules take the due-date factor as four digits.
			Select Case banco
				Case "237"
					fator = Format(modBoletoBradesco.GetFatorVencimento(vencimento), "0000")
					codigoBarras = modBoletoBradesco.GetCodigoBarras(fator, valor, nossoNumero)
					' The fifth character of the barcode is the general check digit in the
					' standard bank barcode layout, and it is passed separately to build the
					' typeable line.
					linhaDigitavel = modBoletoBradesco.GetLinhaDigitavel(nossoNumero, codigoBarras, Mid(codigoBarras, 5, 1), fator, valor)
				Case "033"
					fator = Format(modBoletoSantander.GetFatorVencimento(vencimento), "0000")
					codigoBarras = modBoletoSantander.GetCodigoBarras(fator, valor, nossoNumero)
					linhaDigitavel = modBoletoSantander.GetLinhaDigitavel(nossoNumero, codigoBarras, Mid(codigoBarras, 5, 1), fator, valor)
				Case Else
					fator = Format(modBoletoBancoDoNordeste.GetFatorVencimento(vencimento), "0000")
					codigoBarras = modBoletoBancoDoNordeste.GetCodigoBarras(fator, valor, nossoNumero)
					linhaDigitavel = modBoletoBancoDoNordeste.GetLinhaDigitavel(nossoNumero, codigoBarras, Mid(codigoBarras, 5, 1), fator, valor)
			End Select

			' If a row with the same primary or unique key exists, MySQL deletes it before
			' inserting this one.
			strSQL = "REPLACE INTO `boletos` SET `id_fatura` = ?, `id_parcela` = ?, `id_sub_parcela` = ?, `data_vencimento` = ?, `valor_documento` = ?, "
			strSQL &= "`fator_vencimento` = ?, `codigo_barras` = ?, `linha_digitavel` = ?, `status` = 'Remessa gerada' "
			' CInt turns the four-digit factor back into a number, e.g. "0987" into 987.
			strRetorno = Executar(strSQL, idFatura, idParcela, idSubParcela, vencimento, valor, CInt(fator), codigoBarras, linhaDigitavel)
			If strRetorno <> "" Then
				MsgBox("Ocorreu um erro ao gravar o boleto da parcela!" & vbNewLine & vbNewLine & strRetorno, MsgBoxStyle.Critical)
				Exit Sub
			End If

			' Builds one row-value tuple per parcel, with its three ids added in the same order:
			' two ticked parcels give "(?, ?, ?), (?, ?, ?)" and six values.
			chaves &= IIf(chaves = "", "", ", ") & "(?, ?, ?)"
			valores.AddRange(New Object() {idFatura, idParcela, idSubParcela})
		Next

		' The modules multiply the values by 100 and write them with CStr, so they get Doubles: a
		' Decimal keeps its two places and would be written as "150025,00".
		strSQL = "SELECT `p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela`, `p`.`nosso_numero`, `b`.`data_vencimento`, `f`.`data_emissao`, "
		strSQL &= "CAST(`p`.`valor_parcela` AS DOUBLE) AS `valor_parcela`, CAST(`b`.`valor_documento` AS DOUBLE) AS `valor_documento` "
		strSQL &= "FROM `faturas` `f`, `faturas_det` `p`, `boletos` `b` "
		strSQL &= "WHERE `f`.`id_fatura` = `p`.`id_fatura` "
		strSQL &= "AND `p`.`id_fatura` = `b`.`id_fatura` AND `p`.`id_parcela` = `b`.`id_parcela` AND `p`.`id_sub_parcela` = `b`.`id_sub_parcela` "
		' Reading the rows back from the database gives the modules the stored nosso número, due
		' date and emission date of every ticked parcel, in key order.
		strSQL &= "AND (`p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela`) IN (" & chaves & ") "
		strSQL &= "ORDER BY `p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela` "

		strRetorno = Consultar(strSQL, rstBoletos, valores.ToArray())
		If strRetorno <> "" Then
			' Boleto rows written above stay in place when this read fails; the file is simply not
			' built.
			MsgBox("Ocorreu um erro ao consultar os boletos gerados!" & vbNewLine & vbNewLine & strRetorno, MsgBoxStyle.Critical)
			Exit Sub
		End If

		' Service 01 is the entry (registration) of the boletos.
		Select Case banco
			Case "237" : arquivo = modBoletoBradesco.GetArquivoRemessa(rstBoletos)
			Case "033" : arquivo = modBoletoSantander.GetArquivoRemessa(rstBoletos)
			Case Else : arquivo = modBoletoBancoDoNordeste.GetArquivoRemessa(rstBoletos, 1)
		End Select
		' An empty text is a file that could not be built; the module has said why.
		If arquivo = "" Then Exit Sub

		' GetArquivoRemessa has just stored the number of this file in boleto.sequencialRemessa. The
		' records are fixed-width, so the text goes out one byte per character.
		nomeArquivo = Path.Combine(caminho, "REMESSA" & Format(GetConfig("boleto.sequencialRemessa"), "000000") & ".TXT")
		Try
			' Characters outside ASCII, such as accented letters, are written as "?", one byte
			' each, which keeps every record at its width.
			File.WriteAllText(nomeArquivo, arquivo, System.Text.Encoding.ASCII)
		Catch ex As Exception
			MsgBox("Ocorreu um erro ao gravar o arquivo de remessa!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical)
			Exit Sub
		End Try

		MsgBox("Arquivo de remessa gerado com sucesso!" & vbNewLine & vbNewLine & nomeArquivo, MsgBoxStyle.Information)

		' Running the analysis again refreshes the list with the nosso números and boleto states
		' just stored; in the by-invoice mode it reuses the number still in txtFatura.
		btAnalisar.PerformClick()
	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

End Class
