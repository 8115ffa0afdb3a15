Imports System.Globalization
Imports System.IO

Public Class frmBoletosProcessarArquivoRetorno

	''' <summary>
	''' The form must be shown with an owner, because Owner is used here without a check.
	''' </summary>
	Private Sub frmBoletosProcessarArquivoRetorno_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmBoletosProcessarArquivoRetorno_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If Not e.Control And e.KeyCode = Keys.Escape Then
			e.SuppressKeyPress = True
			btFechar.PerformClick()
		End If
	End Sub

	Private Sub frmBoletosProcessarArquivoRetorno_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
	End Sub

	Private Sub btProcurar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btProcurar.Click
		Using dlgArquivo As New OpenFileDialog
			dlgArquivo.Filter = "Arquivos de retorno (*.ret;*.txt)|*.ret;*.txt|Todos os arquivos (*.*)|*.*"
			If dlgArquivo.ShowDialog(Me) = DialogResult.OK Then txtArquivo.Text = dlgArquivo.FileName
		End Using
	End Sub

	''' <summary>
	''' Reads the return file in the layout of the bank of boleto.numeroBanco. Each detail gives the
	''' nosso número, the identification echoed from the remittance, the occurrence with its
	''' reasons, the amount paid and its date, which ProcessarOcorrencia applies.
	''' </summary>
	Private Sub btProcessar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btProcessar.Click
		Dim banco As String = GetConfig("boleto.numeroBanco")
		Dim nossoNumero As String = ""
		Dim identificacao As String = ""
		Dim codigo As String = ""
		Dim ocorrencia As String = ""
		Dim valorPago As Double
		Dim dataPagamento As String
		Dim contaBanco As String = ""
		Dim rstBanco As New ADODB.Recordset

		If Not File.Exists(txtArquivo.Text) Then
			MsgBox("Por favor, informe o arquivo de retorno!", MsgBoxStyle.Exclamation)
			txtArquivo.Select()
			Exit Sub
		End If
		If banco <> "237" And banco <> "033" And banco <> "004" Then
			MsgBox("O banco `" & banco & "` do parâmetro boleto.numeroBanco não é atendido!" & vbNewLine & vbNewLine & "Bancos atendidos: 004, 033 e 237.", MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		' Payments are settled into the default bank account, if there is one.
		If Consultar("SELECT `id` FROM `bancos` WHERE `conta_padrao` ", rstBanco) = "" Then contaBanco = rstBanco.Fields("id").Value.ToString

		lvResultado.Items.Clear()

		For Each linha As String In File.ReadAllLines(txtArquivo.Text)
			Select Case banco
				Case "237"
					' CNAB 400, detail record 1: identification 038-062, nosso número with its digit
					' 071-082, occurrence 109-110 and the reasons of a rejection 319-328.
					If Mid(linha, 1, 1) <> "1" Then Continue For
					nossoNumero = Mid(linha, 71, 12)
					identificacao = Mid(linha, 38, 25)
					codigo = Mid(linha, 109, 2)
					ocorrencia = modBoletoBradesco.GetCodigoOcorrencia(codigo, Mid(linha, 319, 10))
				Case "033"
					' CNAB 240, segment T: movement 016-017, nosso número 041-053, seu número 055-069
					' and the reasons 209-218. The segment U that follows has the amount paid 078-092
					' and the occurrence date 138-145 (ddMMyyyy).
					If Mid(linha, 8, 1) <> "3" Then Continue For
					If Mid(linha, 14, 1) = "T" Then
						nossoNumero = Mid(linha, 41, 13)
						identificacao = Mid(linha, 55, 15)
						codigo = Mid(linha, 16, 2)
						ocorrencia = modBoletoSantander.GetCodigoOcorrencia(codigo, Mid(linha, 209, 10))
					End If
					If Mid(linha, 14, 1) <> "U" Then Continue For
				Case Else
					' CNAB 400, detail record 1: identification 038-062, nosso número with its digit
					' 063-070, occurrence 109-110 and, from 280, the table of errors (one flag each).
					If Mid(linha, 1, 1) <> "1" Then Continue For
					nossoNumero = Mid(linha, 63, 8)
					identificacao = Mid(linha, 38, 25)
					codigo = Mid(linha, 109, 2)
					ocorrencia = modBoletoBancoDoNordeste.GetOcorrencia(codigo) & vbNewLine & modBoletoBancoDoNordeste.GetMensagemErro(Mid(linha, 280, 77))
			End Select

			If banco = "033" Then
				valorPago = Val(Mid(linha, 78, 15)) / 100
				dataPagamento = Mid(linha, 138, 8)
			Else
				' Both 400 layouts have the amount paid at 254-266 and the date (ddMMyy) at 111-116.
				valorPago = Val(Mid(linha, 254, 13)) / 100
				dataPagamento = Mid(linha, 111, 4) & "20" & Mid(linha, 115, 2)
			End If

			ProcessarOcorrencia(banco, nossoNumero, identificacao, codigo, ocorrencia, valorPago, dataPagamento, contaBanco)
		Next

		MsgBox("Arquivo de retorno processado!", MsgBoxStyle.Information)
	End Sub

	''' <summary>
	''' Finds the parcel of the nosso número, stores the occurrence as the status of its boleto and,
	''' on a liquidation, settles the parcel. Bradesco and Santander also echo the identification
	''' written in the remittance, which must be the one GetIdentificacaoBoleto gives for it.
	''' </summary>
	Private Sub ProcessarOcorrencia(ByVal banco As String, ByVal nossoNumero As String, ByVal identificacao As String, ByVal codigo As String, _
									ByVal ocorrencia As String, ByVal valorPago As Double, ByVal dataPagamento As String, ByVal contaBanco As String)
		Dim strSQL As String
		Dim strRetorno As String
		Dim rstParcela As New ADODB.Recordset
		Dim situacao As String = ""
		Dim liquidacao() As String = If(banco = "004", New String() {"06", "07", "08"}, New String() {"06", "15", "17"})
		Dim item As ListViewItem = lvResultado.Items.Add(nossoNumero)

		strSQL = "SELECT `f`.`id_concessao`, `p`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela`, `p`.`valor_parcela`, `p`.`valor_pago`, `p`.`data_vencimento` "
		strSQL &= "FROM `faturas` `f`, `faturas_det` `p` "
		strSQL &= "WHERE `f`.`id_fatura` = `p`.`id_fatura` "
		strSQL &= "AND `p`.`nosso_numero` = ? "

		If Consultar(strSQL, rstParcela, nossoNumero) <> "" OrElse _
		   (banco <> "004" AndAlso identificacao.Trim() <> If(banco = "237", modBoletoBradesco.GetIdentificacaoBoleto(nossoNumero), modBoletoSantander.GetIdentificacaoBoleto(nossoNumero))) Then
			item.SubItems.AddRange(New String() {"", "", "", Replace(ocorrencia, vbNewLine, " "), Format(valorPago, "Standard"), "Boleto não localizado!"})
			Exit Sub
		End If

		Dim idFatura As Integer = rstParcela.Fields("id_fatura").Value
		Dim idParcela As Integer = rstParcela.Fields("id_parcela").Value
		Dim idSubParcela As Integer = rstParcela.Fields("id_sub_parcela").Value

		' The status keeps the first line; the reasons of a rejection follow it in the list.
		strRetorno = Executar("UPDATE `boletos` SET `status` = ? WHERE `id_fatura` = ? AND `id_parcela` = ? AND `id_sub_parcela` = ?", _
							  Strings.Left(Split(ocorrencia, vbNewLine)(0).Trim(), 100), idFatura, idParcela, idSubParcela)
		If strRetorno <> "" Then
			MsgBox("Ocorreu um erro ao gravar a situação do boleto!" & vbNewLine & vbNewLine & strRetorno, MsgBoxStyle.Exclamation)
		End If

		If liquidacao.Contains(codigo) Then
			If rstParcela.Fields("valor_pago").Value > 0 Then
				situacao = "Parcela já baixada"
			Else
				' Nothing is withheld on a boleto; a shortfall becomes the next sub-parcel.
				BaixarParcela(rstParcela.Fields("id_concessao").Value, idFatura, idParcela, idSubParcela, valorPago, 0, _
							  rstParcela.Fields("valor_parcela").Value, True, DateTime.ParseExact(dataPagamento, "ddMMyyyy", CultureInfo.InvariantCulture), _
							  rstParcela.Fields("data_vencimento").Value, contaBanco, "Boleto")
				situacao = "Baixada"
			End If
		End If

		item.SubItems.AddRange(New String() {Format(idFatura, "000000"), idParcela, idSubParcela, Replace(ocorrencia, vbNewLine, " "), Format(valorPago, "Standard"), situacao})
	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

End Class
