' Builds accounting entries from pending invoices or received payments for a chosen period and
' sends them to accounting. Analisar is always the first step: it queries the database, fills
' listLanctos with one row per invoice, parcel or invoice-type group, and posts every amount into
' listTotaisPorConta through AddLancto. Only if the lote check passes and credits equal debits
' does it enable the export button. Exportar then reads the sub-item columns Analisar wrote and
' passes them to the posting routines, so the column layout in both methods must stay in step.
' Switching between invoicing and receipts calls LimparCampos, which clears the lists and disables
' export.
Imports ADODB

Public Class frmIntegracaoContabilidadeLancto

    Dim sqlPrincipal As String              ' ** Texto sql principal utilizado no formulário.
    Dim DataLancto As Date                  ' ** Data dos lançamentos.
    Dim anoAtual As Integer = Now.Year      ' ** Para controlar a passagem de ano ao alterar o periodo com as setas.
    Dim anoAnterior As Integer = Now.Year   ' ** Para controlar a passagem de ano ao alterar o periodo com as setas.
    Dim mesAtual As Integer = Now.Month     ' ** Para controlar o mes ao alterar o periodo com as setas.
    Dim mesAnterior As Integer = Now.Month  ' ** Para controlar o mes ao alterar o periodo com as setas.

#Region " Métodos  + Rotinas "

    ''' <summary>
    ''' Handles months that wrap across a year on the competence picker. The handler records the
    ''' previous and current month and year before it tests them. Example: the picker shows December
    ''' of year Y and the user steps up to January, still in year Y. mesAnterior becomes 12, so the
    ''' value is moved to January of Y+1. Setting Value raises this event again, but mesAnterior is
    ''' then 1, so neither branch runs a second time. A step from January down to December moves
    ''' back one year in the same way.
    ''' </summary>
    Private Sub dtpCompetencia_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpCompetencia.ValueChanged

        ' // USO:         Utilizado dentro do evento value_changed do controle.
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
    ''' Resets the form to its state before any analysis. Export stays disabled until Analisar runs
    ''' again. Each radio-button change and each successful export calls this.
    ''' </summary>
    Private Sub LimparCampos()

        btAnalisar.Enabled = True
        btExportar.Enabled = False

        If rbFaturamento.Checked = True Then
            ' DateSerial rolls month 0 back to December of the previous year, so in January this
            ' still selects the month before.
            dtpCompetencia.Value = DateSerial(Now.Year, Now.Month - 1, 1)
        Else
            dtInicial.Value = DateSerial(Now.Year, Now.Month, 1)
            ' DaysInMonth gives the last day of the current month, so the default receipt range
            ' covers the whole month, including 29 February in leap years.
            dtFinal.Value = DateSerial(Now.Year, Now.Month, DateTime.DaysInMonth(Now.Year, Now.Month))
        End If

        sqlPrincipal = ""
        pgb.Visible = False
        listLanctos.Items.Clear()
        listTotaisPorConta.Items.Clear()
        txtTotalDebito.Text = "0,00"
        txtTotalCredito.Text = "0,00"

    End Sub

    ''' <summary>
    ''' Sends the analysed entries to accounting. It reads the mode setting and then checks that
    ''' every totalled account exists. It then calls one posting routine per row, and finally clears
    ''' the form, so a new export needs a new analysis. If the setting cannot be read, or if any
    ''' account is missing, it closes the wait window and returns before anything is posted.
    ''' </summary>
    Protected Overridable Sub Exportar()

        ' // USO:         Utilizado na rotina de exportação de dados.
        ' // PARÂMETROS:  nenhum.
        ' // RETORNO:     nenhum.
        ' 
        Dim contabilizarAnalitico As Boolean

        pgb.Minimum = 0
        ' The progress bar advances once per posted row, sized on the checked rows.
        pgb.Maximum = listLanctos.CheckedItems.Count
        pgb.Value = pgb.Minimum
        pgb.Visible = True
        Dim Aguarde As New frmAguarde
        Aguarde.Show(Me)

        Try
            ' A failure reading this setting is treated here as a missing setting and aborts the
            ' export. Analisar creates the setting when it is missing, so analysing first avoids
            ' this path.
            contabilizarAnalitico = GetConfig("contabilizacao.faturamento.contabilizarAnalitico", Nothing, False)
        Catch ex As Exception
            MsgBox("Ocorreu um erro ao ler o parâmetro de contabilização!" & _
                vbNewLine & vbNewLine & _
                "O parâmetro ""contabilizacao.faturamento.contabilizarAnalitico"" não foi encontrado!", _
                MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Aguarde.Close()
            Exit Sub
        End Try

        ' Every account must be in the accounting chart before any entry is sent. The RM file goes
        ' to another system, which keeps its own chart.
        If ArquivoRm Is Nothing Then
            For Each contaTotal As ListViewItem In listTotaisPorConta.Items
                ' After Analisar, each total row reads "account - name", so splitting on " - "
                ' gives back the bare account code that the accounting chart is searched for.
                If Not Verifica_Conta_Existe(Split(contaTotal.Text, " - ")(0)) Then
                    Aguarde.Close()
                    Exit Sub
                End If
            Next
        End If

        ' Synthetic mode covers invoicing only, so receipts are always sent one checked row at a
        ' time.
        If contabilizarAnalitico Or rbArrecadacao.Checked Then
            ' Analytical invoicing: column 2 of each checked row holds id_fatura, and each checked
            ' row is posted as one invoice.
            If rbFaturamento.Checked Then
                For Each lancto As ListViewItem In listLanctos.CheckedItems
                    ContabilizarFatura(lancto.SubItems(2).Text)
                    pgb.PerformStep()
                Next
            Else
                For Each lancto As ListViewItem In listLanctos.CheckedItems
                    ' Receipts pass the zero-padded invoice number, the parcel and the sub-parcel,
                    ' which are columns 2, 3 and 4 as written by Analisar.
                    ContabilizarRecebimento(lancto.SubItems(2).Text, lancto.SubItems(3).Text, lancto.SubItems(4).Text)
                    pgb.PerformStep()
                Next
            End If
        Else
            If rbFaturamento.Checked Then
                ' Synthetic rows have no checkboxes, so every grouped row is posted, not only
                ' checked ones.
                For Each lancto As ListViewItem In listLanctos.Items
                    ' In synthetic mode, Analisar writes these columns: 10 concession, 7 invoice
                    ' type, 11 lote, 8 and 9 the AVC number and date, 12 COFINS, 13 PIS and 5 the
                    ' summed total. Reordering the columns in Analisar requires the same change
                    ' here.
                    ContabilizarFaturaSintetico(lancto.SubItems(10).Text, lancto.SubItems(7).Text, lancto.SubItems(11).Text, lancto.SubItems(8).Text, lancto.SubItems(9).Text, lancto.SubItems(12).Text, lancto.SubItems(13).Text, lancto.SubItems(5).Text)
                    pgb.PerformStep()
                Next
            End If
        End If

        Aguarde.Close()
        MsgBox("Exportação concluída com sucesso!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
        LimparCampos()

    End Sub

    ''' <summary>
    ''' Queries the pending records for the selected mode and period and fills the entry list. For
    ''' each record it posts matching credit and debit amounts into the per-account totals. It then
    ''' lists already exported items and decides whether export may be enabled. The query depends on
    ''' three inputs: the radio buttons, the competence or date range, and the concession combo.
    ''' </summary>
    Private Sub Analisar()

        ' // USO:         Utilizado para analisar os lançamentos pendentes e totalizá-los por conta.
        ' // PARÂMETROS:  nenhum.
        ' // RETORNO:     nenhum.
        '
        Dim strSqlRs As String = ""
        Dim strRet As String = ""
        Dim rsConsulta As New Recordset
        Dim strSqlRsImp As String = ""
        Dim rsImposto As New Recordset
        Dim sqlRsConcessao As String = ""
        Dim rsConcessao As New Recordset
        Dim dataLote As Date = Nothing
        Dim valorConta As Double = 0
        Dim valorCredRB As Double = 0
        Dim valorDebRB As Double = 0
        Dim valorCredCsll As Double = 0
        Dim valorCredIrrf As Double = 0
        Dim valorCredPis As Double = 0
        Dim valorDebPis As Double = 0
        Dim valorCredCofins As Double = 0
        Dim valorDebCofins As Double = 0
        Dim contaCreditoCsll As String = ""
        Dim contaCreditoIrrf As String = ""
        Dim contaCreditoPis As String = ""
        Dim contaCreditoCofins As String = ""

        ' AddLancto adds to these boxes, so they must start at zero for each analysis; the lists
        ' are cleared further down for the same reason.
        txtTotalDebito.Text = "0,00"
        txtTotalCredito.Text = "0,00"

        ' // Verifica se a contabilização deve ser feita de forma sintética.
        Dim contabilizarAnalitico As Boolean = False
        Try
            contabilizarAnalitico = GetConfig("contabilizacao.faturamento.contabilizarAnalitico", Nothing, False)
        Catch ex As Exception

            ' When the setting is missing, the user's answer creates it. Answering Yes selects
            ' synthetic mode, which stores False for the analytical flag. Answering No keeps
            ' analytical mode.
            If MsgBox("A partir da versão 1.0.8.9 a contabilização do faturamento poderá ser feita de forma sintética, ou seja, será feito somente um lançamento de crédito e um de débito por tipo de fatura. Optando por este modo de contabilização, o estorno, quando necessário, deverá ser feito manualmente através do sistema contábil. A rotina de estorno continuará funcionando no Fat-T, porém servirá apenas para marcar a fatura como pendente de exportação, permitindo que ela seja exportada novamente. Este recurso está disponível apenas para a contabilização do faturamento." & vbCrLf & vbCrLf & "Deseja habilitar o recurso de contabilização sintética?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "A T E N Ç Ã O") = vbYes Then
                contabilizarAnalitico = False
            Else
                contabilizarAnalitico = True
            End If

            SetConfig("contabilizacao.faturamento.contabilizarAnalitico", "Boolean", contabilizarAnalitico.ToString, "True", "Indica se o faturamento deve ser contabilizado de forma analítica ou de forma sintética.", 0)

        End Try

        If rbFaturamento.Checked Then
            ' Checkboxes appear only for analytical invoicing and for receipts. Synthetic groups
            ' cannot be selected one by one, because Exportar posts every grouped row.
            listLanctos.CheckBoxes = contabilizarAnalitico
        Else
            listLanctos.CheckBoxes = True
        End If

        ' // A partir da versão 2.2.1 verficamos se o parâmetro relacionado à contabilização do PIS e COFINS está configurado (tudo bem que não deu tempo de remover a contabilização do PIS e COFINS...)
        Dim contabilizarPisCofins As Boolean = False
        Try
            ' If this setting is missing, it is created as False and the local flag stays False,
            ' so PIS and COFINS are not posted in this run.
            contabilizarPisCofins = GetConfig("contabilizacao.contabilizarPisCofins", Nothing, False)
        Catch ex As Exception
            SetConfig("contabilizacao.contabilizarPisCofins", "Boolean", "False", "False", "Indica se os valores de PIS e COFINS sobre a receita devem ser contabilizados.", 1)
        End Try

        ' // Rotina Faturamento
        If rbFaturamento.Checked Then

            If contabilizarAnalitico Then
                strSqlRs = "SELECT * "
                strSqlRs = strSqlRs & "FROM `faturas` `f`, " & strTabelaClientes & " `c` "
                strSqlRs = strSqlRs & "WHERE `f`.`codigo_ons` = `c`.`codigo_ons` "
                ' Only invoices of the competence month that are not cancelled and not yet
                ' exported are selected.
                strSqlRs = strSqlRs & "AND `f`.`data_exportacao_contabil` IS NULL "
                strSqlRs = strSqlRs & "AND `f`.`flag_cancelada` = 'N' "
                strSqlRs = strSqlRs & "AND `f`.`mes_fatura` = " & Me.dtpCompetencia.Value.Month & " "
                strSqlRs = strSqlRs & "AND `f`.`ano_fatura` = " & Me.dtpCompetencia.Value.Year & " "
                ' // Se a opção de concessão estiver habilitada então o filtro é aplicado.
                If cbContratoConcessao.SelectedIndex > 0 Then
                    strSqlRs = strSqlRs & "AND `id_concessao` = " & txtCodigoConcessao.Text & " "
                End If
                strSqlRs = strSqlRs & "ORDER BY `id_fatura` "
            Else
                ' One row per invoice type and concession, with COFINS, PIS and total summed. The
                ' lote is the month padded to two digits followed by the year; for example, month
                ' 3 gives "03" and then the four-digit year.
                strSqlRs = "SELECT `mes_fatura`, `ano_fatura`, `id_concessao`, CONVERT(CONCAT(LPAD(`mes_fatura`, 2, '0'), `ano_fatura`) USING utf8) AS `lote`, `tipo_fatura`, `data_emissao`, `avc_data`, `avc_numero`, SUM(`valor_cofins`) AS `valor_cofins`, SUM(`valor_pis`) AS `valor_pis`, SUM(`valor_total`) AS `valor_total` "
                strSqlRs = strSqlRs & "FROM `faturas` `f`, " & strTabelaClientes & " `c` "
                strSqlRs = strSqlRs & "WHERE `f`.`codigo_ons` = `c`.`codigo_ons` "
                strSqlRs = strSqlRs & "AND `f`.`data_exportacao_contabil` IS NULL "
                strSqlRs = strSqlRs & "AND `f`.`flag_cancelada` = 'N' "
                strSqlRs = strSqlRs & "AND `f`.`mes_fatura` = " & Me.dtpCompetencia.Value.Month & " "
                strSqlRs = strSqlRs & "AND `f`.`ano_fatura` = " & Me.dtpCompetencia.Value.Year & " "
                If cbContratoConcessao.SelectedIndex > 0 Then
                    strSqlRs = strSqlRs & "AND `id_concessao` = " & txtCodigoConcessao.Text & " "
                End If
                strSqlRs = strSqlRs & "GROUP BY `tipo_fatura`, `id_concessao` "
                strSqlRs = strSqlRs & "ORDER BY `tipo_fatura`, `id_concessao` "
            End If

        ' // Rotina Arrecadacao
        Else
            ' Receipts join clients, invoices, parcels and banks. The bank id is selected as
            ' conta_banco, which later forms the bank debit account. Only parcels paid in the date
            ' range and not yet exported are read.
            strSqlRs = "SELECT `c`.`codigo_ons`, `sigla`, `id_concessao`, `p`.`id_fatura`, `id_parcela`, `id_sub_parcela`, `valor_parcela`, `data_pagamento`, `valor_pago`, `valor_retido`, `aliquota_retencao`, `b`.`id` AS `conta_banco`, `b`.`nome` AS `nome_banco`, `tipo_fatura` "
            strSqlRs = strSqlRs & "FROM " & strTabelaClientes & " `c`, `faturas` `f`, `faturas_det` `p`, `bancos` `b` "
            strSqlRs = strSqlRs & "WHERE `c`.`codigo_ons` = `f`.`codigo_ons` "
            strSqlRs = strSqlRs & "AND `f`.`id_fatura` = `p`.`id_fatura` "
            strSqlRs = strSqlRs & "AND `p`.`conta_contabil` = `b`.`id` "
            strSqlRs = strSqlRs & "AND `p`.`data_exportacao_contabil` IS NULL "
            strSqlRs = strSqlRs & "AND `data_pagamento` BETWEEN '" & Format(dtInicial.Value, "yyyy-MM-dd") & "' AND '" & Format(dtFinal.Value, "yyyy-MM-dd") & "' "
            If cbContratoConcessao.SelectedIndex > 0 Then
                strSqlRs = strSqlRs & "AND `id_concessao` = " & txtCodigoConcessao.Text & " "
            End If
            strSqlRs = strSqlRs & "ORDER BY `id_fatura`, `id_parcela`, `id_sub_parcela` "
        End If

        ' // Limpando as telas.
        listLanctos.Items.Clear()
        listTotaisPorConta.Items.Clear()
        sqlPrincipal = strSqlRs ' // Define o sqlPrincipal para renderizar as informações do grid.
        ' As handled here, Consultar returns an empty string on success, "-1" when there is
        ' nothing to read, and otherwise an error message that aborts the analysis.
        strRet = Consultar(strSqlRs, rsConsulta)

        Select Case strRet
            Case ""
                ' // Sem erros
            Case "-1"
                ' // Nada a fazer.
            Case Else
                MsgBox("Ocorreu um erro ao consultar os dados para exportação!" & vbNewLine & vbNewLine & strRet, _
                    MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                Exit Sub
        End Select

        ' With no records, the loops are skipped but the exported list and the "no entries"
        ' message still run below.
        If rsConsulta.RecordCount > 0 Then

            Dim ConsultandoDados As New frmAguarde
            ConsultandoDados.Show(Me)
            pgb.Visible = True
            pgb.Value = 0
            pgb.Minimum = 0
            pgb.Maximum = rsConsulta.RecordCount

            If rbFaturamento.Checked Then

                Do While Not rsConsulta.EOF

                    ' // A data serve para informar o período (mes e ano) das faturas no lote de exportação.
                    dataLote = DateSerial(rsConsulta.Fields("ano_fatura").Value, rsConsulta.Fields("mes_fatura").Value, 1)

                    ' // A visualização será feita apenas se a contabilização for analítica.
                    If contabilizarAnalitico Then

                        listLanctos.Items.Add(rsConsulta.Fields("codigo_ons").Value)
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(rsConsulta.Fields("sigla").Value)
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(rsConsulta.Fields("id_fatura").Value)
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add("-") ' // Parcela
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add("-") ' // SubParcela
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(Format(rsConsulta.Fields("valor_total").Value, "Standard")) ' //valor
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add("-") ' // Data de Pagamento
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(UCase(rsConsulta.Fields("tipo_fatura").Value.ToString)) ' // Tipo de Fatura

                    Else

                        ' A synthetic row has no single client or invoice, so placeholders fill
                        ' columns 0 to 4 and 6. This keeps the extra columns at the fixed indexes
                        ' that Exportar reads.
                        listLanctos.Items.Add("0000")
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add("-") ' // Cliente
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add("-") ' // Fatura
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add("-") ' // Parcela
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add("-") ' // SubParcela
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(Format(rsConsulta.Fields("valor_total").Value, "Standard")) ' //valor
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add("-") ' // Data de Pagamento
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(UCase(rsConsulta.Fields("tipo_fatura").Value.ToString)) ' // Tipo de Fatura
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(rsConsulta.Fields("avc_numero").Value) ' // Avc Número
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(rsConsulta.Fields("avc_data").Value) ' // Avc Data
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(rsConsulta.Fields("id_concessao").Value) ' // Concessão
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(rsConsulta.Fields("lote").Value.ToString) ' // Lote
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(rsConsulta.Fields("valor_cofins").Value) ' // Valor Cofins
                        listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(rsConsulta.Fields("valor_pis").Value) ' // Valor PIS

                    End If

                    listLanctos.Items(listLanctos.Items.Count - 1).Checked = True
                    EfeitoZebradoListView(listLanctos)
                    ' Invoicing posts the same total as both a credit and a debit, so each row
                    ' stays balanced on its own.
                    valorCredRB = rsConsulta.Fields("valor_total").Value
                    valorDebRB = rsConsulta.Fields("valor_total").Value
                    If contabilizarPisCofins Then
                        valorCredPis = rsConsulta.Fields("valor_pis").Value
                        valorDebPis = valorCredPis
                        valorCredCofins = rsConsulta.Fields("valor_cofins").Value
                        valorDebCofins = valorCredCofins
                    End If

                    sqlRsConcessao = "SELECT * "
                    sqlRsConcessao = sqlRsConcessao & "FROM `concessoes` "
                    ' The concession record supplies the account codes; it is read again for every
                    ' row because rows can belong to different concessions.
                    sqlRsConcessao = sqlRsConcessao & "WHERE `id` = " & rsConsulta.Fields("id_concessao").Value & " "
                    Consultar(sqlRsConcessao, rsConcessao)

                    ' // Descobrindo as contas de débito e de crédito que podem variar de acordo com o tipo de fatura.
                    If valorCredRB > 0 Then
                        ' Invoice types are matched in lower case; a type outside these four posts
                        ' no credit or debit for the row.
                        Select Case rsConsulta.Fields("tipo_fatura").Value
                            Case "avc"
                                AddLancto(rsConcessao.Fields("conta_fat_cred_rede_basica").Value, valorCredRB, "C")
                            Case "cct"
                                AddLancto(rsConcessao.Fields("conta_fat_cred_cct").Value, valorCredRB, "C")
                            Case "juros"
                                AddLancto(rsConcessao.Fields("conta_fat_cred_juros").Value, valorCredRB, "C")
                            Case "avulsa"
                                AddLancto(rsConcessao.Fields("conta_fat_cred_avulsa").Value, valorCredRB, "C")
                        End Select
                    End If
                    If valorDebRB > 0 Then
                        Select Case rsConsulta.Fields("tipo_fatura").Value
                            Case "avc"
                                AddLancto(rsConcessao.Fields("conta_fat_deb_rede_basica").Value, valorDebRB, "D")
                            Case "cct"
                                AddLancto(rsConcessao.Fields("conta_fat_deb_cct").Value, valorDebRB, "D")
                            Case "juros"
                                AddLancto(rsConcessao.Fields("conta_fat_deb_juros").Value, valorDebRB, "D")
                            Case "avulsa"
                                AddLancto(rsConcessao.Fields("conta_fat_deb_avulsa").Value, valorDebRB, "D")
                        End Select
                    End If
                    If contabilizarPisCofins Then
                        If valorCredPis > 0 Then
                            AddLancto(rsConcessao.Fields("conta_fat_cred_pis").Value, valorCredPis, "C")
                        End If
                        If valorDebPis > 0 Then
                            AddLancto(rsConcessao.Fields("conta_fat_deb_pis").Value, valorDebPis, "D")
                        End If
                        If valorCredCofins > 0 Then
                            AddLancto(rsConcessao.Fields("conta_fat_cred_cofins").Value, valorCredCofins, "C")
                        End If
                        If valorDebCofins > 0 Then
                            AddLancto(rsConcessao.Fields("conta_fat_deb_cofins").Value, valorDebCofins, "D")
                        End If
                    End If

                    rsConcessao.Close()
                    pgb.PerformStep()
                    rsConsulta.MoveNext()

                    ' DoEvents every ten rows keeps the window and the progress bar repainting
                    ' during long runs.
                    If rsConsulta.AbsolutePosition Mod 10 = 0 Then
                        Application.DoEvents()
                    End If

                Loop

            ' // Recebimento Analítico
            Else

                Do While Not rsConsulta.EOF

                    listLanctos.Items.Add(rsConsulta.Fields("codigo_ons").Value)
                    listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(rsConsulta.Fields("sigla").Value)
                    ' The invoice number is zero-padded here, and Exportar passes this padded text
                    ' on.
                    listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(Format(rsConsulta.Fields("id_fatura").Value, "00000"))
                    listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(rsConsulta.Fields("id_parcela").Value)
                    listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(rsConsulta.Fields("id_sub_parcela").Value)
                    listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(Format(rsConsulta.Fields("valor_parcela").Value, "Standard"))
                    listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(IIf(IsDBNull(rsConsulta.Fields("data_pagamento").Value), "-", rsConsulta.Fields("data_pagamento").Value))
                    listLanctos.Items(listLanctos.Items.Count - 1).SubItems.Add(UCase(rsConsulta.Fields("tipo_fatura").Value.ToString)) ' // Tipo de Fatura
                    listLanctos.Items(listLanctos.Items.Count - 1).Checked = True
                    EfeitoZebradoListView(listLanctos)
                    ' valor_pago is what was received and valor_parcela is what was billed; the
                    ' retained taxes explain part of the difference.
                    valorConta = rsConsulta.Fields("valor_pago").Value
                    valorCredRB = rsConsulta.Fields("valor_parcela").Value
                    ' Tax amounts are reset for every parcel so that values from the previous row
                    ' are not posted again. Each account code is only used when its amount is
                    ' above zero, and the code is set together with that amount.
                    valorCredCofins = 0
                    valorCredCsll = 0
                    valorCredIrrf = 0
                    valorCredPis = 0

                    ' // Calculando as retenções de COFINS, CSNLL, IRRF e PIS.
                    If rsConsulta.Fields("valor_retido").Value > 0 Then

                        ' Retentions are read per invoice and parcel; when the query does not
                        ' succeed, the taxes stay at zero.
                        strSqlRsImp = "SELECT * "
                        strSqlRsImp = strSqlRsImp & "FROM `faturas_impostos` "
                        strSqlRsImp = strSqlRsImp & "WHERE `id_fatura` = " & rsConsulta.Fields("id_fatura").Value & " "
                        strSqlRsImp = strSqlRsImp & "AND `id_parcela` = " & rsConsulta.Fields("id_parcela").Value & " "

                        If Consultar(strSqlRsImp, rsImposto) = "" Then
                            Do While Not rsImposto.EOF
                                Select Case rsImposto.Fields("tipo").Value
                                    Case "COFINS"
                                        contaCreditoCofins = rsImposto.Fields("conta_contabil").Value
                                        valorCredCofins = rsImposto.Fields("valor").Value
                                    Case "CSLL"
                                        contaCreditoCsll = rsImposto.Fields("conta_contabil").Value
                                        valorCredCsll = rsImposto.Fields("valor").Value
                                    Case "IRRF"
                                        contaCreditoIrrf = rsImposto.Fields("conta_contabil").Value
                                        valorCredIrrf = rsImposto.Fields("valor").Value
                                    Case "PIS"
                                        contaCreditoPis = rsImposto.Fields("conta_contabil").Value
                                        valorCredPis = rsImposto.Fields("valor").Value
                                End Select
                                Application.DoEvents()
                                rsImposto.MoveNext()
                            Loop
                            rsImposto.Close()
                        End If

                    End If

                    ' // Gerando o lote de exportação.
                    sqlRsConcessao = "SELECT * "
                    sqlRsConcessao = sqlRsConcessao & "FROM `concessoes` "
                    sqlRsConcessao = sqlRsConcessao & "WHERE `id` = " & rsConsulta.Fields("id_concessao").Value & " "
                    Consultar(sqlRsConcessao, rsConcessao)

                    Dim aux As Double = 0

                    ' // Número entre -xxx e xxx, ou seja, auxiliar é 0 ou qualquer valor dentro da tolerância.
                    ' // Pode ser negativo ou positivo.
                    aux = valorConta + valorCredCofins + valorCredCsll + valorCredIrrf + valorCredPis - valorCredRB
                    aux = Math.Round(aux, 2)

                    ' // Se o valor passou, então ele é menor que -xxx, ou seja, está "furado", daí, vamos atribuir um desconto, para compensar.
                    If aux < GetConfig("fatura.toleranciaArredondamento", Nothing, False) * -1 Then
                        If valorCredCofins + valorCredCsll + valorCredIrrf + valorCredPis > 0 Then
                            valorCredRB = valorCredRB - (valorCredRB - valorConta - (valorCredCofins + valorCredCsll + valorCredIrrf + valorCredPis))
                        Else
                            valorCredRB = valorConta
                        End If
                    End If

                    If valorCredRB > 0 Then
                        Select Case rsConsulta.Fields("tipo_fatura").Value
                            Case "avc"
                                AddLancto(rsConcessao.Fields("conta_arrec_cred_rede_basica").Value, valorCredRB, "C")
                            Case "cct"
                                AddLancto(rsConcessao.Fields("conta_arrec_cred_cct").Value, valorCredRB, "C")
                            Case "juros"
                                AddLancto(rsConcessao.Fields("conta_arrec_cred_juros").Value, valorCredRB, "C")
                            Case "avulsa"
                                AddLancto(rsConcessao.Fields("conta_arrec_cred_avulsa").Value, valorCredRB, "C")
                        End Select
                    End If

                    ' // Diferenca de arredondamento.
                    ' // Se valor for maior ou igual -xxx e menor ou igual a xxx e o aux não for = 0, então criamos o lançamento.
                    If aux >= GetConfig("fatura.toleranciaArredondamento", Nothing, False) * -1 And aux <= GetConfig("fatura.toleranciaArredondamento", Nothing, False) And aux <> 0 Then
                        If aux >= GetConfig("fatura.toleranciaArredondamento", Nothing, False) * -1 And aux < 0 Then
                            AddLancto(rsConcessao.Fields("conta_arrec_deb_arred_perda").Value, aux * -1, "D")
                        End If
                        If aux > 0 And aux <= GetConfig("fatura.toleranciaArredondamento", Nothing, False) Then
                            AddLancto(rsConcessao.Fields("conta_arrec_cred_arred_ganho").Value, aux, "C")
                        End If
                    End If

                    ' // Créditos de devolucao.
                    If aux > GetConfig("fatura.toleranciaArredondamento", Nothing, False) Then
                        AddLancto(rsConcessao.Fields("conta_arrec_cred_devolucao").Value, aux, "C")
                    End If

                    ' // Débito junto à Agência.
                    If valorConta > 0 Then
                        ' The bank debit account is a fixed prefix followed by the id of the bank
                        ' linked to the parcel.
                        AddLancto("111.01.2.0.00." & rsConsulta.Fields("conta_banco").Value, valorConta, "D")
                    End If

                    ' // Débito de COFINS.
                    If valorCredCofins > 0 Then
                        AddLancto(contaCreditoCofins, valorCredCofins, "D")
                    End If

                    ' // Débito de CSLL.
                    If valorCredCsll > 0 Then
                        AddLancto(contaCreditoCsll, valorCredCsll, "D")
                    End If

                    ' // Débito de IRRF
                    If valorCredIrrf > 0 Then
                        AddLancto(contaCreditoIrrf, valorCredIrrf, "D")
                    End If

                    ' // DÉBITO DE PIS
                    If valorCredPis > 0 Then
                        AddLancto(contaCreditoPis, valorCredPis, "D")
                    End If

                    rsConcessao.Close()

                    pgb.PerformStep()
                    rsConsulta.MoveNext()

                    If rsConsulta.AbsolutePosition Mod 10 = 0 Then
                        Application.DoEvents()
                    End If

                Loop

            End If

            ConsultandoDados.Close()

        End If
        ' Closed on both paths, including when the query returned no rows.
        rsConsulta.Close()

        pgb.Visible = False
        ' Fills the third list with items already exported for the same mode and period.
        TotalizarExportados(rbFaturamento.Checked)

        ' // Listando os totais por conta.
        For Each contaTotal As ListViewItem In listTotaisPorConta.Items
            ' // Adicionando a descrição da conta.
            contaTotal.SubItems(0).Text = contaTotal.SubItems(0).Text & " - " & GetNomeContaContabil(contaTotal.SubItems(0).Text)
        Next

        If Me.listLanctos.Items.Count > 0 Then
            ' Export is enabled only when VerificaLote accepts the period; when it refuses, the
            ' method returns before the balance check.
            If VerificaLote(dataLote, dtInicial.Value, dtFinal.Value, rbFaturamento.Checked, True) Then
                btExportar.Enabled = True
            Else
                btExportar.Enabled = False
                Exit Sub
            End If
        Else
            MsgBox("Não existem lançamentos no período informado!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            btExportar.Enabled = False
        End If

        ' Runs even when export was enabled above, and disables the button again if credit and
        ' debit totals differ.
        If verificaCredDeb() <> 0 Then
            MsgBox("Os valores de crédito e débito são diferentes." & vbNewLine & vbNewLine & "Impossível exportar!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            btExportar.Enabled = False
        Else
            If Me.listLanctos.Items.Count > 0 Then
                MsgBox("Análise concluída!" & vbNewLine & vbNewLine & "Verifique os valores apresentados e clique no botão `Exportar`.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Looks the account up in the chart of accounts held in the database named by the
    ''' contab.bancoDados setting. Single quotes are doubled before the code is placed in the SQL
    ''' text. If no row matches, it warns the user and returns False, which stops Exportar before
    ''' anything is posted.
    ''' </summary>
    Private Function Verifica_Conta_Existe(ByVal Conta As String) As Boolean

        ' // USO:         Utilizado para verificar se a conta contábil é válida.
        ' // PARÂMETROS:  Conta.
        ' // RETORNO:     True ou False.
        ' 
        Dim Rs As New Recordset
        Dim sqlStrRs As String = "SELECT * "

        sqlStrRs = sqlStrRs & "FROM `" & GetConfig("contab.bancoDados", Nothing, False) & "`.`ctb_plano_contas` "
        sqlStrRs = sqlStrRs & "WHERE conta = '" & Replace(Conta, "'", "''") & "' "

        Consultar(sqlStrRs, Rs)

        If Rs.RecordCount > 0 Then
            ' // Conta existe
            Return True
        Else
            ' // Conta não foi encontrada.
            MsgBox("Conta " & Conta & " não cadastrada no Sistema de Contabilidade SELTEZA." & vbNewLine & vbNewLine & _
                "Por favor, entre em contato com o responsável antes de fazer a exportação!", _
                MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
            Return False
        End If

    End Function

#End Region

#Region " Eventos "

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btAnalisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnalisar.Click
        ' The first tab holds the entry list that the analysis fills.
        Me.TabControl1.SelectedIndex = 0
        Analisar()
    End Sub

    Private Sub rbFaturamento_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFaturamento.CheckedChanged
        If rbFaturamento.Checked Then
            dtpCompetencia.Enabled = True
            dtpCompetencia.Visible = True
            dtInicial.Enabled = False
            dtInicial.Visible = False
            dtFinal.Enabled = False
            dtFinal.Visible = False
            lblAteh.Visible = False
            LimparCampos()
        End If
    End Sub

    Private Sub rbArrecadacao_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbArrecadacao.CheckedChanged
        If rbArrecadacao.Checked Then
            dtpCompetencia.Enabled = False
            dtpCompetencia.Visible = False
            dtInicial.Enabled = True
            dtInicial.Visible = True
            dtFinal.Enabled = True
            dtFinal.Visible = True
            lblAteh.Visible = True
            LimparCampos()
        End If
    End Sub

    ''' <summary>
    ''' When the second tab is showing, the first click only switches back to the entry tab, so the
    ''' user sees what will be sent; a second click exports.
    ''' </summary>
    Private Sub btExportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExportar.Click

        If Me.TabControl1.SelectedIndex = 1 Then
            Me.TabControl1.SelectedIndex = 0
            Exit Sub
        End If

        Exportar()

    End Sub

    ''' <summary>
    ''' Expects the form to have been shown with an owner, which is brought forward as this form
    ''' closes.
    ''' </summary>
    Private Sub frmContabilizacaoLancto_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Owner.BringToFront()
        MyBase.Dispose()
    End Sub

    Private Sub frmIntegracaoContabilidadeLancto_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control Then
            Select Case e.KeyCode
            End Select
        Else
            ' Escape closes the form through the close button, and suppressing the key stops it
            ' from reaching the focused control.
            Select Case e.KeyCode
                Case Keys.Escape
                    e.SuppressKeyPress = True
                    btFechar.PerformClick()
            End Select
        End If
    End Sub

    Private Sub frmContabilizacaoLancto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
        Me.BringToFront()

        ' The Win32 theme call gives the three list views the system explorer look.
        SetWindowTheme(listLanctos.Handle, "explorer", Nothing)
        SetWindowTheme(listTotaisPorConta.Handle, "explorer", Nothing)
        SetWindowTheme(lvLancamentosExportados.Handle, "explorer", Nothing)

        ' The competence starts at the previous month; DateSerial handles January by rolling back
        ' to December.
        dtpCompetencia.Value = DateSerial(Now.Year, Now.Month - 1, 1)
        LimparCampos()

        ' The combo is filled by a shared helper; its second argument adds the entry at index 0,
        ' which Analisar treats as "no concession filter".
        FillComboConcessoes(Me.cbContratoConcessao, True)

    End Sub

    ''' <summary>
    ''' Adds up all per-account totals, with credits counted as positive and debits as negative. It
    ''' returns the sum rounded to two places. Example: C 1,000.00 and D 995.00 plus D 5.00 give 0,
    ''' meaning the entries balance. Any nonzero result blocks export in Analisar.
    ''' </summary>
    Private Function verificaCredDeb() As Double

        ' // Verifica se o valor de créditos = valor de débitos.

        Dim valor As Double = 0

        With listTotaisPorConta.Items
            For linha As Integer = 0 To .Count - 1
                valor = valor + IIf(.Item(linha).SubItems(2).Text = "C", CDbl(.Item(linha).SubItems(1).Text), (CDbl(.Item(linha).SubItems(1).Text) * -1))
            Next
        End With

        Return Math.Round(valor, 2)

    End Function

    Private Sub cbContratoConcessao_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbContratoConcessao.SelectedIndexChanged
        ' SelectedIndex is -1 while the combo is being cleared or refilled, and no lookup is done
        ' then.
        If cbContratoConcessao.SelectedIndex > -1 Then
            GetDadosConcessao(cbContratoConcessao.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Looks up the concession id by its contract text and stores it in txtCodigoConcessao, which
    ''' Analisar adds as a filter. A contract with no match clears the box, and a query error leaves
    ''' its previous value.
    ''' </summary>
    Private Sub GetDadosConcessao(ByVal pContrato As String)

        Dim sqlStrRs As String = ""
        Dim rsBusca As New Recordset
        Dim strRet As String

        ' Quotes in the contract are doubled so the value stays inside the SQL string literal.
        sqlStrRs = "SELECT `id` FROM `concessoes` WHERE `contrato` = '" & Replace(pContrato, "'", "''") & "' "

        strRet = Consultar(sqlStrRs, rsBusca)

        Select Case strRet
            Case ""
                txtCodigoConcessao.Text = rsBusca.Fields("id").Value
            Case "-1"
                ' // Nada a fazer, o recordset é nulo.
                txtCodigoConcessao.Text = ""
            Case Else
                MsgBox("Ocorre um erro ao pesquisar as informações da concessão!" & vbNewLine & vbNewLine & strRet, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
        End Select

    End Sub

    ''' <summary>
    ''' Adds an amount to the total row for the same account and the same C or D type, or creates
    ''' that row. A credit and a debit to one account are therefore kept apart. The credit or debit
    ''' text box is also updated, so both boxes always equal the sum of their rows.
    ''' </summary>
    Private Sub AddLancto(ByVal pConta As String, ByVal pValor As Double, ByVal pTipo As String)

        ' // Adiciona o lancamento a lista de totais por conta.

        Dim jaExiste As Boolean  ' // Verifica se a conta já existe.
        Dim linhaConta As Integer = 0 ' // Guarda o numero da linha onde se encontra a conta se ela existir.

        For Each contaTotal As ListViewItem In listTotaisPorConta.Items
            ' The same account can appear twice, once as C and once as D; both the account and the
            ' type must match.
            If contaTotal.SubItems(0).Text = pConta And contaTotal.SubItems(2).Text = pTipo Then
                jaExiste = True
                linhaConta = contaTotal.Index
            End If
        Next

        ' // Adicionando os dados.
        If jaExiste Then        ' // Se já existe
            ' The stored total is parsed back from its formatted text, so this relies on the same
            ' culture for formatting and for parsing.
            listTotaisPorConta.Items(linhaConta).SubItems(1).Text = Format(CDbl(listTotaisPorConta.Items(linhaConta).SubItems(1).Text) + pValor, "Standard")
        Else                    ' // Se não existe
            listTotaisPorConta.Items.Add(pConta)
            listTotaisPorConta.Items(listTotaisPorConta.Items.Count - 1).SubItems.Add(Format(pValor, "Standard"))
            listTotaisPorConta.Items(listTotaisPorConta.Items.Count - 1).SubItems.Add(UCase(pTipo))
            EfeitoZebradoListView(listTotaisPorConta)
        End If

        Select Case pTipo
            Case "C"
                txtTotalCredito.Text = Format(CDbl(txtTotalCredito.Text) + pValor, "Standard")
            Case "D"
                txtTotalDebito.Text = Format(CDbl(txtTotalDebito.Text) + pValor, "Standard")
        End Select

    End Sub

    ''' <summary>
    ''' Only affects rows when the list shows checkboxes; Exportar posts the checked rows in
    ''' analytical and receipt modes.
    ''' </summary>
    Private Sub llMarcarTodos_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llMarcarTodos.LinkClicked
        For Each fatura As ListViewItem In listLanctos.Items
            fatura.Checked = True
        Next
    End Sub

    Private Sub llMarcarNenhum_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llMarcarNenhum.LinkClicked
        For Each fatura As ListViewItem In listLanctos.Items
            fatura.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Lists items of the current period that are already exported, to show what will not be sent
    ''' again. In invoicing mode it adds up the invoice totals as the gross amount. In receipt mode
    ''' it adds up parcel values as gross and paid values as net, and for invoicing the net stays
    ''' 0.00.
    ''' </summary>
    Private Sub TotalizarExportados(ByVal pFaturamento As Boolean)

        Dim strSqlRsTotal As String = ""
        Dim strRet As String = ""
        Dim rsTotal As New Recordset
        Dim totalBruto As Double = 0
        Dim totalLiquido As Double = 0

        lvLancamentosExportados.Items.Clear()

        ' // Rotina Faturamento
        If pFaturamento Then
            ' Invoicing has no parcels, so the query fills those columns with 0 and uses the issue
            ' date as the date column; the parcel columns are shown as "-".
            strSqlRsTotal = "SELECT `c`.`codigo_ons`, `c`.`sigla`, `f`.`id_fatura`, 0 AS `id_parcela`, 0 AS `id_sub_parcela`, `valor_total`, `data_emissao` AS `data_pagamento`, `tipo_fatura` "
            strSqlRsTotal = strSqlRsTotal & "FROM " & strTabelaClientes & " `c`, `faturas` `f` "
            strSqlRsTotal = strSqlRsTotal & "WHERE `c`.`codigo_ons` = `f`.`codigo_ons` "
            strSqlRsTotal = strSqlRsTotal & "AND `f`.`mes_fatura` = " & Me.dtpCompetencia.Value.Month & " "
            strSqlRsTotal = strSqlRsTotal & "AND `f`.`ano_fatura` = " & Me.dtpCompetencia.Value.Year & " "
            strSqlRsTotal = strSqlRsTotal & "AND `f`.`data_exportacao_contabil` IS NOT NULL "
            strSqlRsTotal = strSqlRsTotal & "ORDER BY `id_fatura`, `id_parcela`, `id_sub_parcela` "

        ' // Rotina Arrecadacao
        Else
            strSqlRsTotal = "SELECT `c`.`codigo_ons`, `c`.`sigla`, `f`.`id_fatura`, `p`.`id_parcela`, `p`.`id_sub_parcela`, `p`.`valor_parcela` AS `valor_total`, `p`.`valor_pago`, `data_pagamento`, `tipo_fatura` "
            strSqlRsTotal = strSqlRsTotal & "FROM " & strTabelaClientes & " `c`, `faturas` `f`, `faturas_det` `p` "
            strSqlRsTotal = strSqlRsTotal & "WHERE `c`.`codigo_ons` = `f`.`codigo_ons` "
            strSqlRsTotal = strSqlRsTotal & "AND `f`.`id_fatura` = `p`.`id_fatura` "
            strSqlRsTotal = strSqlRsTotal & "AND `p`.`data_pagamento` BETWEEN '" & Format(dtInicial.Value, "yyyy-MM-dd") & "' AND '" & Format(dtFinal.Value, "yyyy-MM-dd") & "' "
            strSqlRsTotal = strSqlRsTotal & "AND `p`.`data_exportacao_contabil` IS NOT NULL "
            strSqlRsTotal = strSqlRsTotal & "ORDER BY `id_fatura`, `id_parcela`, `id_sub_parcela` "
        End If

        strRet = Consultar(strSqlRsTotal, rsTotal)

        Select Case strRet
            Case ""

                ' // Sem erros
                While Not rsTotal.EOF

                    ' // Carregando a listview com os dados dos lançamentos já exportados no período.
                    ' // Dados da fatura.
                    lvLancamentosExportados.Items.Add(rsTotal.Fields("codigo_ons").Value)
                    lvLancamentosExportados.Items(lvLancamentosExportados.Items.Count - 1).SubItems.Add(rsTotal.Fields("sigla").Value.ToString)
                    lvLancamentosExportados.Items(lvLancamentosExportados.Items.Count - 1).SubItems.Add(Format(rsTotal.Fields("id_fatura").Value, "000000"))

                    ' // O campo de parcela deve ser mostrado apenas se estiver contabilizando recebimentos.
                    If pFaturamento Then
                        lvLancamentosExportados.Items(lvLancamentosExportados.Items.Count - 1).SubItems.Add("-") ' // Parcela
                        lvLancamentosExportados.Items(lvLancamentosExportados.Items.Count - 1).SubItems.Add("-") ' // SubParcela
                    Else
                        lvLancamentosExportados.Items(lvLancamentosExportados.Items.Count - 1).SubItems.Add(Format(rsTotal.Fields("id_parcela").Value, "00"))
                        lvLancamentosExportados.Items(lvLancamentosExportados.Items.Count - 1).SubItems.Add(rsTotal.Fields("id_sub_parcela").Value)
                    End If
                    lvLancamentosExportados.Items(lvLancamentosExportados.Items.Count - 1).SubItems.Add(Format(rsTotal.Fields("valor_total").Value, "Standard"))
                    If pFaturamento Then
                        lvLancamentosExportados.Items(lvLancamentosExportados.Items.Count - 1).SubItems.Add("-") ' // Data de Pagamento
                    Else
                        lvLancamentosExportados.Items(lvLancamentosExportados.Items.Count - 1).SubItems.Add(rsTotal.Fields("data_pagamento").Value)
                    End If
                    lvLancamentosExportados.Items(lvLancamentosExportados.Items.Count - 1).SubItems.Add(UCase(rsTotal.Fields("tipo_fatura").Value.ToString)) ' // Tipo de Fatura
                    EfeitoZebradoListView(lvLancamentosExportados)
                    ' // Estamos fazendo os totais de bruto e de liquido    
                    If pFaturamento Then
                        totalBruto = totalBruto + rsTotal.Fields("valor_total").Value
                    Else
                        totalBruto = totalBruto + rsTotal.Fields("valor_total").Value
                        totalLiquido = totalLiquido + rsTotal.Fields("valor_pago").Value
                    End If
                    rsTotal.MoveNext()
                End While
                rsTotal.Close()

            Case "-1"
                ' // Nada a fazer, sem registros.
            Case Else
                MsgBox("Ocorreu um erro ao consultar os lançamentos exportados!" & vbNewLine & vbNewLine & strRet, _
                    MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
        End Select

        ' Both totals are written even when the query fails or returns nothing, showing 0.00.
        txtTotalBruto.Text = Format(totalBruto, "Standard")
        txtTotalLiquido.Text = Format(totalLiquido, "Standard")

    End Sub

#End Region

    ''' <summary>
    ''' Writes the per-account totals as semicolon-separated text, with a header line and one line
    ''' per account. After Analisar, the account column holds both the code and the name. The file
    ''' name joins the company name in upper case, FAT or REC, and the competence month or the date
    ''' range, so a repeat export of the same period overwrites the file. Encoding.Default uses the
    ''' system code page.
    ''' </summary>
    Private Sub lbExportarResumoCsv_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbExportarResumoCsv.LinkClicked

        Dim exportarCsv As String

        If listTotaisPorConta.Items.Count = 0 Then
            MsgBox("Nada a exportar!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If IO.Directory.Exists(FolderBrowserDialog1.SelectedPath) Then
                exportarCsv = ""
                exportarCsv = "Conta;Valor (R$);D/C" & vbNewLine
                For Each lanctoResumido As ListViewItem In listTotaisPorConta.Items
                    exportarCsv = exportarCsv & lanctoResumido.SubItems(0).Text & ";" & lanctoResumido.SubItems(1).Text & ";" & lanctoResumido.SubItems(2).Text & vbNewLine
                Next
                Try
                    If rbFaturamento.Checked Then
                        IO.File.WriteAllText(FolderBrowserDialog1.SelectedPath & "\" & UCase(strNomeEmpresa) & "_FAT_" & Format(Me.dtpCompetencia.Value, "yyyy-MM") & ".csv", exportarCsv, System.Text.Encoding.Default)
                    Else
                        IO.File.WriteAllText(FolderBrowserDialog1.SelectedPath & "\" & UCase(strNomeEmpresa) & "_REC_" & Format(Me.dtInicial.Value, "yyyy-MM-dd") & "_" & Format(Me.dtFinal.Value, "yyyy-MM-dd") & ".csv", exportarCsv, System.Text.Encoding.Default)
                    End If
                    MsgBox("Arquivo exportado com sucesso!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)
                Catch ex As Exception
                    MsgBox("Ocorreu um erro ao exportar o arquivo!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
                End Try
            Else
                MsgBox("O caminho especificado não existe ou não está mais disponível!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only shows an informational message; no file is written.
    ''' </summary>
    Private Sub lbExportarResumoXls_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lbExportarResumoXls.LinkClicked

        MsgBox("Em construção!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information)

    End Sub
End Class
