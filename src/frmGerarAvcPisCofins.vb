''' <summary>
''' Builds a copy of an AVC sample .xls sheet with payment, retention, difference, bank and date
''' columns for three payment columns, taking retention data from the clients table. The generate
''' handler drives the whole flow: it looks up the default bank, finds the first data row with
''' GetInicioAvc, and inserts the new columns. It then fills each client row, writes total formulas,
''' trims columns past the last used one, optionally autofits, and saves beside the original.
''' CarregaVetorExcel supplies column letters for trimming, and TemRetencao answers per client code
''' whether retention applies.
''' </summary>
Public Class frmGerarAvcPisCofins

    Sub AddLog(ByVal pMensagem As String)
        MsgBox(pMensagem, MsgBoxStyle.Exclamation)
    End Sub

    Private Sub btGerar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btGerar.Click
        Dim strAmostraAvc As String
        Dim rsFetch As ADODB.Recordset
        Dim dblVlrTotal As Double
        Dim i As Integer
        Dim ultima_linha_arquivo As Integer
        Dim vet_colunas_excel() As String
        Dim AmostraPagaRetTotal As Boolean
        Dim CodigoONS As Integer
        Dim strTemRetencao As String
        Dim pgto_imposto As Double
        Dim pgto_pis As Double
        Dim pgto_cofins As Double
        Dim idBanco As String

        If txtCaminhoAvc.Text.Trim = "" Then
            MsgBox("Por favor, selecione a planilha de AVC!", MsgBoxStyle.Exclamation)

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                txtCaminhoAvc.Text = OpenFileDialog1.FileName
            End If
            Exit Sub
        End If

        Dim Aguarde As New frmAguarde

        Aguarde.Show(Me)

        strAmostraAvc = txtCaminhoAvc.Text

        AmostraPagaRetTotal = False

        CodigoONS = 0
        strTemRetencao = ""
        pgto_imposto = 0.0
        pgto_pis = 0.0
        pgto_cofins = 0.0
        dblVlrTotal = 0.0

        idBanco = ""

        rsFetch = New ADODB.Recordset
        ' The bank id is used only when exactly one account is flagged as default; with none or
        ' several, the BANCO cells are filled blank.
        If Consultar("SELECT `id` FROM `bancos` WHERE `conta_padrao` ", rsFetch) = "" Then
            ' não é obrigatório ter banco padrão, por isso ignora o erro retornado se não foi selecionado banco padrão
            If rsFetch.RecordCount = 1 Then
                idBanco = rsFetch.Fields("id").Value.ToString
            End If

            rsFetch.Close()
        End If

        ' verifica a linha de início da AMOSTRA AVC
        i = GetInicioAvc(strAmostraAvc, Me) + 1

        ultima_linha_arquivo = i

        ' GetInicioAvc returning -1 makes i zero, so the routine closes the wait form and stops
        ' without touching the file.
        If i = 0 Then
            Aguarde.Close()
            Exit Sub
        End If

        vet_colunas_excel = CarregaVetorExcel()

        Dim ef As New GemBox.Spreadsheet.ExcelFile
        ef.LoadXls(strAmostraAvc, GemBox.Spreadsheet.XlsOptions.PreserveAll)
        ' Read before the inserts, so M is still the original column; a header of "Total" in M
        ' turns off the extra AC/AD handling below.
        AmostraPagaRetTotal = IIf(ef.Worksheets(0).Cells("M" & ultima_linha_arquivo - 1).Value = "Total", False, True)

        ' insere colunas
        ef.Worksheets(0).Columns(12).InsertEmpty(5)
        ' Inserting right to left keeps each index pointing at the original column; afterwards the
        ' old K, L and M sit at P, V and AB, with empty blocks K–O, Q–U and W–AA.
        ef.Worksheets(0).Columns(11).InsertEmpty(5)
        ef.Worksheets(0).Columns(10).InsertEmpty(5)

        ' grava cabeçalhos 'PAGO' e 'RET'
        For x As Integer = 1 To 3
            ' Row i - 1 is the header row just above the first data row, so each new five-column
            ' block gets its headers there.
            ef.Worksheets(0).Cells(IIf(x = 1, "K", IIf(x = 2, "Q", "W")) & i - 1).Value = "PAGO"
            ef.Worksheets(0).Cells(IIf(x = 1, "L", IIf(x = 2, "R", "X")) & i - 1).Value = "RET"
            ef.Worksheets(0).Cells(IIf(x = 1, "M", IIf(x = 2, "S", "Y")) & i - 1).Value = "DIF"
            ef.Worksheets(0).Cells(IIf(x = 1, "N", IIf(x = 2, "T", "Z")) & i - 1).Value = "BANCO"
            ef.Worksheets(0).Cells(IIf(x = 1, "O", IIf(x = 2, "U", "AA")) & i - 1).Value = "DATA"
        Next

        ' Rows are processed until column A holds a blank or non-numeric code, since Val then
        ' gives 0; the row after the last client becomes the totals row.
        While Val(ef.Worksheets(0).Cells("A" & ultima_linha_arquivo).Value) <> 0
            CodigoONS = ef.Worksheets(0).Cells("A" & ultima_linha_arquivo).Value

            strTemRetencao = TemRetencao(CodigoONS)

            pgto_imposto = ef.Worksheets(0).Cells("J" & ultima_linha_arquivo).Value
            pgto_pis = ef.Worksheets(0).Cells("P" & ultima_linha_arquivo).Value
            pgto_cofins = ef.Worksheets(0).Cells("V" & ultima_linha_arquivo).Value

            ' grava fórmula "Pago"
            If AmostraPagaRetTotal Then
                ' With no "Total" header, AB gets the row's three payments minus AC, and AD gets
                ' the plain sum; otherwise AB alone holds the sum.
                ef.Worksheets(0).Cells("AB" & ultima_linha_arquivo).Formula = "=SUM(J" & ultima_linha_arquivo & "+P" & ultima_linha_arquivo & "+V" & ultima_linha_arquivo & ")-AC" & ultima_linha_arquivo
                ef.Worksheets(0).Cells("AD" & ultima_linha_arquivo).Formula = "=SUM(J" & ultima_linha_arquivo & "+P" & ultima_linha_arquivo & "+V" & ultima_linha_arquivo & ")"
            Else
                ef.Worksheets(0).Cells("AB" & ultima_linha_arquivo).Formula = "=SUM(J" & ultima_linha_arquivo & "+P" & ultima_linha_arquivo & "+V" & ultima_linha_arquivo & ")"
            End If

            ' grava cabeçalhos RET
            If strTemRetencao = "s" And pgto_imposto > 0 Then
                ' DIF is written only when the client has a nonzero retention rate and the payment
                ' is positive; it equals the payment minus GetValorRetencaoTotal for that payment
                ' and client code.
                ef.Worksheets(0).Cells("L" & ultima_linha_arquivo).Value = strTemRetencao
                ef.Worksheets(0).Cells("M" & ultima_linha_arquivo).Value = pgto_imposto - GetValorRetencaoTotal(pgto_imposto, CodigoONS)
            End If
            ' Formats are applied on every row, even when no DIF value was written, so BANCO stays
            ' text and DATA shows as a date when filled by hand.
            ef.Worksheets(0).Cells("M" & ultima_linha_arquivo).Style.NumberFormat = "###,###,###,##0.00"
            ef.Worksheets(0).Cells("N" & ultima_linha_arquivo).Style.NumberFormat = "@"
            ef.Worksheets(0).Cells("O" & ultima_linha_arquivo).Style.NumberFormat = "dd/mm/yyyy"

            If strTemRetencao = "s" And pgto_pis > 0 Then
                ef.Worksheets(0).Cells("R" & ultima_linha_arquivo).Value = strTemRetencao
                ef.Worksheets(0).Cells("S" & ultima_linha_arquivo).Value = pgto_pis - GetValorRetencaoTotal(pgto_pis, CodigoONS)
            End If
            ef.Worksheets(0).Cells("S" & ultima_linha_arquivo).Style.NumberFormat = "###,###,###,##0.00"
            ef.Worksheets(0).Cells("T" & ultima_linha_arquivo).Style.NumberFormat = "@"
            ef.Worksheets(0).Cells("U" & ultima_linha_arquivo).Style.NumberFormat = "dd/mm/yyyy"

            If strTemRetencao = "s" And pgto_cofins > 0 Then
                ef.Worksheets(0).Cells("X" & ultima_linha_arquivo).Value = strTemRetencao
                ef.Worksheets(0).Cells("Y" & ultima_linha_arquivo).Value = pgto_cofins - GetValorRetencaoTotal(pgto_cofins, CodigoONS)
            End If
            ef.Worksheets(0).Cells("Y" & ultima_linha_arquivo).Style.NumberFormat = "###,###,###,##0.00"
            ef.Worksheets(0).Cells("Z" & ultima_linha_arquivo).Style.NumberFormat = "@"
            ef.Worksheets(0).Cells("AA" & ultima_linha_arquivo).Style.NumberFormat = "dd/mm/yyyy"

            If chkGravarColunaBanco.Checked Then
                ' A bank id is set only in blocks whose payment is positive, matching the rows
                ' where DIF may be written.
                If pgto_imposto > 0 Then ef.Worksheets(0).Cells("N" & ultima_linha_arquivo).Value = idBanco
                If pgto_pis > 0 Then ef.Worksheets(0).Cells("T" & ultima_linha_arquivo).Value = idBanco
                If pgto_cofins > 0 Then ef.Worksheets(0).Cells("Z" & ultima_linha_arquivo).Value = idBanco
            End If

            ultima_linha_arquivo += 1
        End While

        ' grava fórmula da linha 'SUM'
        ef.Worksheets(0).Cells("J" & ultima_linha_arquivo).Formula = "=SUM(J" & i & ":J" & (ultima_linha_arquivo - 1) & ")"
        ' Totals span from the first data row i to the last client row; for example, clients on
        ' rows 8–20 give =SUM(P8:P20) on row 21.
        ef.Worksheets(0).Cells("P" & ultima_linha_arquivo).Formula = "=SUM(P" & i & ":P" & (ultima_linha_arquivo - 1) & ")"
        ef.Worksheets(0).Cells("V" & ultima_linha_arquivo).Formula = "=SUM(V" & i & ":V" & (ultima_linha_arquivo - 1) & ")"
        ef.Worksheets(0).Cells("AB" & ultima_linha_arquivo).Formula = "=SUM(AB" & i & ":AB" & (ultima_linha_arquivo - 1) & ")"
        If AmostraPagaRetTotal Then
            ef.Worksheets(0).Cells("AC" & ultima_linha_arquivo).Formula = "=SUM(AC" & i & ":AC" & (ultima_linha_arquivo - 1) & ")"
            ef.Worksheets(0).Cells("AD" & ultima_linha_arquivo).Formula = "=SUM(AD" & i & ":AD" & (ultima_linha_arquivo - 1) & ")"
        End If


        ' deleta colunas desnecessárias
        For index As Integer = (vet_colunas_excel.Length - 1) To IIf(AmostraPagaRetTotal, 30, 28) Step -1
            ' Walking down from the last letter deletes right to left, so later names still match;
            ' this removes every column after AD, or after AB when a "Total" header was found.
            ef.Worksheets(0).Columns.Item(vet_colunas_excel(index)).Delete()
        Next

        If chkAjustarColunas.Checked Then
            ' Autofits A through AD, or A through AB, the same range kept by the deletion above.
            For index As Integer = 0 To IIf(AmostraPagaRetTotal, 29, 27)
                ef.Worksheets(0).Columns.Item(vet_colunas_excel(index)).AutoFit()
            Next
        End If

        Aguarde.Close()

        Try
            ' Every ".XLS", ".xls" or ".Xls" in the path is removed before the suffix is added, so
            ' "amostra.xls" is saved as "amostra (Baixa Automática).xls".
            ef.SaveXls(Replace(Replace(Replace(strAmostraAvc, ".XLS", ""), ".xls", ""), ".Xls", "") & " (Baixa Automática).xls")
            MsgBox("Concluído!", MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox("Ocorreu um erro ao salvar a planilha!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Private Sub btFechar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub frmGerarAvcPisCofins_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' Brings the owning form forward and releases this form's resources once it closes.
        Me.Owner.BringToFront()
        Me.Dispose()
    End Sub

    Private Sub frmGerarAvcPisCofins_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Control = True Then
            Select Case e.KeyCode
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Escape
                    e.SuppressKeyPress = True
                    ' Escape is routed through the close button so both paths share the same
                    ' closing logic.
                    btFechar.PerformClick()
            End Select
        End If
    End Sub

    Private Sub frmGerarAvcPisCofins_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Whether the form shows in the taskbar comes from the "sistema.forms.showInTaskbar"
        ' setting.
        Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Returns spreadsheet column letters by position: A–Z at indices 0–25, then AA, AB… from 26,
    ''' cut to 256 entries ending at IV, the .xls column limit.
    ''' </summary>
    Private Function CarregaVetorExcel() As String()
        Dim k As Integer
        Dim colunas_excel() As String

        k = 1
        ReDim colunas_excel(0)

        For x As Integer = 1 To 26
            ' Each pass grows the array by one slot, so it always has one spare slot past the
            ' index being written; the final ReDim trims that spare along with the surplus
            ' two-letter names.
            ReDim Preserve colunas_excel(IIf(colunas_excel.Length = 0, 0, colunas_excel.Length))
            colunas_excel(k - 1) = Chr(x + 64)
            k += 1
        Next

        For x As Integer = 1 To 26
            For w As Integer = 1 To 26
                ReDim Preserve colunas_excel(IIf(colunas_excel.Length = 0, 0, colunas_excel.Length))
                colunas_excel(k - 1) = Chr(x + 64) & Chr(w + 64)
                k += 1
            Next
        Next

        ReDim Preserve colunas_excel(255)

        Return colunas_excel
    End Function

    ''' <summary>
    ''' Returns "s" when the client with this ONS code has a nonzero retention rate; a zero rate or
    ''' a failed query yields an empty string.
    ''' </summary>
    Private Function TemRetencao(ByVal codigo_ons As Object) As String
        Dim strSQL As String = ""
        Dim rsFetch As New ADODB.Recordset

        strSQL = "SELECT IF(`aliquota_retencao` = 0, '', 's') AS `tem_retencao` "
        strSQL += "FROM " & strTabelaClientes & " "
        strSQL += "WHERE `codigo_ons` = " & codigo_ons & " "

        Select Case Consultar(strSQL, rsFetch)
            Case ""
                ' Only the first returned row is read; the function's return value is set here and
                ' returned when the Select ends.
                TemRetencao = rsFetch.Fields("tem_retencao").Value
                rsFetch.Close()
            ' On "-1" the recordset is closed before returning empty; other non-empty results
            ' return without closing it.
            Case "-1"
                rsFetch.Close()
                Return ""
            Case Else
                Return ""
        End Select
    End Function

    Private Sub btLocalizarAvc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btLocalizarAvc.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            txtCaminhoAvc.Text = OpenFileDialog1.FileName
        End If
    End Sub

End Class
