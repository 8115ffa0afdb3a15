''' <summary>
''' Lets the user review and manage the NF-e numbers recorded in the `faturas` and
''' `nfe_numeracao_cancelada` tables. ListarNumeracao queries the database and fills two list views:
''' numbers attached to bills, optionally filtered by competence month and concession, and numbers
''' marked as cancelled. Right-clicking a single row opens a context menu whose handlers read that
''' selected row, then run UPDATE, INSERT or DELETE statements through Executar. After a change, a
''' handler either removes the row itself or reloads only the cancelled list. The concession filter
''' depends on the combo's selection handler having stored the concession id in txtCodigoConcessao.
''' </summary>
Public Class frmNFeGerenciarNumeracao
    Private Sub frmNFeGerenciarNumeracao_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Me.Owner IsNot Nothing Then
            Me.Owner.BringToFront()
        End If
        ' The form disposes itself once closed, so it cannot be shown again after closing.
        Me.Dispose()
    End Sub

    Private Sub frmNFeGerenciarNumeracao_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The taskbar setting comes from the "sistema.forms.showInTaskbar" configuration key, with
        ' True passed as the default.
        Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
        Me.BringToFront()
        FillComboConcessoes(Me.cbContratoConcessao, True)
        ' Competence defaults to the first day of the previous month. In January, month 0 is
        ' passed, and DateSerial rolls it back to December of the prior year.
        dtpCompetencia.Value = DateSerial(Now.Year, Now.Month - 1, 1)
    End Sub

    ''' <summary>
    ''' Each flag clears and reloads one list view. Passing False leaves that list exactly as it is,
    ''' which lets the menu handlers refresh only the cancelled list.
    ''' </summary>
    Public Sub ListarNumeracao(Optional ByVal pListarUtilizadas As Boolean = True,
                               Optional ByVal pListarCanceladas As Boolean = True)
        ' The wait window is owned by this form and stays open until both queries have finished.
        Dim waitW As New frmAguarde
        waitW.Show(Me)

        Dim sSQL As String = ""
        Dim sRetorno As String = ""
        ' One recordset is reused by both queries.
        Dim rs As New ADODB.Recordset

        If pListarUtilizadas Then
            lvNroNFeUtilizada.Items.Clear()

            ' Status is computed in SQL: rows with `flag_cancelada` = 'S' show "Cancelada", and
            ' all others show an empty string.
            sSQL = "SELECT `id_nfe`, `id_fatura`, `tipo_fatura`, `mes_fatura`, `ano_fatura`, `data_emissao`, " &
                    "IF(`flag_cancelada` = 'S', 'Cancelada', '') AS `status` "
            sSQL += "FROM `faturas` "
            sSQL += "WHERE `id_nfe` IS NOT NULL "
            ' The month and year filter applies only when the checkbox is ticked, whatever the
            ' picker shows.
            If chkCompetencia.Checked Then
                sSQL += "AND `mes_fatura` = " & Me.dtpCompetencia.Value.Month & " "
                sSQL += "AND `ano_fatura` = " & Me.dtpCompetencia.Value.Year & " "
            End If
            ' Index 0 adds no concession filter. For any other index, the id comes from
            ' txtCodigoConcessao, and Val turns an empty text into 0.
            If Me.cbContratoConcessao.SelectedIndex > 0 Then
                sSQL += "AND `id_concessao` = " & Val(Me.txtCodigoConcessao.Text) & " "
            End If
            sSQL += "ORDER BY `id_nfe`, `id_fatura` "

            sRetorno = Consultar(sSQL, rs)

            ' An empty return means the recordset can be read. On "-1" it is only closed, and no
            ' rows are added.
            If sRetorno = "" Then
                Do While Not rs.EOF
                    ' Column order matters to the menu handlers: the item text is the NF-e number
                    ' and SubItems(1) is the bill id. Both are read back with Val when running
                    ' updates.
                    lvNroNFeUtilizada.Items.Add(rs.Fields("id_nfe").Value)
                    lvNroNFeUtilizada.Items(lvNroNFeUtilizada.Items.Count - 1).SubItems.Add(rs.Fields("id_fatura").Value)
                    lvNroNFeUtilizada.Items(lvNroNFeUtilizada.Items.Count - 1).SubItems.Add(rs.Fields("tipo_fatura").Value.ToString.ToUpper)
                    ' The month is padded to two digits, so month 3 with year 2023 shows as
                    ' "03/2023".
                    lvNroNFeUtilizada.Items(lvNroNFeUtilizada.Items.Count - 1).SubItems.Add(Format(rs.Fields("mes_fatura").Value, "00") & "/" & rs.Fields("ano_fatura").Value)
                    lvNroNFeUtilizada.Items(lvNroNFeUtilizada.Items.Count - 1).SubItems.Add(rs.Fields("data_emissao").Value)
                    lvNroNFeUtilizada.Items(lvNroNFeUtilizada.Items.Count - 1).SubItems.Add(rs.Fields("status").Value.ToString)

                    EfeitoZebradoListView(Me.lvNroNFeUtilizada)

                    rs.MoveNext()
                Loop

                rs.Close()
            ElseIf sRetorno = "-1" Then
                rs.Close()
            Else
                'Erro ao consultar o banco de dados
            End If

            ' Column widths are recalculated on every path, including when no rows were added.
            SetListViewColumnWidth(Me.lvNroNFeUtilizada)
        End If

        If pListarCanceladas Then
            lvNroNFeCancelada.Items.Clear()

            sSQL = "SELECT `id_nfe`, `data_hora_cancelamento` "
            sSQL += "FROM `nfe_numeracao_cancelada` "
            sSQL += "ORDER BY `id_nfe`, `data_hora_cancelamento` "

            sRetorno = Consultar(sSQL, rs)

            If sRetorno = "" Then
                Do While Not rs.EOF
                    lvNroNFeCancelada.Items.Add(rs.Fields("id_nfe").Value)
                    lvNroNFeCancelada.Items(lvNroNFeCancelada.Items.Count - 1).SubItems.Add(rs.Fields("data_hora_cancelamento").Value)

                    EfeitoZebradoListView(Me.lvNroNFeCancelada)

                    rs.MoveNext()
                Loop

                rs.Close()
            ElseIf sRetorno = "-1" Then
                rs.Close()
            Else
                'Erro ao consultar o banco de dados
            End If

            SetListViewColumnWidth(Me.lvNroNFeCancelada)
        End If

        waitW.Close()
    End Sub

    ''' <summary>
    ''' Clicking the form's background reloads both lists with the current filters.
    ''' </summary>
    Private Sub frmNFeGerenciarNumeracao_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        ListarNumeracao()
    End Sub

    Private Sub lvNroNFeUtilizada_MouseClick(sender As Object, e As MouseEventArgs) Handles lvNroNFeUtilizada.MouseClick
        ' The menu opens only for a right click with exactly one row selected. Both menu handlers
        ' rely on SelectedItems(0) existing.
        If e.Button = MouseButtons.Right And lvNroNFeUtilizada.SelectedItems.Count = 1 Then
            ContextMenuStrip1.Show(MousePosition)
        End If
    End Sub

    Private Sub RemoverNumeroDeNFeDaFaturaSelecionadaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoverNumeroDeNFeDaFaturaSelecionadaToolStripMenuItem.Click
        If ShowCenteredMessageBox.ShowMsgBox(Me, "Tem certeza de que deseja remover o número de NF-e da fatura " & Me.lvNroNFeUtilizada.SelectedItems(0).SubItems(1).Text & "?" & vbCrLf & vbCrLf & "Esta operação não pode ser desfeita.", nomeSistema, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim sRetorno As String = ""
            ' The bill is identified by the id in SubItems(1) of the selected row.
            sRetorno = Executar("UPDATE `faturas` SET `id_nfe` = NULL WHERE `id_fatura` = " & Val(Me.lvNroNFeUtilizada.SelectedItems(0).SubItems(1).Text) & " ")

            If sRetorno = "" Then
                ' On success only the local row is removed and no query is rerun. The number does
                ' not go into the cancelled table, so it becomes free to reuse.
                Me.lvNroNFeUtilizada.SelectedItems(0).Remove()
                ShowCenteredMessageBox.ShowMsgBox(Me, "O número de NF-e foi removido da fatura e poderá ser utilizado novamente!", nomeSistema, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ShowCenteredMessageBox.ShowMsgBox(Me, "Ocorreu um erro ao remover o número de NF-e da fatura selecionada!" & vbCrLf & vbCrLf & sRetorno, nomeSistema, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub CancelarNúmeroDeNFeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CancelarNúmeroDeNFeToolStripMenuItem.Click
        If ShowCenteredMessageBox.ShowMsgBox(Me, "Tem certeza de que deseja cancelar o número de NF-e " & Me.lvNroNFeUtilizada.SelectedItems(0).Text & "?", nomeSistema, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim sRetorno As String = ""
            ' The number is taken off the bill before it is recorded as cancelled. If the insert
            ' then fails, the number is put back on the bill.
            sRetorno = Executar("UPDATE `faturas` SET `id_nfe` = NULL WHERE `id_fatura` = " & Val(Me.lvNroNFeUtilizada.SelectedItems(0).SubItems(1).Text) & " ")

            If sRetorno = "" Then
                ' The cancelled row stores the NF-e number from the item text, with the database's
                ' current timestamp.
                sRetorno = Executar("INSERT INTO `nfe_numeracao_cancelada` SET `id_nfe` = " & Val(Me.lvNroNFeUtilizada.SelectedItems(0).Text) & ", `data_hora_cancelamento` = CURRENT_TIMESTAMP() ")
                If sRetorno = "" Then
                    Me.lvNroNFeUtilizada.SelectedItems(0).Remove()

                    ' The used-numbers row was already removed locally, so only the cancelled list
                    ' is reloaded, which shows the new entry.
                    ListarNumeracao(False)

                    ShowCenteredMessageBox.ShowMsgBox(Me, "O número de NF-e foi cancelado com sucesso!", nomeSistema, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    ' The selected row has not been removed at this point, so its NF-e number and
                    ' bill id are still available to write the number back onto the bill.
                    Executar("UPDATE `faturas` SET `id_nfe` = ? WHERE `id_fatura` = ?", Val(Me.lvNroNFeUtilizada.SelectedItems(0).Text), Val(Me.lvNroNFeUtilizada.SelectedItems(0).SubItems(1).Text))
                    ShowCenteredMessageBox.ShowMsgBox(Me, "Ocorreu um erro ao inserir o número de NF-e da fatura selecionada na lista de faturas canceladas!" & vbCrLf & vbCrLf & sRetorno, nomeSistema, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                ShowCenteredMessageBox.ShowMsgBox(Me, "Ocorreu um erro ao remover o número de NF-e da fatura selecionada!" & vbCrLf & vbCrLf & sRetorno, nomeSistema, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub lvNroNFeCancelada_MouseClick(sender As Object, e As MouseEventArgs) Handles lvNroNFeCancelada.MouseClick
        If e.Button = MouseButtons.Right And lvNroNFeCancelada.SelectedItems.Count = 1 Then
            ContextMenuStrip2.Show(MousePosition)
        End If
    End Sub

    ''' <summary>
    ''' Reverses a cancellation by deleting every row in `nfe_numeracao_cancelada` that has the
    ''' selected number.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        If ShowCenteredMessageBox.ShowMsgBox(Me, "Tem certeza de que deseja estornar o cancelamento do número de NF-e " & Me.lvNroNFeCancelada.SelectedItems(0).Text & "?", nomeSistema, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim sRetorno As String = ""

            sRetorno = Executar("DELETE FROM `nfe_numeracao_cancelada` WHERE `id_nfe` = " & Val(Me.lvNroNFeCancelada.SelectedItems(0).Text) & " ")
            If sRetorno = "" Then
                ' Only the cancelled list is reloaded. No bill is given the number again, so the
                ' used list does not change.
                ListarNumeracao(False)

                ShowCenteredMessageBox.ShowMsgBox(Me, "O cancelamento do número de NF-e foi estornado e o número poderá ser utilizado novamente!", nomeSistema, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ShowCenteredMessageBox.ShowMsgBox(Me, "Ocorreu um erro ao estornar o cancelamento do número de NF-e selecionado!" & vbCrLf & vbCrLf & sRetorno, nomeSistema, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub


    Private Sub btListar_Click(sender As Object, e As EventArgs) Handles btListar.Click
        ListarNumeracao()
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub chkCompetencia_CheckedChanged(sender As Object, e As EventArgs) Handles chkCompetencia.CheckedChanged
        ' Enabling the label and picker only reflects the checkbox. ListarNumeracao reads
        ' chkCompetencia.Checked directly.
        Label1.Enabled = sender.Checked
        dtpCompetencia.Enabled = sender.Checked
    End Sub

    Private Sub cbContratoConcessao_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbContratoConcessao.SelectedIndexChanged
        ' The concession filter of ListarNumeracao reads the id from the hidden txtCodigoConcessao.
        Dim rs As New ADODB.Recordset
        ' When the lookup by contract text returns an empty string, the id from the recordset is
        ' stored. Any other return leaves the field empty, and Val turns that into 0 in the
        ' concession filter.
        txtCodigoConcessao.Text = If(Consultar("SELECT `id` FROM `concessoes` WHERE `contrato` = ?", rs, cbContratoConcessao.Text) = "", rs("id").Value.ToString, "")
    End Sub
End Class
