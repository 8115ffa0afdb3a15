' Reads a fixed-width text file of invoice instalments, one record per line, and either previews
' the records or inserts them into `faturas_det`. Both the Analisar and Importar buttons call
' Importar, which slices each line by column position, checks the invoice with FaturaExiste and
' builds an INSERT string. In analysis mode nothing is executed and each parsed row is listed in
' lvRegistros. Both buttons stay disabled during the loop and are re-enabled at the Fim label,
' including after an error.
Imports System.IO
Imports ADODB

Public Class frmImportacaoParcelas
    Private Sub btAnalisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnalisar.Click
        Me.Importar(True)
    End Sub

    Private Sub btImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImportar.Click
        Me.Importar(False)
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' With pAnalisar True the SQL is built but never run and rows are listed. With False it is
    ''' executed through Executar and the list stays empty, since it is cleared first.
    ''' </summary>
    Private Sub Importar(ByVal pAnalisar As Boolean)
        ' Any runtime error, such as a conversion of a blank or short field, stops the run with a
        ' message.
        On Error GoTo Erro

        Dim lValorFrete As Double = 7.6 '7,60
        Dim lValorTDA As Double = 1.65 '1,65

        ' With no path set, this only lets the user pick a file. The user must click again to run.
        If (txtArquivo.Text = "") Then
            MsgBox("Selecione o caminho do arquivo de parcelas!", MsgBoxStyle.Exclamation)
            If (OpenFileDialog1.ShowDialog() = DialogResult.OK) Then
                txtArquivo.Text = OpenFileDialog1.FileName
            End If
        Else
            Dim strSQL As String = ""
            Dim objRS As New ADODB.Recordset
            Dim txtLinhas() As String = Nothing
            Dim id_fatura As String = ""
            Dim id_parcela As String = ""
            Dim id_sub_parcela As String = ""
            Dim nosso_numero As String = ""

            Dim vlr_parcela As Double = 0
            Dim vlr_pago As Double = 0
            Dim vlr_retido As Double = 0
            Dim dta_vencimento As String = ""
            Dim dta_pagamento As String = ""
            Dim dta_criacao As String = ""

            Dim lstrMsgErro As String

            If (File.Exists(txtArquivo.Text) = True) Then
                txtLinhas = File.ReadAllLines(txtArquivo.Text)
            Else
                MsgBox("O arquivo de parcelas não foi encontrado!", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            btAnalisar.Enabled = False
            btImportar.Enabled = False

            pBar.Minimum = 0
            pBar.Maximum = txtLinhas.Length - 1
            pBar.Value = pBar.Minimum
            lvRegistros.Items.Clear()

            'Ex. da linha do TXT:
            '003743711120110001000001            8504         0000000000000000480059400000004800000000000000000000000 00000000000013072011000000001307201100000000000000000000000000000000000000000000000000000000000000000000000013062011                5100489002001102003803   C002 
            For Each Linha As String In txtLinhas
                ' Mid is 1-based: columns 1–6 hold the invoice, 7–8 the instalment, 9 the
                ' sub-instalment and 10–21 nosso_numero.
                id_fatura = Mid(Linha, 1, 6)
                id_parcela = Mid(Linha, 7, 2)
                id_sub_parcela = Mid(Linha, 9, 1)
                nosso_numero = Mid(Linha, 10, 12)

                ' Each 15-character string is converted implicitly to Double using the current
                ' culture.
                vlr_parcela = Mid(Linha, 60, 15)
                vlr_pago = Mid(Linha, 75, 15)
                vlr_retido = Mid(Linha, 90, 15)
                ' A negative retained amount is stored as zero.
                If (vlr_retido < 0) Then
                    vlr_retido = 0
                End If
                ' Dates are ddMMyyyy. For example "13072011" becomes DateSerial(2011, 07, 13),
                ' which is written as '2011-07-13'.
                dta_vencimento = Mid(Linha, 105, 8)
                dta_pagamento = Mid(Linha, 113, 8)
                dta_criacao = Mid(Linha, 121, 8)

                ' id_fatura is converted to Integer for the call, so a non-numeric field raises an
                ' error and jumps to Erro.
                If (FaturaExiste(id_fatura) = True) Then
                    strSQL = "INSERT INTO `faturas_det` SET "
                    strSQL &= "`id_fatura` = " & CInt(id_fatura) & ", "
                    strSQL &= "`id_parcela` = " & CInt(id_parcela) & ", "
                    strSQL &= "`id_sub_parcela` = " & CInt(id_sub_parcela) & ", "
                    ' Doubles backslashes and single quotes so the value cannot close the SQL
                    ' string literal early.
                    strSQL &= "`nosso_numero` = '" & Replace(Replace(nosso_numero, "\", "\\"), "'", "''") & "', "
                    ' The Double is compared after converting the string to a number. When nothing
                    ' was paid and the payment date is all zeros, conta_contabil is left out of
                    ' the INSERT.
                    If (vlr_pago = "000000000000,00" And dta_pagamento = "00000000") Then
                        'Não faz nada
                    Else
                        ' The account code depends on the company name, compared without regard to
                        ' case.
                        strSQL &= "`conta_contabil` = '" & IIf(UCase(strNomeEmpresa) = "JALDALIX", "01.006", "01.013") & "', "
                    End If
                    ' The Double is turned back into text by the current culture, then thousands
                    ' dots are removed and the decimal comma becomes a dot. For example "480,05"
                    ' becomes 480.05.
                    strSQL &= "`valor_parcela` = " & Replace(Replace(vlr_parcela, ".", ""), ",", ".") & ", "
                    strSQL &= "`valor_pago` = " & Replace(Replace(vlr_pago, ".", ""), ",", ".") & ", "
                    strSQL &= "`valor_retido` = " & Replace(Replace(vlr_retido, ".", ""), ",", ".") & ", "
                    strSQL &= "`data_vencimento` = '" & Format(DateSerial(Strings.Right(dta_vencimento, 4), Mid(dta_vencimento, 3, 2), Strings.Left(dta_vencimento, 2)), "yyyy-MM-dd") & "', "
                    ' An all-zero payment date is stored as NULL rather than parsed.
                    strSQL &= "`data_pagamento` = " & IIf(dta_pagamento = "00000000", "NULL", "'" & Format(DateSerial(Strings.Right(dta_pagamento, 4), Mid(dta_pagamento, 3, 2), Strings.Left(dta_pagamento, 2)), "yyyy-MM-dd") & "'") & ", "
                    strSQL &= "`data_criacao` = '" & Format(DateSerial(Strings.Right(dta_criacao, 4), Mid(dta_criacao, 3, 2), Strings.Left(dta_criacao, 2)), "yyyy-MM-dd") & "' "

                    lstrMsgErro = ""
                    ' In analysis mode lstrMsgErro stays empty, so no database error prompt can
                    ' appear.
                    If (pAnalisar = False) Then
                        lstrMsgErro = Executar(strSQL)
                    End If

                    If Not (lstrMsgErro = "") Then
                        ' Cancel stops processing the remaining lines. Rows already inserted
                        ' remain, and OK moves on to the next line.
                        If (MsgBox(lstrMsgErro, MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.Question) = MsgBoxResult.Cancel) Then
                            Exit For
                        End If
                    End If
                Else
                    ' An unknown invoice is never inserted. In analysis mode it is still added to
                    ' the list below.
                    If (MsgBox("A faturas " & id_fatura & " não está cadastrada!", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel + MsgBoxStyle.Question) = MsgBoxResult.Cancel) Then
                        Exit For
                    End If
                End If

                If (pAnalisar = True) Then
                    ' The key is the invoice padded to six digits, the instalment padded to two,
                    ' then the sub-instalment.
                    lvRegistros.Items.Add(Format(CInt(id_fatura), "000000") & "-" & Format(CInt(id_parcela), "00") & "-" & id_sub_parcela)
                    lvRegistros.Items(lvRegistros.Items.Count - 1).SubItems.Add(dta_vencimento)
                    lvRegistros.Items(lvRegistros.Items.Count - 1).SubItems.Add(Format(vlr_parcela, "Standard"))
                    lvRegistros.Items(lvRegistros.Items.Count - 1).SubItems.Add(dta_pagamento)
                    lvRegistros.Items(lvRegistros.Items.Count - 1).SubItems.Add(Format(vlr_pago, "Standard"))
                End If

                pBar.PerformStep()
                ' Lets the progress bar and list repaint while the loop runs. Button clicks are
                ' processed too, so both buttons stay off until the run ends.
                Application.DoEvents()
            Next

            MsgBox(IIf(pAnalisar, "Análise ", "Importação ") & "concluída!", MsgBoxStyle.Information)
        End If
Fim:
        ' Reached at normal completion, after the empty-path prompt, and through Resume Fim after
        ' an error. The file-not-found exit skips it, but the buttons have not been disabled at
        ' that point.
        btAnalisar.Enabled = True
        btImportar.Enabled = True
        Exit Sub
Erro:
        MsgBox("Ocorreu um erro ao importar as parcelas!" & vbNewLine & vbNewLine & Err.Description, MsgBoxStyle.Critical)
        Resume Fim

    End Sub

    ''' <summary>
    ''' Counts matching rows in `faturas` and returns True only when the count is above zero. A
    ''' query error also returns False, so the caller reports the invoice as not registered.
    ''' </summary>
    Private Function FaturaExiste(ByVal pIdFatura As Integer) As Boolean
        Dim strSQL As String = ""
        Dim objRS As New ADODB.Recordset
        Dim strMsgErro As String
        Dim qtde_registros As Object

        strSQL = "SELECT COUNT(*) AS `qtde` "
        strSQL &= "FROM `faturas` "
        strSQL &= "WHERE `id_fatura` = " & pIdFatura & " "

        strMsgErro = Consultar(strSQL, objRS)

        If (strMsgErro <> "") Then
            Return False
        End If

        ' COUNT(*) always yields one row, so the first record is read directly.
        qtde_registros = objRS.Fields("qtde").Value

        If (qtde_registros > 0) Then
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub txtArquivo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArquivo.Click
        If (OpenFileDialog1.ShowDialog() = DialogResult.OK) Then
            txtArquivo.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub frmImportacaoParcelas_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Needs Owner to be set when the form is shown.
        Me.Owner.BringToFront()
        Me.Dispose()
    End Sub

    Private Sub frmImportacaoParcelas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control Then
            Select Case e.KeyCode
            End Select
        Else
            Select Case e.KeyCode
                ' Escape closes the form through the same path as the Fechar button.
                Case Keys.Escape : e.SuppressKeyPress = True : btFechar.PerformClick()
            End Select
        End If
    End Sub

    Private Sub frmImportacaoParcelas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Taskbar visibility comes from the configuration key `sistema.forms.showInTaskbar`.
        Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
        Me.BringToFront()
    End Sub
End Class
