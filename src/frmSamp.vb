' Reads a month's non-cancelled invoices of type avc, groups their amounts by codigo_samp and by
' the first digit of codigo_ons, lists them as coded rows in lvSamp, and writes those rows to a
' semicolon-separated text file. Analisar fills the list and the total boxes and decides whether
' btExportar is enabled. Exportar reads only the list, so it needs an analysis first and relies on
' the column order Analisar builds (SubItems 1 to 7). Rows whose codigo_samp is LIVRE are summed
' rather than kept one by one, in both methods. The month picker, the optional concession combo
' and a folder kept in the current user's registry supply the inputs.
Imports System.IO

Public Class frmSamp
    ''' <summary>
    ''' These four fields hold the picker's month and year from before and after each change, so
    ''' dtpCompetencia_ValueChanged can spot a move between December and January. They start at
    ''' today's month and year, which is what the first change at load is compared against.
    ''' </summary>
    Dim anoAtual As Integer = Now.Year
    Dim anoAnterior As Integer = Now.Year
    Dim mesAtual As Integer = Now.Month
    Dim mesAnterior As Integer = Now.Month

    ''' <summary>
    ''' Shifts the stored values along, then corrects a month that moved between 12 and 1 without
    ''' the year following. Going from December of year Y to January of Y sets 1 January of Y+1
    ''' (anoAnterior + 1). The reverse move sets 1 December of the year before. The assignment
    ''' raises this event again, but by then mesAnterior equals the new month, so neither branch
    ''' fires and it does not loop. A real year change, such as December of Y to January of Y+1,
    ''' also ends on day 1.
    ''' </summary>
    Private Sub dtpCompetencia_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpCompetencia.ValueChanged
        mesAnterior = mesAtual
        mesAtual = dtpCompetencia.Value.Month
        anoAnterior = anoAtual
        anoAtual = dtpCompetencia.Value.Year
        If dtpCompetencia.Value.Month = 1 And mesAnterior = 12 Then
            dtpCompetencia.Value = DateSerial(anoAnterior + 1, 1, 1)
        ElseIf dtpCompetencia.Value.Month = 12 And mesAnterior = 1 Then
            dtpCompetencia.Value = DateSerial(anoAnterior - 1, 12, 1)
        End If
    End Sub

    ''' <summary>
    ''' Makes a value fit inside a single-quoted SQL literal. Nothing and DBNull give an empty
    ''' string. Backslashes are doubled, because they start escapes in MySQL-style literals, which
    ''' the backtick quoting in Analisar points to. Single quotes are doubled too, so d'agua becomes
    ''' d''agua and a\b becomes a\\b.
    ''' </summary>
    Private Function EscaparSQL(ByVal valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
        Return CStr(valor).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Rebuilds lvSamp and the total boxes for the chosen month. Each grouped query row can yield
    ''' up to five list rows of eight columns. These are the company name as item text, codigo_samp,
    ''' a pair of codes chosen by modalidade, a fixed 6, an amount code (11 revenue, 20 PIS+COFINS,
    ''' 21 CDE, 22 CCC, 23 PROINFA), a fixed 3 and the formatted amount. Exportar reads these
    ''' columns by index, so their order must stay as built here.
    ''' </summary>
    Private Sub Analisar()
        Dim strSQL As String = ""
        Dim rstRecordSet1 As New ADODB.Recordset
        Dim rstRecordSet2 As New ADODB.Recordset
        ' Geracao, Distribuicao, ExpImp and Livre split revenue by modalidade, and Geral adds
        ' revenue plus PIS+COFINS of every group. ReceitaLivre, PisCofinsLivre, CDE, CCC and
        ' Proinfa collect amounts only from groups whose codigo_samp is LIVRE, and they feed the
        ' summary rows after the loop.
        Dim dblTotalGeracao As Double = 0
        Dim dblTotalDistribuicao As Double = 0
        Dim dblTotalExpImp As Double = 0
        Dim dblTotalLivre As Double = 0
        Dim dblTotalPisCofins As Double = 0
        Dim dblTotalGeral As Double = 0
        Dim dblTotalReceitaLivre As Double = 0
        Dim dblTotalPisCofinsLivre As Double = 0
        Dim dblTotalCDE As Double = 0
        Dim dblTotalCCC As Double = 0
        Dim dblTotalProinfa As Double = 0
        ' Cleared whenever a group lacks codigo_samp, and again at the end if the list is empty;
        ' its final value becomes btExportar.Enabled.
        Dim blnExportar As Boolean = True

        'Inicialização do ListView
        lvSamp.Items.Clear()

        ' Gives one row per codigo_samp and first character of codigo_ons. modalidade is that
        ' character as an integer, so a codigo_ons starting with 3 gives modalidade 3. Revenue is
        ' rede basica plus fronteira, and CCC joins its isolado and interligado quotas. Only
        ' invoices in the picker's year and month are summed. The client table name comes from
        ' strTabelaClientes and is concatenated as it stands.
        strSQL = "SELECT CONVERT(LEFT(`cli`.`codigo_ons`, 1), SIGNED) AS `modalidade`, " & _
                 "`codigo_samp`, " & _
                 "`cli`.`codigo_ons` AS `codigo_ons`, " & _
                 "SUM(`valor_rede_basica` + `valor_rede_fronteira`) AS `valor_receita`, " & _
                 "SUM(`valor_quota_proinfa`) AS `valor_quota_proinfa`, " & _
                 "SUM(`valor_quota_ccc_isolado` + `valor_quota_ccc_interligado`) AS `valor_quota_ccc`, " & _
                 "SUM(`valor_quota_cde`) AS `valor_quota_cde`, " & _
                 "SUM(`valor_pis`) AS `valor_pis`, " & _
                 "SUM(`valor_cofins`) AS `valor_cofins` " & _
                 "FROM " & strTabelaClientes & " `cli`, " & _
                            "`faturas` `fat` " & _
                 "WHERE `fat`.`codigo_ons` = `cli`.`codigo_ons` " & _
                 "AND `fat`.`ano_fatura` = " & dtpCompetencia.Value.Year & " " & _
                 "AND `fat`.`mes_fatura` = " & dtpCompetencia.Value.Month & " " & _
                 "AND `fat`.`flag_cancelada` = 'N' " & _
                 "AND `fat`.`tipo_fatura` = 'avc' "
        ' Index 0 leaves every concession in. Any other choice restricts the invoices to the
        ' concession whose contrato equals the combo text, through a subquery on concessoes.
        If cbContratoConcessao.SelectedIndex > 0 Then
            strSQL = strSQL & "AND `fat`.`id_concessao` = (SELECT `id` " & _
                              "                            FROM `concessoes` " & _
                              "                            WHERE `contrato` = '" & EscaparSQL(cbContratoConcessao.Text) & "') "
        End If
        ' Grouping by the same expression that modalidade is built from gives each result row a
        ' single modalidade. ORDER BY codigo_samp fixes the order of rows in the list, and so
        ' which grouped row is current after the loop.
        strSQL = strSQL & "GROUP BY `codigo_samp`, LEFT(`cli`.`codigo_ons`, 1) " & _
                          "ORDER BY `codigo_samp` "
        ' An empty return from Consultar is taken as success, with rstRecordSet1 filled. On any
        ' other return the list stays empty, the totals below are written as zero and export ends
        ' disabled.
        If Consultar(strSQL, rstRecordSet1) = "" Then
            'Inicialização da barra de progresso
            pgb.Minimum = 0
            pgb.Value = pgb.Minimum
            ' The bar advances once per grouped row, not once per list row.
            pgb.Maximum = rstRecordSet1.RecordCount

            While Not rstRecordSet1.EOF
                ' DBNull.ToString gives an empty string, so a missing codigo_samp lands here. The
                ' row keeps an empty name and is still filled below with an empty code, export is
                ' blocked, and the user is told which codigo_ons lacks it.
                If String.IsNullOrEmpty(rstRecordSet1.Fields("codigo_samp").Value.ToString) Then
                    lvSamp.Items.Add("", 0)
                    blnExportar = False
                    MsgBox("O código SAMP do cliente " & rstRecordSet1.Fields("codigo_ons").Value & " não está cadastrado!", MsgBoxStyle.Exclamation)
                Else
                    If rstRecordSet1.Fields("codigo_samp").Value <> "LIVRE" Then
                        If rstRecordSet1.Fields("codigo_samp").Value = "" Then
                            blnExportar = False
                        End If
                        ' Looks up the name by codigo_samp; if several clients share the code, the
                        ' first record returned supplies the name.
                        strSQL = "SELECT `razao_social` "
                        strSQL = strSQL & "FROM " & strTabelaClientes & " "
                        strSQL = strSQL & "WHERE `codigo_samp` = '" & EscaparSQL(rstRecordSet1.Fields("codigo_samp").Value) & "' "
                        If Consultar(strSQL, rstRecordSet2) = "" Then
                            lvSamp.Items.Add(rstRecordSet2.Fields("razao_social").Value, 0)
                            rstRecordSet2.Close()
                        End If
                    Else
                        ' LIVRE records get no row of their own here: this one only takes the
                        ' columns below and is removed after them. Their revenue is summed into a
                        ' single row after the loop, and it still counts in the group totals below.
                        lvSamp.Items.Add("", 0)
                        dblTotalReceitaLivre = dblTotalReceitaLivre + rstRecordSet1.Fields("valor_receita").Value
                    End If
                End If
                ' From here on every column goes to the last row in the list, which is the one
                ' just added for this group.
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(rstRecordSet1.Fields("codigo_samp").Value.ToString)
                ' modalidade picks both the pair of codes in columns 2 and 3 and the revenue total
                ' that grows. 2 gives 12/5 and Distribuicao, 3 gives 9/5 and Geracao, and 4 or 6
                ' give 7/5 and ExpImp. Anything else, including 1 or 5, gives 6/1 and Livre. Every
                ' case also adds to Geral.
                Select Case rstRecordSet1.Fields("modalidade").Value
                    Case 2
                        lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("12")
                        lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("5")
                        dblTotalDistribuicao = dblTotalDistribuicao + rstRecordSet1.Fields("valor_receita").Value
                        dblTotalGeral = dblTotalGeral + rstRecordSet1.Fields("valor_receita").Value
                    Case 3
                        lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("9")
                        lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("5")
                        dblTotalGeracao = dblTotalGeracao + rstRecordSet1.Fields("valor_receita").Value
                        dblTotalGeral = dblTotalGeral + rstRecordSet1.Fields("valor_receita").Value
                    Case 4, 6
                        lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("7")
                        lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("5")
                        dblTotalExpImp = dblTotalExpImp + rstRecordSet1.Fields("valor_receita").Value
                        dblTotalGeral = dblTotalGeral + rstRecordSet1.Fields("valor_receita").Value
                    Case Else
                        lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                        lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("1")
                        dblTotalLivre = dblTotalLivre + rstRecordSet1.Fields("valor_receita").Value
                        dblTotalGeral = dblTotalGeral + rstRecordSet1.Fields("valor_receita").Value
                End Select

                ' Adds the fixed 6, amount code 11 for revenue and the fixed 3, then the revenue
                ' in the Standard format (grouped thousands, two decimals, following the current
                ' culture).
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("11")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("3")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(IIf(String.IsNullOrEmpty(rstRecordSet1.Fields("valor_receita").Value), 0, Format(rstRecordSet1.Fields("valor_receita").Value, "Standard")))
                If rstRecordSet1.Fields("codigo_samp").Value.ToString = "LIVRE" Then lvSamp.Items.RemoveAt(lvSamp.Items.Count - 1)
                EfeitoZebradoListView(lvSamp)

                ' A PIS+COFINS row appears only when their sum is positive; a zero sum adds
                ' neither a row nor any total. Example: PIS 10 and COFINS 46 give one row with
                ' code 20 and 56,00, and add 56 to both PisCofins and Geral.
                If rstRecordSet1.Fields("valor_pis").Value + rstRecordSet1.Fields("valor_cofins").Value > 0 Then
                    ' Unlike the revenue row, a missing codigo_samp here brings no message; the
                    ' revenue row of this same group has already shown one.
                    If IsDBNull(rstRecordSet1.Fields("codigo_samp").Value) Then
                        lvSamp.Items.Add("", 0)
                        blnExportar = False
                    Else
                        If rstRecordSet1.Fields("codigo_samp").Value <> "LIVRE" Then
                            If rstRecordSet1.Fields("codigo_samp").Value = "" Then
                                blnExportar = False
                            End If
                            strSQL = "SELECT `razao_social` "
                            strSQL = strSQL & "FROM " & strTabelaClientes & " "
                            strSQL = strSQL & "WHERE `codigo_samp` = '" & EscaparSQL(rstRecordSet1.Fields("codigo_samp").Value) & "' "
                            If Consultar(strSQL, rstRecordSet2) = "" Then
                                lvSamp.Items.Add(rstRecordSet2.Fields("razao_social").Value, 0)
                                rstRecordSet2.Close()
                            End If
                        Else
                            ' For LIVRE only the sum is kept, for the single PIS+COFINS summary
                            ' row after the loop; the row added here is removed at the end of this
                            ' block.
                            lvSamp.Items.Add("", 0)
                            dblTotalPisCofinsLivre = dblTotalPisCofinsLivre + (rstRecordSet1.Fields("valor_pis").Value + rstRecordSet1.Fields("valor_cofins").Value)
                        End If
                    End If
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(rstRecordSet1.Fields("codigo_samp").Value.ToString)
                    ' Uses the same modalidade codes as the revenue row, but nothing is added to
                    ' the modalidade totals here.
                    Select Case rstRecordSet1.Fields("modalidade").Value
                        Case 2
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("12")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("5")
                        Case 3
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("9")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("5")
                        Case 4, 6
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("7")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("5")
                        Case Else
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("1")
                    End Select

                    ' Counted for every group, LIVRE or not, before that group's row may be
                    ' removed.
                    dblTotalPisCofins = dblTotalPisCofins + (rstRecordSet1.Fields("valor_pis").Value + rstRecordSet1.Fields("valor_cofins").Value)
                    dblTotalGeral = dblTotalGeral + (rstRecordSet1.Fields("valor_pis").Value + rstRecordSet1.Fields("valor_cofins").Value)

                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("20")
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("3")
                    ' If either PIS or COFINS is DBNull, the column shows 0 rather than a partial
                    ' sum.
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(IIf(IsDBNull(rstRecordSet1.Fields("valor_pis").Value) Or IsDBNull(rstRecordSet1.Fields("valor_cofins").Value), 0, Format(rstRecordSet1.Fields("valor_pis").Value + rstRecordSet1.Fields("valor_cofins").Value, "Standard")))
                    If rstRecordSet1.Fields("codigo_samp").Value.ToString = "LIVRE" Then lvSamp.Items.RemoveAt(lvSamp.Items.Count - 1)
                    EfeitoZebradoListView(lvSamp)
                End If

                ' CDE, CCC and PROINFA follow the PIS+COFINS pattern with codes 21, 22 and 23, but
                ' they add to no on-screen total; only their LIVRE parts are kept, for the summary
                ' rows.
                If rstRecordSet1.Fields("valor_quota_cde").Value > 0 Then
                    If IsDBNull(rstRecordSet1.Fields("codigo_samp").Value) Then
                        lvSamp.Items.Add("", 0)
                        blnExportar = False
                    Else
                        If rstRecordSet1.Fields("codigo_samp").Value <> "LIVRE" Then
                            If rstRecordSet1.Fields("codigo_samp").Value = "" Then
                                blnExportar = False
                            End If
                            strSQL = "SELECT `razao_social` "
                            strSQL = strSQL & "FROM " & strTabelaClientes & " "
                            strSQL = strSQL & "WHERE `codigo_samp` = '" & EscaparSQL(rstRecordSet1.Fields("codigo_samp").Value) & "' "
                            If Consultar(strSQL, rstRecordSet2) = "" Then
                                lvSamp.Items.Add(rstRecordSet2.Fields("razao_social").Value, 0)
                                rstRecordSet2.Close()
                            End If
                        Else
                            lvSamp.Items.Add("", 0)
                            dblTotalCDE = dblTotalCDE + rstRecordSet1.Fields("valor_quota_cde").Value
                        End If
                    End If
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(rstRecordSet1.Fields("codigo_samp").Value.ToString)

                    Select Case rstRecordSet1.Fields("modalidade").Value
                        Case 2
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("12")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("5")
                        Case 3
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("9")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("5")
                        Case 4, 6
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("7")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("5")
                        Case Else
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("1")
                    End Select

                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("21")
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("3")
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(IIf(IsDBNull(rstRecordSet1.Fields("valor_quota_cde").Value), 0, Format(rstRecordSet1.Fields("valor_quota_cde").Value, "Standard")))
                    If rstRecordSet1.Fields("codigo_samp").Value.ToString = "LIVRE" Then lvSamp.Items.RemoveAt(lvSamp.Items.Count - 1)
                    EfeitoZebradoListView(lvSamp)
                End If

                ' Code 22. The amount already joins the isolado and interligado quotas from the
                ' query.
                If rstRecordSet1.Fields("valor_quota_ccc").Value > 0 Then
                    If IsDBNull(rstRecordSet1.Fields("codigo_samp").Value) Then
                        lvSamp.Items.Add("", 0)
                        blnExportar = False
                    Else
                        If rstRecordSet1.Fields("codigo_samp").Value <> "LIVRE" Then
                            If rstRecordSet1.Fields("codigo_samp").Value = "" Then
                                blnExportar = False
                            End If
                            strSQL = "SELECT `razao_social` "
                            strSQL = strSQL & "FROM " & strTabelaClientes & " "
                            strSQL = strSQL & "WHERE `codigo_samp` = '" & EscaparSQL(rstRecordSet1.Fields("codigo_samp").Value) & "' "
                            If Consultar(strSQL, rstRecordSet2) = "" Then
                                lvSamp.Items.Add(rstRecordSet2.Fields("razao_social").Value, 0)
                                rstRecordSet2.Close()
                            End If
                        Else
                            lvSamp.Items.Add("", 0)
                            dblTotalCCC = dblTotalCCC + rstRecordSet1.Fields("valor_quota_ccc").Value
                        End If
                    End If
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(rstRecordSet1.Fields("codigo_samp").Value.ToString)
                    Select Case rstRecordSet1.Fields("modalidade").Value
                        Case 2
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("12")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("5")
                        Case 3
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("9")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("5")
                        Case 4, 6
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("7")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("5")
                        Case Else
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("1")
                    End Select
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("22")
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("3")
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(IIf(IsDBNull(rstRecordSet1.Fields("valor_quota_ccc").Value), 0, Format(rstRecordSet1.Fields("valor_quota_ccc").Value, "Standard")))
                    If rstRecordSet1.Fields("codigo_samp").Value.ToString = "LIVRE" Then lvSamp.Items.RemoveAt(lvSamp.Items.Count - 1)
                    EfeitoZebradoListView(lvSamp)
                End If

                ' Code 23, the PROINFA quota. This is the last of the five rows a group can
                ' produce.
                If rstRecordSet1.Fields("valor_quota_proinfa").Value > 0 Then
                    If IsDBNull(rstRecordSet1.Fields("codigo_samp").Value) Then
                        lvSamp.Items.Add("", 0)
                        blnExportar = False
                    Else
                        If rstRecordSet1.Fields("codigo_samp").Value <> "LIVRE" Then
                            If rstRecordSet1.Fields("codigo_samp").Value = "" Then
                                blnExportar = False
                            End If
                            strSQL = "SELECT `razao_social` "
                            strSQL = strSQL & "FROM " & strTabelaClientes & " "
                            strSQL = strSQL & "WHERE `codigo_samp` = '" & EscaparSQL(rstRecordSet1.Fields("codigo_samp").Value) & "' "
                            If Consultar(strSQL, rstRecordSet2) = "" Then
                                lvSamp.Items.Add(rstRecordSet2.Fields("razao_social").Value, 0)
                                rstRecordSet2.Close()
                            End If
                        Else
                            lvSamp.Items.Add("", 0)
                            dblTotalProinfa = dblTotalProinfa + rstRecordSet1.Fields("valor_quota_proinfa").Value
                        End If
                    End If
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(rstRecordSet1.Fields("codigo_samp").Value.ToString)
                    Select Case rstRecordSet1.Fields("modalidade").Value
                        Case 2
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("12")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("5")
                        Case 3
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("9")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("5")
                        Case 4, 6
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("7")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("5")
                        Case Else
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                            lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("1")
                    End Select
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("23")
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("3")
                    lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(IIf(IsDBNull(rstRecordSet1.Fields("valor_quota_proinfa").Value), 0, Format(rstRecordSet1.Fields("valor_quota_proinfa").Value, "Standard")))
                    If rstRecordSet1.Fields("codigo_samp").Value.ToString = "LIVRE" Then lvSamp.Items.RemoveAt(lvSamp.Items.Count - 1)
                    EfeitoZebradoListView(lvSamp)
                End If
                ' One step per grouped row, taken after all of that group's list rows.
                pgb.Value += 1
                rstRecordSet1.MoveNext()
            End While
            ' After the loop the recordset is past its end. MovePrevious returns to the last
            ' grouped row, whose codigo_ons and codigo_samp give the name and code column of the
            ' summary rows below.
            rstRecordSet1.MovePrevious()

            ' One summary row per LIVRE amount kind, each only when its sum is positive, in the
            ' order 11, 20, 21, 22, 23 and with the fixed 6/1 pair. For example, two LIVRE groups
            ' with revenue 100 and 250 give one row of 350,00 with code 11. Exportar folds such a
            ' row into its LIVRE totals only when column 1 reads LIVRE, which here depends on the
            ' last grouped row's codigo_samp.
            If dblTotalReceitaLivre > 0 Then
                strSQL = "SELECT `razao_social` "
                strSQL = strSQL & "FROM " & strTabelaClientes & " "
                strSQL = strSQL & "WHERE `codigo_ons` = '" & EscaparSQL(rstRecordSet1.Fields("codigo_ons").Value) & "' "
                If Consultar(strSQL, rstRecordSet2) = "" Then
                    lvSamp.Items.Add(rstRecordSet2.Fields("razao_social").Value, 0)
                End If
                rstRecordSet2.Close()
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(rstRecordSet1.Fields("codigo_samp").Value.ToString)
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("1")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("11")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("3")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(Format(dblTotalReceitaLivre, "Standard"))
                EfeitoZebradoListView(lvSamp)
            End If

            ' PIS+COFINS of LIVRE groups as one row with code 20; the name again comes from the
            ' last grouped row's codigo_ons.
            If dblTotalPisCofinsLivre > 0 Then
                strSQL = "SELECT `razao_social` "
                strSQL = strSQL & "FROM " & strTabelaClientes & " "
                strSQL = strSQL & "WHERE `codigo_ons` = '" & EscaparSQL(rstRecordSet1.Fields("codigo_ons").Value) & "'"
                If Consultar(strSQL, rstRecordSet2) = "" Then
                    lvSamp.Items.Add(rstRecordSet2.Fields("razao_social").Value, 0)
                    rstRecordSet2.Close()
                End If
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(rstRecordSet1.Fields("codigo_samp").Value.ToString)
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("1")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("20")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("3")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(Format(dblTotalPisCofinsLivre, "Standard"))
                EfeitoZebradoListView(lvSamp)
            End If

            ' CDE quota of LIVRE groups as one row with code 21.
            If dblTotalCDE > 0 Then
                strSQL = "SELECT `razao_social` "
                strSQL = strSQL & "FROM " & strTabelaClientes & " "
                strSQL = strSQL & "WHERE `codigo_ons` = '" & EscaparSQL(rstRecordSet1.Fields("codigo_ons").Value) & "'"
                If Consultar(strSQL, rstRecordSet2) = "" Then
                    lvSamp.Items.Add(rstRecordSet2.Fields("razao_social").Value, 0)
                    rstRecordSet2.Close()
                End If
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(rstRecordSet1.Fields("codigo_samp").Value.ToString)
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("1")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("21")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("3")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(Format(dblTotalCDE, "Standard"))
                EfeitoZebradoListView(lvSamp)
            End If

            ' CCC quotas of LIVRE groups as one row with code 22.
            If dblTotalCCC > 0 Then
                strSQL = "SELECT `razao_social` "
                strSQL = strSQL & "FROM " & strTabelaClientes & " "
                strSQL = strSQL & "WHERE `codigo_ons` = '" & EscaparSQL(rstRecordSet1.Fields("codigo_ons").Value) & "'"
                If Consultar(strSQL, rstRecordSet2) = "" Then
                    lvSamp.Items.Add(rstRecordSet2.Fields("razao_social").Value, 0)
                    rstRecordSet2.Close()
                End If
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(rstRecordSet1.Fields("codigo_samp").Value.ToString)
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("1")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("22")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("3")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(Format(dblTotalCCC, "Standard"))
                EfeitoZebradoListView(lvSamp)
            End If

            ' PROINFA quota of LIVRE groups as one row with code 23.
            If dblTotalProinfa > 0 Then
                strSQL = "SELECT `razao_social` "
                strSQL = strSQL & "FROM " & strTabelaClientes & " "
                strSQL = strSQL & "WHERE `codigo_ons` = '" & EscaparSQL(rstRecordSet1.Fields("codigo_ons").Value) & "'"
                If Consultar(strSQL, rstRecordSet2) = "" Then
                    lvSamp.Items.Add(rstRecordSet2.Fields("razao_social").Value, 0)
                    rstRecordSet2.Close()
                End If
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(rstRecordSet1.Fields("codigo_samp").Value.ToString)
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("1")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("6")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("23")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add("3")
                lvSamp.Items(lvSamp.Items.Count - 1).SubItems.Add(Format(dblTotalProinfa, "Standard"))
                EfeitoZebradoListView(lvSamp)
            End If
        End If
        ' The boxes show only revenue by modalidade, PIS+COFINS, and their sum. For example,
        ' revenue 1000 with modalidade 2 plus PIS 10 and COFINS 46 shows Distribuicao 1.000,00,
        ' PisCofins 56,00 and Geral 1.056,00 under a comma-decimal culture. CDE, CCC and PROINFA
        ' appear only in the list.
        txtTotalGeracao.Text = Format(dblTotalGeracao, "Standard")
        txtTotalDistribuicao.Text = Format(dblTotalDistribuicao, "Standard")
        txtTotalExpImp.Text = Format(dblTotalExpImp, "Standard")
        txtTotalLivre.Text = Format(dblTotalLivre, "Standard")
        txtTotalPisCofins.Text = Format(dblTotalPisCofins, "Standard")
        txtTotalGeral.Text = Format(dblTotalGeral, "Standard")

        ' Export needs at least one list row and no group without codigo_samp.
        If lvSamp.Items.Count = 0 Then
            blnExportar = False
        End If
        btExportar.Enabled = blnExportar
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Requires an owner. Me.Owner is Nothing when the form was shown without one, and this line
    ''' then throws a NullReferenceException.
    ''' </summary>
    Private Sub frmSamp_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Owner.Enabled = True
        Me.Owner.BringToFront()
    End Sub

    ''' <summary>
    ''' Writes lvSamp to a text file: one line per non-LIVRE row, then one line per positive LIVRE
    ''' total, with fields separated by semicolons. It reads only the list, so the file reflects the
    ''' last analysis even if the picker or combo has changed since.
    ''' </summary>
    Private Sub Exportar()
        Dim file As StreamWriter
        Dim dblTotalSVA As Double = 0
        Dim dblTotalCDE As Double = 0
        Dim dblTotalProinfa As Double = 0
        Dim dblTotalCCC As Double = 0
        Dim dblTotalPisCofins As Double = 0
        Dim i As Integer = 0

        ' A missing or vanished folder opens the folder dialog but writes nothing; the user has to
        ' press export again after choosing.
        If txtCaminhoArq.Text = "" Then
            MsgBox("Por favor, informe o caminho para exportação do arquivo texto!", MsgBoxStyle.Exclamation)
            btPesquisarArquivo.PerformClick()
        Else
            If Directory.Exists(txtCaminhoArq.Text) = False Then
                MsgBox("O caminho selecionado não existe ou não está mais disponível!" & vbCrLf & vbCrLf & _
                       "Por favor, selecione um caminho válido.", MsgBoxStyle.Exclamation)
                btPesquisarArquivo.PerformClick()
            Else
                Dim frmaguarde As New frmAguarde

                frmaguarde.Show(Me)

                ' The name is SAMP_, strNomeEmpresa in upper case, an underscore, the competencia
                ' as yyyy-MM and .txt, so company abc gives SAMP_ABC_ followed by year, hyphen and
                ' two-digit month. An existing file of that name is overwritten.
                file = New StreamWriter(txtCaminhoArq.Text & "\SAMP_" & UCase(strNomeEmpresa) & "_" & Format(dtpCompetencia.Value, "yyyy-MM") & ".txt")

                pgb.Minimum = 0
                ' Here the bar runs over list indices 0 to Count - 1, unlike Analisar, which
                ' counts grouped rows.
                pgb.Maximum = lvSamp.Items.Count - 1
                pgb.Value = 0

                For i = 0 To lvSamp.Items.Count - 1
                    ' Columns 1 to 7 become the line. CDbl parses the formatted amount back in the
                    ' current culture, and concatenation writes it without grouping, so 1.234,50
                    ' under a comma-decimal culture becomes 1234,5.
                    If lvSamp.Items(i).SubItems(1).Text <> "LIVRE" Then
                        file.WriteLine(lvSamp.Items(i).SubItems(1).Text & ";" & _
                                       lvSamp.Items(i).SubItems(2).Text & ";" & _
                                       lvSamp.Items(i).SubItems(3).Text & ";" & _
                                       lvSamp.Items(i).SubItems(4).Text & ";" & _
                                       lvSamp.Items(i).SubItems(5).Text & ";" & _
                                       lvSamp.Items(i).SubItems(6).Text & ";" & _
                                       CDbl(lvSamp.Items(i).SubItems(7).Text))
                    Else
                        ' LIVRE rows are summed by the amount code in column 5. Any code other
                        ' than 20 to 23, which among the codes Analisar produces means 11, goes to
                        ' dblTotalSVA. The cell text is turned into a Double implicitly, in the
                        ' current culture.
                        Select Case lvSamp.Items(i).SubItems(5).Text
                            Case "20"
                                dblTotalPisCofins = dblTotalPisCofins + lvSamp.Items(i).SubItems(7).Text
                            Case "21"
                                dblTotalCDE = dblTotalCDE + lvSamp.Items(i).SubItems(7).Text
                            Case "22"
                                dblTotalCCC = dblTotalCCC + lvSamp.Items(i).SubItems(7).Text
                            Case "23"
                                dblTotalProinfa = dblTotalProinfa + lvSamp.Items(i).SubItems(7).Text
                            Case Else
                                dblTotalSVA = dblTotalSVA + lvSamp.Items(i).SubItems(7).Text
                        End Select
                    End If
                    pgb.Value = i
                    ' DoEvents lets the progress bar and the wait form repaint during the loop.
                    Application.DoEvents()
                Next i

                ' Each positive LIVRE total becomes one line with 0 in place of codigo_samp and
                ' the fixed fields around its code. For example, LIVRE revenue of 350 is written
                ' as 0;6;1;6;11;3;350.
                If dblTotalSVA > 0 Then
                    file.WriteLine("0" & ";" & _
                                   "6" & ";" & _
                                   "1" & ";" & _
                                   "6" & ";" & _
                                   "11" & ";" & _
                                   "3" & ";" & _
                                   dblTotalSVA)
                End If

                If dblTotalPisCofins > 0 Then
                    file.WriteLine("0" & ";" & _
                                   "6" & ";" & _
                                   "1" & ";" & _
                                   "6" & ";" & _
                                   "20" & ";" & _
                                   "3" & ";" & _
                                   dblTotalPisCofins)
                End If

                If dblTotalCDE > 0 Then
                    file.WriteLine("0" & ";" & _
                                   "6" & ";" & _
                                   "1" & ";" & _
                                   "6" & ";" & _
                                   "21" & ";" & _
                                   "3" & ";" & _
                                   dblTotalCDE)
                End If

                If dblTotalCCC > 0 Then
                    file.WriteLine("0" & ";" & _
                                   "6" & ";" & _
                                   "1" & ";" & _
                                   "6" & ";" & _
                                   "22" & ";" & _
                                   "3" & ";" & _
                                   dblTotalCCC)
                End If

                If dblTotalProinfa > 0 Then
                    file.WriteLine("0" & ";" & _
                                   "6" & ";" & _
                                   "1" & ";" & _
                                   "6" & ";" & _
                                   "23" & ";" & _
                                   "3" & ";" & _
                                   dblTotalProinfa)
                End If

                ' Closing flushes the writer, so the success message appears only once the file is
                ' complete.
                file.Close()
                frmaguarde.Close()
                MsgBox("Arquivo gerado com sucesso!", MsgBoxStyle.Information)
                pgb.Value = 0
            End If
        End If
    End Sub

    Private Sub btExportar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btExportar.Click
        Exportar()
    End Sub

    ''' <summary>
    ''' The wait form stays up while Analisar runs on the UI thread. The completion message appears
    ''' whether or not the query succeeded.
    ''' </summary>
    Private Sub btAnalisar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAnalisar.Click
        Dim frmaguarde As New frmAguarde

        frmaguarde.Show(Me)
        Analisar()
        frmaguarde.Close()

        MsgBox("Análise concluída", MsgBoxStyle.Information)
    End Sub

    Private Sub frmSamp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control = True Then
            Select Case e.KeyCode

            End Select
        Else
            ' Escape is swallowed so the focused control does not also handle it, then the form
            ' closes through btFechar's click handler.
            Select Case e.KeyCode
                Case Keys.Escape
                    e.SuppressKeyPress = True
                    btFechar.PerformClick()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Limpar runs before the picker is set, and the picker assignment at the end raises
    ''' dtpCompetencia_ValueChanged.
    ''' </summary>
    Private Sub frmSamp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
        Me.BringToFront()
        Limpar()
        ' SetWindowTheme with the explorer class gives the list view the Windows Explorer visual
        ' style.
        SetWindowTheme(lvSamp.Handle, "explorer", Nothing)
        ' Reads the value that btPesquisarArquivo writes under the UCase name (value names are
        ' case-sensitive under Mono). If the key itself is absent, GetValue returns Nothing and the
        ' box stays empty.
        txtCaminhoArq.Text = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\New Service System\" & nomeSistema, "caminhoArquivoSamp" & UCase(strNomeEmpresa), "")
        ' Defaults to the first day of the previous month. DateSerial rolls month 0 back, so in
        ' January this gives 1 December of the previous year. ValueChanged then sees a move from 1
        ' to 12 and assigns that same date, so nothing changes.
        dtpCompetencia.Value = DateSerial(Now.Year, Now.Month - 1, 1)
    End Sub

    ''' <summary>
    ''' Resets the screen to its state before any analysis, and export stays off until Analisar
    ''' enables it. The zero texts are fixed comma-decimal strings, unlike the culture-dependent
    ''' Format output Analisar writes later.
    ''' </summary>
    Private Sub Limpar()
        FillComboConcessoes(cbContratoConcessao, True)
        btExportar.Enabled = False
        lvSamp.Items.Clear()
        txtTotalDistribuicao.Text = "0,00"
        txtTotalExpImp.Text = "0,00"
        txtTotalGeracao.Text = "0,00"
        txtTotalGeral.Text = "0,00"
        txtTotalLivre.Text = "0,00"
        txtTotalPisCofins.Text = "0,00"
    End Sub

    Private Sub btFechar_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The chosen folder is saved under a value name ending in the upper-case strNomeEmpresa, so
    ''' each company keeps its own export folder. Cancelling the dialog changes nothing.
    ''' </summary>
    Private Sub btPesquisarArquivo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisarArquivo.Click
        If fbd.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtCaminhoArq.Text = fbd.SelectedPath
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\New Service System\" & nomeSistema, "caminhoArquivoSamp" & UCase(strNomeEmpresa), txtCaminhoArq.Text)
        End If
    End Sub

End Class
