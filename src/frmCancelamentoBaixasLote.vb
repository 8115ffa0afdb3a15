''' <summary>
''' Tela para cancelar baixas em lote.
''' </summary>
Public Class frmCancelamentoBaixasLote

    ''' <summary>
    ''' Checking each row raises lvResultado_ItemChecked. That handler unchecks any row with text in
    ''' column 7, so after this loop only unblocked rows stay checked.
    ''' </summary>
    Private Sub btSelAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSelAll.Click

        For Each aItem As ListViewItem In lvResultado.Items
            aItem.Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Unchecking also raises ItemChecked, but that handler can only clear a check, so no row gets
    ''' checked again.
    ''' </summary>
    Private Sub btSelNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSelNone.Click

        For Each aItem As ListViewItem In lvResultado.Items
            aItem.Checked = False
        Next
    End Sub

    Private Sub btFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Close()
    End Sub

    ''' <summary>
    ''' Every way of closing ends here: btFechar, Esc and the window's close box. Focus returns to
    ''' the owning form and this instance is disposed, so it cannot be shown again.
    ''' </summary>
    Private Sub frmCancelamentoBaixasLote_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        'passa o foco para a tela de menu principal
        Owner.BringToFront()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Only a plain Esc does anything here. With Ctrl held no key is matched, and Esc is routed
    ''' through btFechar so it closes the form the same way the button does.
    ''' </summary>
    Private Sub frmCancelamentoBaixasLote_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        'sai quando apertado a tecla Esc
        If e.Control = True Then
            Select Case e.KeyCode
                Case Else
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Escape
                    ' Suppressing the keypress keeps Esc from also being handled by the focused
                    ' control.
                    e.SuppressKeyPress = True
                    btFechar.PerformClick()
                Case Else
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Sets how the form is displayed and defaults the payment-date range to the current month.
    ''' </summary>
    Private Sub frmCancelamentoBaixasLote_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'verifica se telas deverão ser exibidas na barra de tarefas
        Me.ShowInTaskbar = CBool(GetConfig("sistema.forms.showInTaskbar", True, False))

        'traz a tela para frente
        Me.BringToFront()

        'usar a caixa padrão de listviw no windows XP
        SetWindowTheme(lvResultado.Handle, "explorer", Nothing)

        'datas indicando inicio e final do mês atual
        dtInicial.Value = DateSerial(Now.Year, Now.Month, 1)
        ' DaysInMonth gives the month's last day, so in a 30-day month the range runs from day 1
        ' to day 30, and in a 31-day month to day 31.
        dtFinal.Value = DateSerial(Now.Year, Now.Month, DateTime.DaysInMonth(Now.Year, Now.Month))

    End Sub

    ''' <summary>
    ''' Lists paid installments of non-cancelled invoices by joining the clients table named in
    ''' strTabelaClientes with faturas and faturas_det. The wait form is owned by this form and
    ''' closed at the end.
    ''' </summary>
    Private Sub btAnalisar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAnalisar.Click

        Dim strComando As String = ""
        Dim rs As ADODB.Recordset = New ADODB.Recordset
        Dim aguarde As frmAguarde = New frmAguarde
        aguarde.Show(Me)

        ' Old rows are removed so the list only ever shows the latest search.
        lvResultado.Items.Clear()
        strComando = "SELECT p.id_fatura, p.id_parcela, p.id_sub_parcela, p.valor_parcela, p.data_vencimento, p.valor_pago, p.data_pagamento "
        strComando = strComando & "FROM " & strTabelaClientes & " c, faturas f, faturas_det p "
        strComando = strComando & "WHERE c.codigo_ons = f.codigo_ons "
        strComando = strComando & "AND f.id_fatura = p.id_fatura "
        strComando = strComando & "AND f.flag_cancelada = 'N' "
        strComando = strComando & "AND p.valor_pago > 0 "

        ' Each radio adds its own condition; if none is checked, every paid installment is listed.
        ' Dates are sent as yyyy-MM-dd text, and BETWEEN includes both ends.
        If rbPorDataBaixa.Checked Then
            strComando = strComando & "AND p.data_pagamento BETWEEN '" & Format(dtInicial.Value, "yyyy-MM-dd") & "' AND '" & Format(dtFinal.Value, "yyyy-MM-dd") & "' "
        End If
        If rbPorVencimento.Checked Then
            strComando = strComando & "AND p.data_vencimento = '" & Format(dtpVencimento.Value, "yyyy-MM-dd") & "' "
        End If
        If rbPorCliente.Checked Then
            ' Val reads leading digits and returns 0 when there are none, so "12a" searches client
            ' 12 and an empty box searches client 0.
            strComando = strComando & "AND c.codigo_ons = " & CStr(Val(txtCodigoCliente.Text)) & " "
        End If

        ' The result of Consultar is read three ways: "-1" means no rows, any other non-empty text
        ' is an error message, and an empty string means rs holds the rows.
        Dim response As String = Consultar(strComando, rs)
        Select Case response
            Case "-1"
                'nenhum registro encontrato
                MsgBox("Não existem parcela pagas de acordo com seu critério de pesquisa!", MsgBoxStyle.Information)

            Case Is <> ""
                'ocorreu um erro
                MsgBox("Ocorreu um erro ao pesquisar as parcelas!" + vbNewLine + vbNewLine + response, MsgBoxStyle.Exclamation)

            Case Else
                'exibe os resultados
                While Not (rs.EOF)
                    ' Later code reads these columns by index: 0 invoice, 1 installment, 2
                    ' sub-installment, 3 value, 4 due date, 5 paid amount, 6 payment date, 7 block
                    ' status. Invoice 42 shows as 000042 and is later put into SQL as that text;
                    ' the leading zeros don't change the number.
                    lvResultado.Items.Add(Format(rs.Fields("id_fatura").Value, "000000"))
                    lvResultado.Items(lvResultado.Items.Count - 1).SubItems.Add(Format(rs.Fields("id_parcela").Value, "00"))
                    lvResultado.Items(lvResultado.Items.Count - 1).SubItems.Add(rs.Fields("id_sub_parcela").Value)
                    ' The "Standard" format uses the current culture's separators; btCancelar
                    ' parses these texts back with CDbl under the same culture.
                    lvResultado.Items(lvResultado.Items.Count - 1).SubItems.Add(Format(rs.Fields("valor_parcela").Value, "Standard"))
                    lvResultado.Items(lvResultado.Items.Count - 1).SubItems.Add(Format(rs.Fields("data_vencimento").Value, "dd/MM/yyyy"))
                    lvResultado.Items(lvResultado.Items.Count - 1).SubItems.Add(Format(rs.Fields("valor_pago").Value, "Standard"))
                    lvResultado.Items(lvResultado.Items.Count - 1).SubItems.Add(Format(rs.Fields("data_pagamento").Value, "dd/MM/yyyy"))
                    ' When the installment is blocked, IsParcelaBloqueada with "C" returns
                    ' non-empty text. Only the "Bloqueada!" marker is stored here; the
                    ' double-click handler asks again to get the reasons.
                    lvResultado.Items(lvResultado.Items.Count - 1).SubItems.Add(IIf(IsParcelaBloqueada(CInt(rs.Fields("id_fatura").Value), _
                                                                                                        CInt(rs.Fields("id_parcela").Value), _
                                                                                                        CInt(rs.Fields("id_sub_parcela").Value), "C") <> "", "Bloqueada!", ""))
                    rs.MoveNext()
                End While
        End Select

        'habilita botão para cancelamento
        If lvResultado.Items.Count > 0 Then
            ' Cancelling is offered only when the last search returned rows; an empty or failed
            ' search leaves the button disabled.
            btCancelar.Enabled = True
        Else
            btCancelar.Enabled = False
        End If

        aguarde.Close()
    End Sub


    ''' <summary>
    ''' Each filter radio enables only its own inputs. When the selection moves, the radio that was
    ''' unchecked disables its inputs in its own handler.
    ''' </summary>
    Private Sub rbPorDataBaixa_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPorDataBaixa.CheckedChanged

        'habilita datas
        dtInicial.Enabled = rbPorDataBaixa.Checked
        dtFinal.Enabled = rbPorDataBaixa.Checked
    End Sub

    Private Sub rbPorVencimento_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPorVencimento.CheckedChanged

        'habilita datas
        dtpVencimento.Enabled = rbPorVencimento.Checked
    End Sub

    Private Sub rbPorCliente_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbPorCliente.CheckedChanged

        'habilita clientes
        txtCodigoCliente.Enabled = rbPorCliente.Checked
        btProcurarCliente.Enabled = rbPorCliente.Checked
        txtRazaoSocial.Enabled = rbPorCliente.Checked
    End Sub

    ''' <summary>
    ''' Suppressing the key stops the box's default Enter handling, such as the beep, while Enter
    ''' with a code typed starts the lookup.
    ''' </summary>
    Private Sub txtCodigoOns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoCliente.KeyDown

        'se algo digitado e [enter] pressionado
        If txtCodigoCliente.Text <> "" And e.KeyCode = Keys.Enter Then

            'não permite o evento normal do componente
            e.SuppressKeyPress = True

            'procura o código especificado
            LocalizarCliente(CInt(txtCodigoCliente.Text))
        End If
    End Sub

    ''' <summary>
    ''' Shows the company name for pCodigo, or a message if it is not found or the query fails. This
    ''' is the method name that btProcurarCliente passes as p2MetodoOrigem, together with this form.
    ''' On success the code box is rewritten, so a code supplied from outside also appears there.
    ''' </summary>
    Public Sub LocalizarCliente(ByVal pCodigo As Integer)

        'Esta sub-rotina consulta no banco de dados o codigo especificado;
        'se existir, exibe a informação;
        'caso contrário, apresenta mensagem de erro.
        'Parametros:
        'pCodigo - Identificador numérico do registro

        Dim strComando As String = ""
        'recordset com dados do cliente
        Dim rs As ADODB.Recordset = New ADODB.Recordset

        strComando = "SELECT `razao_social` "
        strComando = strComando & "FROM " & strTabelaClientes & " "
        strComando = strComando & "WHERE `codigo_ons` = " & CStr(pCodigo) & " "

        Dim response As String = Consultar(strComando, rs)
        Select Case response
            Case "-1"
                'nenhum registro encontrato
                MsgBox("O cliente especificado não foi encontrado!", MsgBoxStyle.Exclamation)

            Case Is <> ""
                'ocorreu um erro
                MsgBox("Ocorreu um erro ao consultar o cliente especificado!" + vbNewLine + vbNewLine + response, MsgBoxStyle.Exclamation)

            Case Else
                'exibe os resultados
                txtCodigoCliente.Text = CStr(pCodigo)
                ' Concatenating with "" turns a null company name (DBNull) into an empty string.
                txtRazaoSocial.Text = rs.Fields("razao_social").Value & ""
        End Select

        ' This runs in every case. After a miss or an error the name box keeps its previous text,
        ' and the code is selected so it can be typed over.
        txtCodigoCliente.SelectAll()
    End Sub

    Private Sub txtCodigoCliente_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoCliente.KeyPress

        SomenteInteger(e.KeyChar, txtCodigoCliente, False)
    End Sub

    ''' <summary>
    ''' Leaving the box also runs the lookup, so a code already confirmed with Enter is looked up
    ''' again when focus moves on.
    ''' </summary>
    Private Sub txtCodigoCliente_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoCliente.Validated

        'se o cliente for vazio lipa o campo
        If txtCodigoCliente.Text = "" Then
            txtRazaoSocial.Clear()
            Exit Sub
        End If

        'procura o código especificado
        LocalizarCliente(CInt(txtCodigoCliente.Text))
    End Sub

    ''' <summary>
    ''' Opens the shared search screen over the clients table, ordered by codigo_ons, with no extra
    ''' criterion.
    ''' </summary>
    Private Sub btProcurarCliente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btProcurarCliente.Click

        Dim tela As frmPesquisaSimples = New frmPesquisaSimples
        tela.p1FormOrigem = Me
        tela.p2MetodoOrigem = "LocalizarCliente"
        tela.p3Tabela = strTabelaClientes
        tela.p4CriterioOpcional = ""
        tela.p5OrdemListagem = "`codigo_ons`"

        'filtros que serão utilizados
        tela.p6Colunas = New String(,) {{"Código ONS", "D"}, _
                                        {"Código SAMP", "D"}, _
                                        {"CUST", "D"}, _
                                        {"Sigla", "E"}, _
                                        {"Razão Social", "E"}, _
                                        {"CNPJ", "E"}, _
                                        {"Inscrição Estadual", "E"}, _
                                        {"Inscrição Municipal", "E"}, _
                                        {"Endereço", "E"}, _
                                        {"Número", "D"}, _
                                        {"CEP", "E"}, _
                                        {"Complemento", "E"}, _
                                        {"Bairro", "E"}, _
                                        {"Cidade", "E"}, _
                                        {"UF", "C"}}

        'colunas que estarão disponíveis para pesquisa
        tela.p7ColunasLista = New String() {"codigo_ons", _
                                             "codigo_samp", _
                                             "cust", _
                                             "sigla", _
                                             "razao_social", _
                                             "cnpj", _
                                             "inscricao_estadual", _
                                             "inscricao_municipal", _
                                             "endereco", _
                                             "numero", _
                                             "cep", _
                                             "complemento", _
                                             "bairro", _
                                             "cidade", _
                                             "uf"}

        'colunas que compoem o filtro
        tela.p8ColunasFiltro = New String() {"codigo_ons", _
                                             "codigo_samp", _
                                             "cust", _
                                             "sigla", _
                                             "razao_social", _
                                             "cnpj", _
                                             "inscricao_estadual", _
                                             "inscricao_municipal", _
                                             "endereco", _
                                             "numero", _
                                             "cep", _
                                             "complemento", _
                                             "bairro", _
                                             "cidade", _
                                             "uf"}

        ' The 15 headers in p6Colunas match the 15 names in p7ColunasLista by position, and
        ' p8ColunasFiltro holds the same names. The screen is shown non-modal with this form as
        ' owner, so this method returns at once.
        tela.Show(Me)
    End Sub

    ''' <summary>
    ''' Cancels the payment of every checked row. It requires at least one checked row and a
    ''' non-blank reason; if either is missing, focus moves to that field and nothing is sent.
    ''' </summary>
    Private Sub btCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCancelar.Click

        If lvResultado.CheckedItems.Count = 0 Then
            MsgBox("Por favor, selecione pelo menos uma parcela!", MsgBoxStyle.Exclamation)
            lvResultado.Select()
            Exit Sub
        End If
        If txtMotivo.Text.Trim = "" Then
            MsgBox("Por favor, informe o motivo do cancelamento!", MsgBoxStyle.Exclamation)
            txtMotivo.Select()
            Exit Sub
        End If

        Dim strComando As String = ""
        Dim strErro As String = ""
        Dim aguarde As frmAguarde = New frmAguarde
        pBar.Minimum = 0
        ' The bar's range covers all listed rows, but PerformStep is called only once for each
        ' checked row that completes.
        pBar.Maximum = lvResultado.Items.Count - 1
        pBar.Value = pBar.Minimum
        aguarde.Show(Me)

        ' The first statement that fails stops the loop, and its error is shown instead of the
        ' success message.
        For Each item As ListViewItem In lvResultado.CheckedItems

            'atualiza o status da parcela para não paga
            strComando = "UPDATE `faturas_det` SET "
            ' The parent row is set back to unpaid: the amounts become zero and the payment date,
            ' account and method are cleared. The row is matched on the three keys in columns 0 to
            ' 2.
            strComando = strComando & "`valor_pago` = 0, "
            strComando = strComando & "`valor_retido` = 0, "
            strComando = strComando & "`data_pagamento` = NULL, "
            strComando = strComando & "`conta_contabil` = NULL, "
            strComando = strComando & "`metodo_baixa` = NULL "
            strComando = strComando & "WHERE `id_fatura` = " & item.SubItems(0).Text & " "
            strComando = strComando & "AND `id_parcela` = " & item.SubItems(1).Text & " "
            strComando = strComando & "AND `id_sub_parcela` = " & item.SubItems(2).Text & " "

            ' The remaining steps run only if this reset succeeds. Each later step also runs only
            ' while strErro is empty, so a failed tax delete skips both the child delete and the
            ' insert.
            strErro = Executar(strComando)
            If strErro = "" Then
                'atualiza apenas se consegquiu desbaixar a parcela pai

                'apaga os impostos
                strComando = "DELETE "
                ' Taxes are removed for the whole installment, matched on invoice and installment
                ' only, not on sub-installment.
                strComando = strComando & "FROM `faturas_impostos` "
                strComando = strComando & "WHERE `id_fatura` = " & item.SubItems(0).Text & " "
                strComando = strComando & "AND `id_parcela` = " & item.SubItems(1).Text & " "
                'executa o comando
                strErro = Executar(strComando)

                'apaga parcelas filhas
                strComando = "DELETE FROM `faturas_det` "
                strComando = strComando & "WHERE `id_fatura` = " & item.SubItems(0).Text & " "
                strComando = strComando & "AND `id_parcela` = " & item.SubItems(1).Text & " "
                ' Only sub-installments numbered above the cancelled one are deleted. For example,
                ' cancelling 03-1 removes 03-2 and 03-3 but keeps 03-0 and 03-1.
                strComando = strComando & "AND `id_sub_parcela` > " & item.SubItems(2).Text & " "
                'executa o comando
                If strErro = "" Then strErro = Executar(strComando)

                'cadastra o cancelamento
                strComando = "INSERT INTO `cancelamentos` SET "
                strComando = strComando & "`id_fatura` = " & item.SubItems(0).Text & ", "
                strComando = strComando & "`id_parcela` = " & item.SubItems(1).Text & ", "
                strComando = strComando & "`id_sub_parcela` = " & item.SubItems(2).Text & ", "
                ' The client code is the invoice's own, whatever filter found the row.
                strComando = strComando & "`codigo_ons` = (SELECT `codigo_ons` FROM `faturas` WHERE `id_fatura` = " & item.SubItems(0).Text & "), "
                ' The value makes a round trip. Under pt-BR, CDbl reads "1.234,50" as 1234.5, CStr
                ' gives "1234,5", and replacing the comma yields the 1234.5 that SQL expects.
                strComando = strComando & "`valor_fatura` = " & Replace(CStr(CDbl(item.SubItems(3).Text)), ",", ".") & ", "
                strComando = strComando & "`valor_pago` = " & Replace(CStr(CDbl(item.SubItems(5).Text)), ",", ".") & ", "
                ' The payment date shown as dd/MM/yyyy in column 6 is read back with CDate under
                ' the current culture and rewritten as yyyy-MM-dd.
                strComando = strComando & "`data_pagamento` = '" & Format(CDate(item.SubItems(6).Text), "yyyy-MM-dd") & "', "
                strComando = strComando & "`data_cancelamento` = '" & Format(Now(), "yyyy-MM-dd") & "', "
                ' Backslashes and single quotes in the reason are doubled, so a reason like it's
                ' is sent as it''s inside the quoted literal.
                strComando = strComando & "`motivo` = '" & Replace(Replace(txtMotivo.Text, "\", "\\"), "'", "''") & "', "
                strComando = strComando & "`flag_tipo` = 'P', "
                ' The current user's id and timestamp are stored with the record, along with
                ' today's date as the cancellation date.
                strComando = strComando & "`id_usuario` = " & CStr(usuario.id) & ", "
                strComando = strComando & "`data_hora_usuario` = '" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & "' "
                'executa o comando
                If strErro = "" Then strErro = Executar(strComando)
            End If
            ' Each statement goes through Executar on its own, so rows processed before a failing
            ' one keep their changes.
            If strErro <> "" Then Exit For
            pBar.PerformStep()
        Next
        aguarde.Close()

        'inicializa os filtros
        rbPorDataBaixa.Checked = True
        ' The filters, reason and list are reset whether or not an error occurred, so a new
        ' Analisar is needed to see the current state.
        dtInicial.Value = DateSerial(Now.Year, Now.Month, 1)
        dtFinal.Value = DateSerial(Now.Year, Now.Month, DateTime.DaysInMonth(Now.Year, Now.Month))
        txtMotivo.Clear()
        lvResultado.Items.Clear()
        pBar.Value = pBar.Minimum
        If strErro <> "" Then
            MsgBox("Ocorreu um erro ao cancelar as baixas!" + vbNewLine + vbNewLine + strErro, MsgBoxStyle.Exclamation)
        Else
            MsgBox("Baixa(s) efetuada(s) com sucesso!", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub lvResultado_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvResultado.DoubleClick
        ' Column 7 holds "Bloqueada!" or nothing, as filled in by btAnalisar. For a blocked row
        ' the reasons are fetched again, and the message reads like "A baixa da parcela 03-1 da
        ' fatura 000042".
        If lvResultado.SelectedItems(0).SubItems(7).Text = "Bloqueada!" Then
            MsgBox("A baixa da parcela " & Format(CInt(lvResultado.SelectedItems(0).SubItems(1).Text), "00") & "-" & lvResultado.SelectedItems(0).SubItems(2).Text _
                   & " da fatura " & Format(CInt(lvResultado.SelectedItems(0).SubItems(0).Text), "000000") _
                   & " não pode ser cancelada pelo(s) seguinte(s) motivo(s):" & vbNewLine & vbNewLine _
                   & IsParcelaBloqueada(CInt(lvResultado.SelectedItems(0).SubItems(0).Text), CInt(lvResultado.SelectedItems(0).SubItems(1).Text), CInt(lvResultado.SelectedItems(0).SubItems(2).Text), "C"), _
                   MsgBoxStyle.Information)
        Else
            MsgBox("A baixa da parcela " & Format(CInt(lvResultado.SelectedItems(0).SubItems(1).Text), "00") & "-" & lvResultado.SelectedItems(0).SubItems(2).Text _
                   & " da fatura " & Format(CInt(lvResultado.SelectedItems(0).SubItems(0).Text), "000000") _
                   & " não está bloqueada e pode ser cancelada.", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Stops blocked rows from being checked, whether by hand or through btSelAll: any text in
    ''' column 7 undoes the check.
    ''' </summary>
    Private Sub lvResultado_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvResultado.ItemChecked

        ' With Resume Next, if column 7 cannot be read the Dim leaves strStatus as Nothing. VB
        ' compares Nothing as equal to "", so the row stays checked.
        On Error Resume Next '-- *** Erro ao selecionar todos.
        Dim strStatus As String = e.Item.SubItems(7).Text
        If strStatus <> "" Then e.Item.Checked = False
    End Sub
End Class
