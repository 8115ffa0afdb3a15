''' <summary>
''' Imports invoice records from a fixed-width text file into the `faturas` table, or only previews
''' them in ListView1. The Analyze and Import buttons both call Importar, which differs only in
''' whether it runs the INSERT through Executar. Importar reads every line, slices it into fields by
''' position and fills the PIS/COFINS columns only when the "fatura.pisCofins" setting is on. Each
''' line is accepted only when ClienteExiste finds its ONS code. txtArquivo must hold the path
''' first; clicking that box opens the file picker.
''' </summary>
Public Class frmImportacaoFaturas

    Private Sub btAnalisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnalisar.Click
        'Analisar Fatura
        Call Importar(True)

    End Sub

    Private Sub btImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImportar.Click
        Call Importar(False)

    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()

    End Sub

    Private Sub Importar(ByVal pAnalisar As Boolean)
        ' Any runtime error, such as CLng or CInt on a blank or non-numeric field, stops the run
        ' with a message naming the invoice of that line.
        On Error GoTo Erro

        Dim strDados() As String

        Dim strSQL As String = ""
        Dim rst As New ADODB.Recordset
        ' Default PIS and COFINS rates, used only when a line's rate field is "0000".
        Dim dblaliquotaCofins As Double = 7.6
        Dim dblAliquotaPis As Double = 1.65

        'LAYOUT INCLUSÃO
        Dim strIdFatura As String = ""
        Dim strCodigoOns As String = ""
        Dim strAvcNumero As String = ""
        Dim strAvcData As String = ""
        Dim strMesFatura As String = ""
        Dim strAnoFatura As String = ""
        Dim dblValorRedeBasica As Double = 0

        ' These fields are Strings despite the prefix, so numbers assigned to them are turned into
        ' text in the current culture.
        Dim dblAliquotaPisMeses As String = ""
        Dim dblValorPisMeses As String = ""
        Dim dblAliquotaCofinsMeses As String = ""
        Dim dblValorCofinsMeses As String = ""
        Dim dblValorTotal As String = ""
        Dim strQtdeParcelas As String = ""
        Dim strDataEmissao As String = ""
        Dim strTipoFatura As String = ""
        Dim strCancelada As String = ""
        Dim strExecutadaTAN As String = ""
        Dim bIncluiuPisCofins As Boolean = GetConfig("fatura.pisCofins", False, False)

        ' With no path, Importar only lets the user pick a file and does not import; the user has
        ' to click again to run.
        If txtArquivo.Text = "" Then
            MsgBox("Selecione o caminho do arquivo de faturas!", MsgBoxStyle.Exclamation)
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                txtArquivo.Text = OpenFileDialog1.FileName
            End If
        Else

            ' A missing file leaves before the buttons are disabled, so the exit skips Fim without
            ' harm.
            If System.IO.File.Exists(txtArquivo.Text) Then
                strDados = System.IO.File.ReadAllLines(txtArquivo.Text)
            Else
                MsgBox("O arquivo de faturas não foi encontrado!", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            btAnalisar.Enabled = False
            btImportar.Enabled = False

            pBar.Minimum = 0
            pBar.Maximum = strDados.Length - 1
            pBar.Value = pBar.Minimum
            ListView1.Items.Clear()

            For Each item In strDados

                ' Mid is 1-based, so the fields sit at columns 1-6 id, 7-10 ONS code, 11-14 AVC
                ' number, 15-22 AVC date, 23-24 month and 25-28 year.
                strIdFatura = Mid(item, 1, 6)
                strCodigoOns = Mid(item, 7, 4)
                strAvcNumero = Mid(item, 11, 4)
                strAvcData = Mid(item, 15, 8)
                strMesFatura = Mid(item, 23, 2)
                strAnoFatura = Mid(item, 25, 4)
                ' The base value is in columns 157-171 and is converted implicitly to Double; a
                ' blank or non-numeric field raises an error and jumps to Erro.
                dblValorRedeBasica = Mid(item, 157, 15)

                If bIncluiuPisCofins = True Then
                    dblAliquotaPisMeses = Mid(item, 119, 4) 'CASAS DECIMAIS
                    If dblAliquotaPisMeses = "0000" Then dblAliquotaPisMeses = dblAliquotaPis
                    dblAliquotaCofinsMeses = Mid(item, 138, 4) 'CASAS DECIMAIS
                    If dblAliquotaCofinsMeses = "0000" Then dblAliquotaCofinsMeses = dblaliquotaCofins
                    ' The PIS amount comes from GetPisCofins on the base value and both rates,
                    ' rounded to 2 places.
                    dblValorPisMeses = Math.Round(GetPisCofins(Mid(item, 157, 15), dblAliquotaPisMeses, dblAliquotaCofinsMeses, "PIS"), 2)

                    ' COFINS is the amount in columns 123-137 minus the rounded PIS just computed.
                    dblValorCofinsMeses = Mid(item, 123, 15) - dblValorPisMeses
                    ' The total is the base plus PIS and COFINS, each recomputed by GetPisCofins
                    ' and rounded separately.
                    dblValorTotal = Mid(item, 157, 15) + Math.Round(GetPisCofins(Mid(item, 157, 15), dblAliquotaPisMeses, dblAliquotaCofinsMeses, "PIS"), 2) + Math.Round(GetPisCofins(Mid(item, 157, 15), dblAliquotaPisMeses, dblAliquotaCofinsMeses, "COFINS"), 2)
                Else
                    ' With the setting off, every tax field is zero, so flag_pis_cofins becomes
                    ' "N" and the total equals the base value.
                    dblAliquotaPis = 0
                    dblAliquotaPisMeses = 0
                    dblValorPisMeses = 0
                    dblaliquotaCofins = 0
                    dblAliquotaCofinsMeses = 0
                    dblValorCofinsMeses = 0
                    dblValorTotal = Mid(item, 157, 15)
                End If

                strQtdeParcelas = Mid(item, 172, 1)
                strDataEmissao = Mid(item, 173, 8)
                strTipoFatura = Mid(item, 181, 6)
                ' A blank or all-zero type field falls back to "avc".
                If strTipoFatura.Trim = "" Or strTipoFatura = "000000" Then strTipoFatura = "avc"

                ' Any value other than "S" in column 187 counts as not cancelled.
                strCancelada = If(Mid(item, 187, 1) = "S", "S", "N")

                strExecutadaTAN = Mid(item, 188, 1)

                ' CInt fails on a non-numeric ONS code, which sends control to Erro rather than to
                ' the missing-client prompt.
                If ClienteExiste(CInt(strCodigoOns)) = True Then
                    strSQL = "INSERT INTO `faturas` SET "
                    strSQL += "`id_fatura` = " & CLng(strIdFatura) & ", "
                    strSQL += "`id_usuario` = 0, "
                    strSQL += "`id_concessao` = 1, "
                    strSQL += "`codigo_ons` = " & CLng(strCodigoOns) & ", "
                    strSQL += "`avc_numero` = " & CLng(strAvcNumero) & ", "
                    ' Dates are read as ddMMyyyy and written as yyyy-MM-dd; "05032021" gives Right
                    ' 4 = 2021, Mid 3,2 = 03, Left 2 = 05, so the result is 2021-03-05.
                    strSQL += "`avc_data` = '" & Format(DateSerial(Strings.Right(strAvcData, 4), Mid(strAvcData, 3, 2), Strings.Left(strAvcData, 2)), "yyyy-MM-dd") & "', "
                    strSQL += "`mes_fatura` = " & CLng(strMesFatura) & ", "
                    strSQL += "`ano_fatura` = " & CLng(strAnoFatura) & ", "
                    ' Dots are removed first and the comma then becomes the SQL decimal point,
                    ' which matches a culture that uses a comma for decimals: "1234,5" becomes
                    ' 1234.5.
                    strSQL += "`valor_rede_basica` = " & Replace(Replace(dblValorRedeBasica, ".", ""), ",", ".") & ", "

                    strSQL += "`aliquota_pis` = " & Replace(Replace(dblAliquotaPisMeses, ".", ""), ",", ".") & ", "
                    strSQL += "`valor_pis` = " & Replace(Replace(dblValorPisMeses, ".", ""), ",", ".") & ", "
                    strSQL += "`aliquota_cofins` = " & Replace(Replace(dblAliquotaCofinsMeses, ".", ""), ",", ".") & ", "
                    strSQL += "`valor_cofins` = " & Replace(Replace(dblValorCofinsMeses, ".", ""), ",", ".") & ", "

                    strSQL += "`valor_total` = " & Replace(Replace(dblValorTotal, ".", ""), ",", ".") & ", "
                    strSQL += "`qtde_parcelas` = " & CLng(strQtdeParcelas) & ", "
                    strSQL += "`data_emissao` = '" & Format(DateSerial(Strings.Right(strDataEmissao, 4), Mid(strDataEmissao, 3, 2), Strings.Left(strDataEmissao, 2)), "yyyy-MM-dd") & "', "
                    strSQL += "`tipo_fatura` = '" & Replace(strTipoFatura, "'", "''") & "', "
                    strSQL += "`flag_pis_cofins` = '" & IIf(dblValorPisMeses > 0 Or dblValorCofinsMeses > 0, "S", "N") & "', "

                    strSQL += "`flag_cancelada` = '" & Replace(strCancelada, "'", "''") & "' "

                    Dim strMsg As String = ""

                    ' In analysis mode strMsg stays empty, so no message appears and no row is
                    ' written.
                    If pAnalisar = False Then
                        strMsg = Executar(strSQL)
                    End If

                    ' A non-empty message from Executar is shown with OK to go on or Cancel to
                    ' stop the whole run.
                    If strMsg <> "" Then
                        If MsgBox(strMsg, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit For
                    End If

                Else

                    ' Cancel ends the loop. OK skips only the insert, and in analysis mode the
                    ' line is still listed below.
                    If MsgBox("O cliente " & strCodigoOns & " não existe!", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkCancel) = MsgBoxResult.Cancel Then Exit For

                End If

                ' Preview rows are added after the client check, so lines whose client is missing
                ' appear too.
                If pAnalisar = True Then
                    ListView1.Items.Add(Format(CInt(strIdFatura), "000000"))
                    ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(strCodigoOns)
                    ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Format(CInt(strMesFatura), "00"))
                    ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(strAnoFatura)
                    ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(Format(CDbl(dblValorTotal), "Standard"))
                End If
                pBar.PerformStep()

                ' Lets the progress bar and list repaint during the loop. Button clicks are
                ' processed too, so both buttons stay off until the run ends.
                Application.DoEvents()

            Next
            ' This message also appears after a Cancel, because Exit For lands here.
            MsgBox(IIf(pAnalisar = True, "Análise ", "Importação ") & "concluída!", MsgBoxStyle.Information)
        End If
' Both the normal path and the error path pass through here, so the buttons are always re-enabled.
Fim:
        btAnalisar.Enabled = True
        btImportar.Enabled = True
        Exit Sub
Erro:
        ' strIdFatura holds the id of the line being processed, or is empty if the failure came
        ' before the first line was sliced.
        MsgBox("Ocorreu um erro ao importar a fatura " & strIdFatura & "!" & vbNewLine & vbNewLine & Err.Description, MsgBoxStyle.Critical)
        Resume Fim

    End Sub

    Private Sub txtArquivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtArquivo.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtArquivo.Text = OpenFileDialog1.FileName
        End If

    End Sub

    Private Sub frmImportacaoFaturas_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Owner has to be set when this form is shown, or this line fails when the form closes.
        Me.Owner.BringToFront()
        MyBase.Dispose()

    End Sub

    Private Sub frmImportacaoFaturas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl combinations are caught but do nothing. Without Ctrl, only Escape acts, closing the
        ' form through the Close button.
        If e.Control = True Then
            Select Case e.KeyCode
                Case Else
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Escape
                    e.SuppressKeyPress = True
                    btFechar.PerformClick()
                Case Else
            End Select
        End If

    End Sub

    Private Sub frmImportacaoFaturas_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Whether the form shows in the taskbar comes from the configuration, with True passed as
        ' the default.
        Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)

        Me.BringToFront()

    End Sub
End Class
