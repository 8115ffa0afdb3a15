' Lists invoices from the database by period, by number or by number range. It shows the selected
' invoice as HTML and then either emails the listed or selected invoices to their contacts or
' writes them as HTML files into per-month export folders. btLocalizar_Click fills lvFaturas with
' the id, contract, MM/yyyy period and code, and every later action reads those columns back from
' the list instead of querying again. btExecutar_Click loads the automatic NF-e numbering flag
' into a field before it dispatches, and the send and export routines rely on that order. A batch
' send reuses one MailMessage and one SmtpClient, logs each result to lbLog and marks each sent
' invoice in the table.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.Net.Mail

Public Class frmFaturasHtml

    ''' <summary>
    ''' These four fields hold the month and year of dtpCompetencia before and after its latest
    ''' change, so its handler can tell when the month spin has wrapped. They start at the current
    ''' date, which also covers the first change made in the Load handler.
    ''' </summary>
    Private anoAtual As Integer = Now.Year
    Private anoAnterior As Integer = Now.Year
    Private mesAtual As Integer = Now.Month
    Private mesAnterior As Integer = Now.Month
    ''' <summary>
    ''' Set from configuration on every btExecutar_Click, before any send or export. It picks
    ''' whether an invoice's NF-e number is its own id or the `id_nfe` stored with it. It stays
    ''' False until the first execution.
    ''' </summary>
    Private numeracaoAutomaticaNFe As Boolean

    ''' <summary>
    ''' Turns a month wrap on the picker into a year change, because spinning the month field alone
    ''' leaves the year as it was. Example: on 01/12/2023 the month spins up to January, giving
    ''' 01/01/2023. mesAnterior is 12 and anoAnterior is 2023, so the value becomes 01/01/2024. The
    ''' nested ValueChanged then sees mesAnterior = 1 and changes nothing.
    ''' </summary>
    Private Sub dtpCompetencia_ValueChanged(sender As Object, e As System.EventArgs) Handles dtpCompetencia.ValueChanged
        Try
            mesAnterior = mesAtual
            mesAtual = dtpCompetencia.Value.Month
            anoAnterior = anoAtual
            anoAtual = dtpCompetencia.Value.Year
            ' Both checks use the month saved before this change, so only a direct step between 12
            ' and 1 counts as a wrap. The day is always reset to 1.
            If dtpCompetencia.Value.Month = 1 And mesAnterior = 12 Then
                dtpCompetencia.Value = DateSerial(anoAnterior + 1, 1, 1)
            ElseIf dtpCompetencia.Value.Month = 12 And mesAnterior = 1 Then
                dtpCompetencia.Value = DateSerial(anoAnterior - 1, 12, 1)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Renders the invoice only when exactly one row is selected; selecting none or several blanks
    ''' the browser. The list text is the zero-padded id, so CInt turns "000057" back into 57.
    ''' </summary>
    Private Sub lvFaturas_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lvFaturas.SelectedIndexChanged
        If lvFaturas.SelectedItems.Count = 1 Then
            WebBrowser.DocumentText = GetFaturaHtml(CInt(lvFaturas.SelectedItems(0).Text), GetLogotipoFatura())
        Else
            WebBrowser.DocumentText = Nothing
        End If
        ' Resetting the viewer combo to index 0 leaves its handler idle, because only indexes 1 to
        ' 3 print. This lets the next invoice start with no choice made.
        cbVisualizar.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Returns the stored code for one invoice as text, or "0000" whenever Consultar reports
    ''' anything other than an empty string. ExportarFaturasHtml uses it to build each NFE.TXT line.
    ''' </summary>
    Private Function GetCodigoOns(pIdFatura As Integer) As String
        Dim strSql As String = ""
        Dim Err As String = ""
        Dim RsTemp As New ADODB.Recordset

        strSql = "SELECT `codigo_ons` "
        strSql &= "FROM `faturas` "
        strSql &= "WHERE `id_fatura` = " & pIdFatura & " "
        Err = Consultar(strSql, RsTemp)

        If Err <> "" Then
        Else
            Return RsTemp.Fields("codigo_ons").Value.ToString
        End If

        Return "0000"
    End Function

    ''' <summary>
    ''' Rebuilds the invoice list from the current criteria. The list is emptied and the preview
    ''' blanked before validation, so a search that is rejected still leaves an empty list. Only
    ''' invoices that are not cancelled are listed, and already sent ones are listed only when
    ''' chkListarFaturasEnviadas is checked. btExecutar is enabled only after a query succeeds.
    ''' </summary>
    Private Sub btLocalizar_Click(sender As System.Object, e As System.EventArgs) Handles btLocalizar.Click
        Dim strSql As String = ""
        Dim Err As String = ""
        Dim RsTemp As New ADODB.Recordset

        lvFaturas.Items.Clear()
        WebBrowser.DocumentText = Nothing

        strSql = "SELECT `id_fatura`, `contrato`, `mes_fatura`, `ano_fatura`, `f`.`codigo_ons` "
        strSql &= "FROM `faturas` `f`, `concessoes` `c` "
        strSql &= "WHERE `f`.`id_concessao` = `c`.`id` "
        strSql &= "AND `flag_cancelada` = 'N' "
        ' Index 0 of the concession combo adds no filter. Any other index uses the id that
        ' GetDadosConcessao placed in txtCodigoConcessao when that entry was chosen.
        If cbContratoConcessao.SelectedIndex > 0 Then
            strSql &= "AND `id_concessao` = " & txtCodigoConcessao.Text & " "
        End If
        If Not chkListarFaturasEnviadas.Checked Then
            strSql &= "AND `enviada` = 'N' "
        End If

        If rbPorCompetencia.Checked = True Then
            strSql &= "AND `mes_fatura` = " & dtpCompetencia.Value.Month & " "
            strSql &= "AND `ano_fatura` = " & dtpCompetencia.Value.Year & " "

            ' The code filter applies only to the competence and range modes; in single-invoice
            ' mode rbPorFatura_CheckedChanged clears and disables that box.
            If txtCodigoOns.Text <> "" Then
                ' Val reads leading digits and Str prints the number with a leading space. For
                ' example, "12a" becomes " 12", so the SQL always gets a number, and text with no
                ' digits becomes 0.
                strSql &= "AND `f`.`codigo_ons` = " & Str(Val(txtCodigoOns.Text)) & " "
            End If
        End If

        If rbPorFatura.Checked = True Then
            If txtFatura.Text <> "" Then
                strSql &= "AND `id_fatura` = " & Str(Val(txtFatura.Text)) & " "
            Else
                MsgBox("Por favor, informe o número da fatura!", MsgBoxStyle.Exclamation)
                txtFatura.Select()
                Exit Sub
            End If
        End If

        ' Both ends of the range are required. BETWEEN includes both ends, so 10 to 12 lists
        ' invoices 10, 11 and 12.
        If rbPorFaixaFatura.Checked = True Then
            If txtFaixaInicial.Text = "" Then
                MsgBox("Por favor, informe o número inicial da faixa de faturas desejada!", MsgBoxStyle.Exclamation)
                txtFaixaInicial.Select()
                Exit Sub
            End If
            If txtFaixaFinal.Text = "" Then
                MsgBox("Por favor, informe o número final da faixa de faturas desejada!", MsgBoxStyle.Exclamation)
                txtFaixaFinal.Select()
                Exit Sub
            End If
            strSql &= "AND `id_fatura` BETWEEN " & Str(Val(txtFaixaInicial.Text)) & " AND " & Str(Val(txtFaixaFinal.Text)) & " "

            If txtCodigoOns.Text <> "" Then
                strSql &= "AND `f`.`codigo_ons` = " & Str(Val(txtCodigoOns.Text)) & " "
            End If
        End If

        ' Index 0 means all types; indexes 1 to 4 must stay in step with the order of the combo
        ' items.
        Select Case cmbTipoFaturas.SelectedIndex
            Case 1
                strSql &= "AND `tipo_fatura` = 'avc' "
            Case 2
                strSql &= "AND `tipo_fatura` = 'cct' "
            Case 3
                strSql &= "AND `tipo_fatura` = 'juros' "
            Case 4
                strSql &= "AND `tipo_fatura` = 'avulsa' "
        End Select

        strSql &= "ORDER BY `id_fatura` "
        Err = Consultar(strSql, RsTemp)
        ' Any non-empty result disables btExecutar. "-1" is set apart only in that it shows no
        ' message.
        If Err <> "" Then
            If Err <> "-1" Then
                btExecutar.Enabled = False
                MsgBox("Ocorreu um erro ao listar as faturas!" & vbNewLine & vbNewLine & Err, MsgBoxStyle.Exclamation)
            Else
                btExecutar.Enabled = False
            End If
        Else
            While Not RsTemp.EOF
                ' The columns built here are read back by position elsewhere: item text is the
                ' six-digit id, SubItems(2) is "MM/yyyy" and SubItems(3) is the code. Changing
                ' this layout breaks sending and export.
                lvFaturas.Items.Add(Format(RsTemp.Fields("id_fatura").Value, "000000"))
                lvFaturas.Items(lvFaturas.Items.Count - 1).SubItems.Add(RsTemp.Fields("contrato").Value)
                lvFaturas.Items(lvFaturas.Items.Count - 1).SubItems.Add(Format(RsTemp.Fields("mes_fatura").Value, "00") & "/" & RsTemp.Fields("ano_fatura").Value)
                lvFaturas.Items(lvFaturas.Items.Count - 1).SubItems.Add(RsTemp.Fields("codigo_ons").Value)
                ' The striping helper is called again after each added row, so the whole list is
                ' restyled once per record.
                EfeitoZebradoListView(lvFaturas)
                RsTemp.MoveNext()
            End While
            btExecutar.Enabled = True
        End If

        ' If the search was started with Enter in the code box, focus stays there. Otherwise it
        ' moves to the input of the active search mode, with its text selected for retyping.
        If Me.ActiveControl.Name = "txtCodigoOns" Then
            txtCodigoOns.Select()
        Else
            Select Case True
                Case rbPorCompetencia.Checked
                    dtpCompetencia.Select()
                Case rbPorFatura.Checked
                    txtFatura.Select()
                    txtFatura.SelectAll()
                Case rbPorFaixaFatura.Checked
                    txtFaixaInicial.Select()
                    txtFaixaInicial.SelectAll()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Escape closes the form at once, and its key press is suppressed so no other control receives
    ''' it.
    ''' </summary>
    Private Sub frmFaturasHtml_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control Then
            Select Case e.KeyCode
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.Escape
                    e.SuppressKeyPress = True
                    Me.Close()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Runs once when the form opens. It applies the taskbar setting and the explorer visual style
    ''' to the list, defaults the competence and the type filter, and shows the boleto controls only
    ''' when boletos are enabled.
    ''' </summary>
    Private Sub frmVisualizarFaturasHtml_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
        Me.BringToFront()

        SetWindowTheme(lvFaturas.Handle, "explorer", vbNullString)

        ' DateSerial rolls month 0 back to December of the previous year. In January 2024 this
        ' gives 01/12/2023, so the default is always the first day of the previous month.
        dtpCompetencia.Value = DateSerial(Now.Year, Now.Month - 1, 1)
        ' Filling the combo can fire its SelectedIndexChanged handler, which looks up the
        ' concession id.
        FillComboConcessoes(cbContratoConcessao, True)

        Dim pHabilitarBoleto As Boolean = GetConfig("boleto.ativo", False, False)

        If pHabilitarBoleto Then
            labelVisualizar.Visible = True
            cbVisualizar.Visible = True
            chkIncluirBoletos.Visible = True
        Else
            labelVisualizar.Visible = False
            cbVisualizar.Visible = False
            chkIncluirBoletos.Visible = False
        End If

        cmbTipoFaturas.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Runs each time the combo changes, so txtCodigoConcessao always holds the id of the chosen
    ''' contract before a search uses it.
    ''' </summary>
    Private Sub cbContratoConcessao_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbContratoConcessao.SelectedIndexChanged
        If cbContratoConcessao.SelectedIndex > -1 Then
            GetDadosConcessao(cbContratoConcessao.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Looks up the id of the concession that has this contract text and writes it to
    ''' txtCodigoConcessao. Single quotes are doubled so a contract containing an apostrophe stays
    ''' inside the SQL string literal. On "-1" the box is emptied instead of a message being shown.
    ''' </summary>
    Private Sub GetDadosConcessao(pContrato As String)
        Dim strSql As String = ""
        Dim Err As String = ""
        Dim RsTemp As New ADODB.Recordset

        strSql = "SELECT `id` "
        strSql &= "FROM `concessoes` "
        strSql = strSql & "WHERE `contrato` = '" & Replace(pContrato, "'", "''") & "' "
        Err = Consultar(strSql, RsTemp)

        If Err <> "" Then
            If Err <> "-1" Then
                MsgBox("Ocorre um erro ao pesquisar as informações da concessão!" & vbNewLine & vbNewLine & Err, MsgBoxStyle.Exclamation)
            Else
                txtCodigoConcessao.Clear()
            End If
        Else
            txtCodigoConcessao.Text = RsTemp.Fields("id").Value
        End If
    End Sub

    ''' <summary>
    ''' The NF-e numbering flag is read here, before any branch, because EnviarFaturaEmail and
    ''' ExportarFaturasHtml read the field rather than the setting. Sending asks for confirmation,
    ''' while export asks its own question inside ExportarFaturasHtml.
    ''' </summary>
    Private Sub btExecutar_Click(sender As System.Object, e As System.EventArgs) Handles btExecutar.Click
        numeracaoAutomaticaNFe = GetConfig("sistema.nfe.numeracaoAutomatica", False, True)

        Select Case True
            Case rbEnviarTodas.Checked
                If MsgBox("Todas as faturas listadas serão enviadas por e-mail para seus respectivos contatos." & vbNewLine & vbNewLine & "Confima esta ação?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    EnviarFaturasEmail()
                End If
            Case rbEnviarSelecionada.Checked
                If MsgBox("A fatura selecionada será enviada por e-mail para seus respectivos contatos." & vbNewLine & vbNewLine & "Confima esta ação?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    EnviarFaturaSelecionadaEmail()
                End If
            Case rbGerarDisco.Checked
                ExportarFaturasHtml()
        End Select
    End Sub

    ''' <summary>
    ''' Sends every listed invoice, whether or not it is selected, through one shared MailMessage
    ''' and SmtpClient. EnviarFaturaEmail clears the recipients and disposes the old attachments on
    ''' each call, so nothing carries over between invoices. The loop ends early on a quota error or
    ''' when the user chooses to stop.
    ''' </summary>
    Private Sub EnviarFaturasEmail()
        pBar.Minimum = 0
        pBar.Maximum = lvFaturas.Items.Count
        pBar.Value = pBar.Minimum
        pBar.Visible = True
        Dim Msg As String = ""
        Dim pLogoFatura As String = GetLogotipoFatura()

        ' Missing SMTP port and SSL settings are created with defaults (port 25, SSL off) before
        ' the client is built from them.
        If GetConfig("sistema.email.portaSmtp", Nothing, False) = "" Then
            SetConfig("sistema.email.portaSmtp", "String", "25", "25", "Porta de conexão ao servidor SMTP.", 0)
        End If
        If GetConfig("sistema.email.enableSsl", "", False).ToString = "" Then
            SetConfig("sistema.email.enableSsl", "Boolean", "False", "False", "Indica se o SSL deve ser utilizado para conectar ao servidor SMTP.", 1)
        End If

        Dim myMail As New MailMessage
        Dim mySmtpClient As New SmtpClient(GetConfig("sistema.email.servidorSmtp", Nothing, False), GetConfig("sistema.email.portaSmtp", Nothing, False))
        Dim myNetworkCredential As New System.Net.NetworkCredential(CStr(GetConfig("sistema.email.usuario", Nothing, False)), CStr(GetConfig("sistema.email.senha", Nothing, False)))
        mySmtpClient.Credentials = myNetworkCredential
        mySmtpClient.EnableSsl = GetConfig("sistema.email.enableSsl", False, False)

        lbLog.Items.Clear()
        ' ErroEnvio records whether any invoice failed, for the final message. NotificarErros lets
        ' the user turn off the per-error prompts partway through the batch and keep sending.
        Dim ErroEnvio As Boolean = False
        Dim NotificarErros As Boolean = True

        For Each myLinha As ListViewItem In lvFaturas.Items
            SetLog("Enviando fatura " & Format(CInt(myLinha.Text), "000000") & "... ")
            ' The code column is passed as an integer, so leading zeros are dropped in the
            ' attachment name. "0123" becomes 123.
            Msg = EnviarFaturaEmail(CInt(myLinha.Text), CInt(myLinha.SubItems(3).Text), myLinha.SubItems(2).Text, myMail, mySmtpClient, pLogoFatura)

            If Msg = "" Then
                SetLog("Fatura " & Format(CInt(myLinha.Text), "000000") & " enviada com sucesso!")
            Else
                SetLog("Erro ao enviar a fatura " & Format(CInt(myLinha.Text), "000000") & "! Mensagem: " & Msg)
                ErroEnvio = True

                ' Messages that look like a server send limit stop the batch with no question
                ' asked. Only the "too many" case explains the wait, because continuing would fail
                ' for every remaining invoice.
                If Msg.Contains("quota exceeded") Or Msg.Contains("you are sending too many") Then
                    If Msg.Contains("you are sending too many") Then
                        MsgBox("O servidor SMTP """ & mySmtpClient.Host & """ bloqueou o envio de emails temporariamente!" & vbNewLine & vbNewLine &
                               "Aguarde de 15 a 60 minutos (isso depende do seu servidor de envio) e tente novamente.", MsgBoxStyle.Exclamation)
                    End If
                    Exit For
                Else
                    If NotificarErros Then
                        If MsgBox("Ocorreu um erro ao enviar a fatura!" & vbNewLine & vbNewLine & _
                                  "Deseja interromper o processo de envio?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                            Exit For
                        Else
                            If MsgBox("Deseja ser notificado caso algum outro erro ocorra?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                                NotificarErros = False
                            End If
                        End If
                    End If
                End If
            End If
            ' Advances by the bar's Step once per invoice, sent or not. DoEvents lets the form
            ' repaint and the log update during the loop.
            pBar.PerformStep()
            Application.DoEvents()
        Next

        pBar.Visible = False
        myMail.Dispose()
        mySmtpClient.Dispose()

        If ErroEnvio Then
            MsgBox("Envio de faturas concluído com erros!" & vbNewLine & vbNewLine & _
                   "Por favor, verifique o log de eventos.", MsgBoxStyle.Exclamation)
        Else
            MsgBox("Faturas enviadas com sucesso!", MsgBoxStyle.Information)
        End If
        ' The search is run again so the list shows the new sent state. Sent invoices drop out
        ' unless chkListarFaturasEnviadas is checked.
        btLocalizar.PerformClick()
    End Sub

    ''' <summary>
    ''' Sends only the one selected row, using a client built just for this call. The result is
    ''' reported in the log and in a message box. With no selection or several selected, it only
    ''' asks the user to pick one.
    ''' </summary>
    Private Sub EnviarFaturaSelecionadaEmail()
        If lvFaturas.SelectedItems.Count = 1 Then
            If GetConfig("sistema.email.portaSmtp", Nothing, False) = "" Then
                SetConfig("sistema.email.portaSmtp", "String", "25", "25", "Porta de conexão ao servidor SMTP.", 1)
            End If
            If GetConfig("sistema.email.enableSsl", "", False).ToString = "" Then
                SetConfig("sistema.email.enableSsl", "Boolean", "False", "False", "Indica se o SSL deve ser utilizado para conectar ao servidor SMTP.", 1)
            End If

            Dim myMail As New MailMessage
            Dim mySmtpClient As New SmtpClient(GetConfig("sistema.email.servidorSmtp", Nothing, False), GetConfig("sistema.email.portaSmtp", Nothing, False))
            Dim myNetworkCredential As New System.Net.NetworkCredential(CStr(GetConfig("sistema.email.usuario", Nothing, False)), CStr(GetConfig("sistema.email.senha", Nothing, False)))
            mySmtpClient.Credentials = myNetworkCredential
            mySmtpClient.EnableSsl = GetConfig("sistema.email.enableSsl", False, False)

            lbLog.Items.Clear()
            SetLog("Enviando fatura " & Format(CInt(lvFaturas.SelectedItems(0).Text), "000000") & "... ")
            ' SubItems(0) is the item's own text, the padded id. The logo is fetched for this
            ' single send.
            Dim Msg As String = EnviarFaturaEmail(CInt(lvFaturas.SelectedItems(0).SubItems(0).Text), CInt(lvFaturas.SelectedItems(0).SubItems(3).Text), lvFaturas.SelectedItems(0).SubItems(2).Text, myMail, mySmtpClient, GetLogotipoFatura())
            myMail.Dispose()
            mySmtpClient.Dispose()

            If Msg = "" Then
                SetLog("Fatura " & Format(CInt(lvFaturas.SelectedItems(0).Text), "000000") & " enviada com sucesso!")
                MsgBox("Fatura enviada com sucesso!", MsgBoxStyle.Information)
            Else
                SetLog("Erro ao enviar a fatura " & Format(CInt(lvFaturas.SelectedItems(0).Text), "000000") & "! Mensagem: " & Msg)
                MsgBox("Ocorreu um erro no envio da fatura!" & vbNewLine & vbNewLine & Msg, MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Selecione a fatura que deseja enviar!", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Writes each listed invoice as a Unicode HTML file into a yyyy-MM subfolder of the configured
    ''' export path, creating folders as needed. It can also export the invoice's boletos as PDF.
    ''' Afterwards it can rebuild the FATURAS.TXT and CNPJ.TXT indexes and the NFE.TXT index for the
    ''' NF-e repository.
    ''' </summary>
    Private Sub ExportarFaturasHtml()
        If GetConfig("fatura.html.caminhoExportacao", Nothing, False) = "" Then
            MsgBox("O caminho para exportação das faturas em HTML não está configurado!" & vbNewLine & vbNewLine & _
                   "O processo de atualização será cancelado.", MsgBoxStyle.Exclamation)
            Return
        Else
            ' When the folder is missing, the user can open the settings form already filtered to
            ' this key. Either way, the export stops.
            If Not Directory.Exists(GetConfig("fatura.html.caminhoExportacao", Nothing, False)) Then
                If MsgBox("O caminho configurado para exportação das faturas não existe!" & vbNewLine & vbNewLine & _
                          "Verifique o caminho configurado na tela de configurações." & vbNewLine & vbNewLine & _
                          "Deseja visualizar o parâmetro configurado agora?", MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
                    Dim myForm As New frmConfiguracoes
                    myForm.txtLocalizar.Text = "fatura.html.caminhoExportacao"
                    myForm.Show(frmPrincipal)
                End If
                Return
            End If
        End If

        If MsgBox("As faturas listadas serão exportadas para a pasta `" & GetConfig("fatura.html.caminhoExportacao", Nothing, False) & "`." & vbNewLine & _
                  vbNewLine & "Clique em OK para continuar...", MsgBoxStyle.OkCancel + MsgBoxStyle.Question) = MsgBoxResult.Ok Then
            Dim AguardeForm As New frmAguarde
            AguardeForm.Show(Me)
            Dim Caminho As String = ""
            Dim Arquivo As String = ""
            Dim logoFatura As String = GetLogotipoFatura()

            pBar.Minimum = 0
            pBar.Maximum = lvFaturas.Items.Count
            pBar.Value = pBar.Minimum
            pBar.Visible = True

            For Each myLinha As ListViewItem In lvFaturas.Items
                ' The folder is built from the "MM/yyyy" column. Period 03/2024 goes to
                ' <export>\2024-03.
                Caminho = GetConfig("fatura.html.caminhoExportacao", Nothing, False) & "\" & Strings.Right(myLinha.SubItems(2).Text, 4) & "-" & Strings.Left(myLinha.SubItems(2).Text, 2)
                ' The file name is the code, month, year and six-digit id, for example "1234" +
                ' "03" + "2024" + "000057" + ".html". The email attachment uses the same name
                ' pattern, so both outputs match.
                Arquivo = myLinha.SubItems(3).Text & Strings.Left(myLinha.SubItems(2).Text, 2) & Strings.Right(myLinha.SubItems(2).Text, 4) & myLinha.SubItems(0).Text & ".html"
                If Not Directory.Exists(Caminho) Then
                    Directory.CreateDirectory(Caminho)
                End If
                ' An existing file with the same name is overwritten, so exporting an invoice
                ' again replaces its HTML.
                File.WriteAllText(Caminho & "\" & Arquivo, GetFaturaHtml(CInt(myLinha.SubItems(0).Text), logoFatura), System.Text.Encoding.Unicode)

                ' Exports every boleto row of this invoice into the same month folder. A failed
                ' query skips boletos silently.
                If chkIncluirBoletos.Checked Then
                    Dim strSql As String = "SELECT `id_fatura`, `id_parcela`, `id_sub_parcela` FROM `boletos` WHERE id_fatura = " & CInt(myLinha.SubItems(0).Text) & " "
                    Dim RsBoletos As New ADODB.Recordset
                    If Consultar(strSql, RsBoletos) = "" Then
                        While Not RsBoletos.EOF
                            ExportaBoletoPdf(RsBoletos.Fields("id_fatura").Value, RsBoletos.Fields("id_parcela").Value, RsBoletos.Fields("id_sub_parcela").Value, Caminho)
                            RsBoletos.MoveNext()
                        End While
                    End If
                End If
                pBar.PerformStep()
                Application.DoEvents()
            Next

            Dim Diretorios As String() = Nothing
            Dim Repositorio As String() = Nothing
            Dim myPath As String = ""

            ' The index is rebuilt for every month folder under the export root, not only those
            ' written in this run. Each FATURAS.TXT is deleted first so lines are not appended
            ' twice; File.Delete does nothing when the file is absent.
            If GetConfig("fatura.gerarFaturaTxt", Nothing, False) Then
                Diretorios = Directory.GetDirectories(GetConfig("fatura.html.caminhoExportacao", Nothing, False))
                For Each myDir As String In Diretorios
                    File.Delete(myDir & "\FATURAS.TXT")
                    Repositorio = Directory.GetFiles(myDir)
                    For Each R As String In Repositorio
                        If Path.GetExtension(R) = ".html" Then
                            ' Each line is a code, then the file name. The last 21 characters of
                            ' the path are exactly the file name when the code has four digits, as
                            ' in "1234032024000057.html", so the first four characters are the
                            ' code "1234".
                            File.AppendAllText(myDir & "\FATURAS.TXT", Strings.Left(Strings.Right(R, 21), 4) & ";" & Path.GetFileName(R) & vbNewLine)
                        End If
                    Next

                    If GetConfig("fatura.gerarCnpjTxt", False, False) Then
                        ' The where clause compares the column with itself, so it filters out no
                        ' row. The same company CNPJ is written into every folder.
                        File.WriteAllText(myDir & "\CNPJ.TXT", GetValorCampoTabela("cnpj", "empresa", "id_empresa = id_empresa", ""))
                    End If
                Next
            End If

            ' Both the NF-e feature and its TXT option must be on. The index is rebuilt for every
            ' subfolder of the NF-e repository from the XML files found there.
            If GetConfig("sistema.nfe.ativa", Nothing, False) And GetConfig("sistema.nfe.gerarNfeTxt", Nothing, False) Then
                Dim CodChave As String = ""
                Dim IdNnf As String = ""
                Diretorios = Directory.GetDirectories(GetConfig("sistema.nfe.caminhoRepositorio", Nothing, False))
                For Each D As String In Diretorios
                    File.Delete(D & "\NFE.TXT")
                    Repositorio = Directory.GetFiles(D)
                    For Each R As String In Repositorio
                        If Path.GetExtension(R) = ".xml" Then
                            ' Reads the key and the number from each XML into CodChave and IdNnf,
                            ' which the next line uses.
                            GetIdNnfFromXML(R, CodChave, IdNnf)

                            ' Each line is the ONS code of the invoice whose number came from the
                            ' XML (its id_nfe under automatic numbering), then the XML file name.
                            ' GetCodigoOns gives "0000" when the lookup fails.
                            File.AppendAllText(D & "\NFE.TXT", GetCodigoOns(CInt(IIf(numeracaoAutomaticaNFe, GetValorCampoTabela("`id_fatura`", "`faturas`", "`id_nfe` = " & IdNnf, 0), IdNnf))) & ";" & Path.GetFileName(R) & vbNewLine)
                        End If
                    Next
                Next
            End If

            ' The wait form and progress bar are closed only on this path. An exception from the
            ' file writes would leave them open.
            pBar.Visible = False
            AguardeForm.Close()

            MsgBox("Faturas exportadas com sucesso!", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Adds a line stamped with HH:mm:ss to the log and selects it, so the list scrolls to the
    ''' newest entry.
    ''' </summary>
    Private Sub SetLog(ByVal pMensagem As String)
        lbLog.Items.Add("[" & Format(Now(), "HH:mm:ss") & "] " & pMensagem)
        lbLog.SelectedIndex = lbLog.Items.Count - 1
    End Sub

    ''' <summary>
    ''' A variant that builds its own SmtpClient from settings. It looks for the NF-e XML only when
    ''' numbering is manual, or automatic with a stored NF-e number. It returns "" on success or an
    ''' error text, as the overload with a client parameter does.
    ''' </summary>
    Private Function EnviarFaturaEmail(pIdFatura As Integer, pIdCliente As Integer, pPeriodo As String, myMail As MailMessage, pLogoFatura As String) As String
        Dim strSql As String = ""
        Dim Err As String = ""
        Dim RsTemp As New ADODB.Recordset
        Dim myStream As Stream
        Dim myEmails As String()

        ' IIf evaluates both arguments, so the `id_nfe` lookup runs even when numbering is manual.
        ' In that case Nfe holds the invoice id as text.
        Dim Nfe As String = IIf(numeracaoAutomaticaNFe, GetValorCampoTabela("`id_nfe`", "`faturas`", "`id_fatura` = " & pIdFatura, ""), pIdFatura)

        If GetConfig("sistema.email.portaSmtp", Nothing, False) = "" Then
            SetConfig("sistema.email.portaSmtp", "String", "25", "25", "Porta de conexão ao servidor SMTP.", 0)
        End If
        If GetConfig("sistema.email.enableSsl", "", False) = "" Then
            SetConfig("sistema.email.enableSsl", "Boolean", "False", "False", "Indica se o SSL deve ser utilizado para conectar ao servidor SMTP.", 1)
        End If

        Dim mySmtpClient As New SmtpClient(GetConfig("sistema.email.servidorSmtp", Nothing, False), GetConfig("sistema.email.portaSmtp", Nothing, False))
        Dim myNetworkCredential As New System.Net.NetworkCredential(CStr(GetConfig("sistema.email.usuario", Nothing, False)), CStr(GetConfig("sistema.email.senha", Nothing, False)))
        mySmtpClient.Credentials = myNetworkCredential
        mySmtpClient.EnableSsl = GetConfig("sistema.email.enableSsl", False, False)

        myMail.From = New MailAddress(GetConfig("sistema.email.emailRemetente", Nothing, False), GetConfig("sistema.email.nomeRemetente", Nothing, False))
        myMail.Subject = "Fatura " & Format(pIdFatura, "000000") & " - " & strRazaoSocial

        strSql = "SELECT `c`.`nome`, `c`.`email`, `cc`.`tipo`, `f`.`id_nfe` "
        strSql = strSql & "FROM " & strTabelaClientesContatos & " `cc`, `faturas` `f`, " & strTabelaContatos & " `c` "
        strSql = strSql & "WHERE `cc`.`id_cliente` = `f`.`codigo_ons` "
        strSql = strSql & "AND `cc`.`id_contato` = `c`.`id` "
        strSql = strSql & "AND `enviar_fatura` = 'Sim' "
        strSql = strSql & "AND `id_fatura` = " & pIdFatura & " "
        strSql = strSql & "ORDER BY `tipo` "
        Err = Consultar(strSql, RsTemp)
        ' A failed recipient query is ignored and the send goes ahead with whatever addresses the
        ' message already has.
        If Err <> "" Then
            If Err <> "-1" Then
            Else
            End If
        Else
            myMail.To.Clear()
            myMail.CC.Clear()
            ' Contacts whose type is "DOC" go to To and all others go to CC. The query orders rows
            ' by type, which fixes the order in which addresses are added.
            While Not RsTemp.EOF
                ' LIMPANDO OS EMAILS SEPARADOS POR ;
                myEmails = Split(RsTemp.Fields("email").Value.ToString, ";")

                For Each myEmail As String In myEmails
                    ' An empty entry, as after a trailing ";", names no address.
                    If myEmail.Trim = "" Then Continue For
                    If RsTemp.Fields("tipo").Value.ToString = "DOC" Then
                        myMail.To.Add(New MailAddress(myEmail.Trim, RsTemp.Fields("nome").Value.ToString))
                    Else
                        myMail.CC.Add(New MailAddress(myEmail.Trim, RsTemp.Fields("nome").Value.ToString))
                    End If
                Next

                RsTemp.MoveNext()
            End While
        End If

        myStream = New MemoryStream(System.Text.Encoding.Default.GetBytes(GetFaturaHtml(pIdFatura, pLogoFatura)))
        ' Attachments left from a previous invoice on the shared message are disposed and removed
        ' before this invoice's HTML is attached.
        For Each anexo As Attachment In myMail.Attachments
            anexo.Dispose()
        Next
        myMail.Attachments.Clear()
        myMail.Attachments.Add(New Attachment(myStream, pIdCliente & Replace(pPeriodo, "/", "") & Format(pIdFatura, "000000") & ".html"))

        If GetConfig("sistema.email.anexarBoletos", Nothing, False) Then
            ' Looks for boletos for parcels 1 to 3, sub-parcel 1, and attaches each stream
            ' returned, named with the parcel number as suffix.
            For i As Integer = 1 To 3
                myStream = GetBoletoStream(pIdFatura, i, 1)
                If myStream IsNot Nothing Then
                    myMail.Attachments.Add(New Attachment(myStream, pIdCliente & Replace(pPeriodo, "/", "") & Format(pIdFatura, "000000") & i & ".pdf"))
                End If
            Next
        End If

        ' ACERTO NO XML DE AVC E CCT
        Dim anexarXmlNfe As Boolean = False
        Dim xmlFatura As String = ""

        If Not numeracaoAutomaticaNFe Or (numeracaoAutomaticaNFe And Nfe <> "") Then
            anexarXmlNfe = GetConfig("sistema.email.anexarXmlNfe", True, True)

            If anexarXmlNfe Then
                ' The period is appended directly to the repository setting, so the setting must
                ' end with a path separator. With "C:\nfe\" and 03/2024 the folder is
                ' C:\nfe\2024-03.
                xmlFatura = GetCaminhoXmlNfe(GetConfig("sistema.nfe.caminhoRepositorio", Nothing, False) & Strings.Right(pPeriodo, 4) & "-" & Strings.Left(pPeriodo, 2), IIf(numeracaoAutomaticaNFe, Nfe, pIdFatura))

                Select Case GetTipoFatura(pIdFatura)
                    Case "avc", "cct"

                        ' For avc and cct invoices a missing XML stops the send with a message. A
                        ' path that is returned but does not exist on disk is reported as a bad
                        ' repository path.
                        If anexarXmlNfe And xmlFatura = "" Then
                            Return "O XML referente à fatura " & Format(pIdFatura, "000000") & " não foi encontrado!"
                        ElseIf anexarXmlNfe Then
                            If File.Exists(xmlFatura) Then
                                myMail.Attachments.Add(New Attachment(xmlFatura))
                            Else
                                Return "O caminho do repositório das NF-e não é válido!"
                            End If
                        End If

                End Select
            End If

        End If

        myMail.IsBodyHtml = True
        ' The configured body is used as a template; each "[periodo]" is replaced with the MM/yyyy
        ' period.
        myMail.Body = Replace(GetConfig("sistema.email.mensagemCorpo", Nothing, False), "[periodo]", pPeriodo)

        Select Case GetTipoFatura(pIdFatura)
            Case "avc", "cct"

                ' The key is read again from the XML file found earlier, and its "NFe" prefix is
                ' removed before it is shown in bold.
                If anexarXmlNfe Then
                    Dim myCodChave As String = ""
                    GetIdNnfFromXML(xmlFatura, myCodChave, "")
                    myMail.Body &= "<BR><BR>O código chave de sua Nota Fiscal Eletrônica é <B>" & Replace(myCodChave, "NFe", "") & "</B> e você pode consultar a autenticidade deste documento juntamente com o Fisco através do site <a href=""www.nfe.fazenda.gov.br"">www.nfe.fazenda.gov.br</a>, informando o número do código chave."
                End If

        End Select

        myMail.Body &= "<BR><BR>Att,<BR>" & strRazaoSocial

        '*** Pedir confirmação de entrega
        Dim confEntrega As String = GetConfig("sistema.email.confirmacaoEntrega", Nothing, False)
        If confEntrega = "" Then
            If MsgBox("Deseja pedir confirmação de entrega para a(s) mensagem(s)?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                SetConfig("sistema.email.confirmacaoEntrega", "Boolean", "True", "False", "Indica se o sistema pedirá confirmação de entrega da mensagem.", 1)
            Else
                SetConfig("sistema.email.confirmacaoEntrega", "Boolean", "False", "False", "Indica se o sistema pedirá confirmação de entrega da mensagem.", 1)
            End If
        End If

        If GetConfig("sistema.email.confirmacaoEntrega", Nothing, False) Then
            myMail.DeliveryNotificationOptions = DeliveryNotificationOptions.OnSuccess Or DeliveryNotificationOptions.OnFailure
        End If

        '*** Pedir confirmação de leitura
        Dim confLeitura As String = GetConfig("sistema.email.confirmacaoLeitura", Nothing, False)
        If confLeitura = "" Then
            If MsgBox("Deseja pedir confirmação de leitura para a(s) mensagem(s)?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                SetConfig("sistema.email.confirmacaoLeitura", "Boolean", "True", "False", "Indica se o sistema pedirá confirmação de leitura da mensagem.", 1)
            Else
                SetConfig("sistema.email.confirmacaoLeitura", "Boolean", "False", "False", "Indica se o sistema pedirá confirmação de leitura da mensagem.", 1)
            End If
        End If

        If GetConfig("sistema.email.confirmacaoLeitura", Nothing, False) Then
            myMail.Headers.Set("Disposition-Notification-To", GetConfig("sistema.email.emailRemetente", Nothing, False))
        End If

        ' The invoice is marked sent only after Send returns, so a failed send leaves it listed as
        ' unsent for the next run.
        Try
            mySmtpClient.Send(myMail)

            Executar("UPDATE `faturas` SET `enviada` = 'S' WHERE `id_fatura` = " & pIdFatura & " ")

            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' The overload used by both send paths. It uses the caller's SmtpClient and fills the shared
    ''' MailMessage from scratch: sender, subject, recipients, HTML and boleto attachments, optional
    ''' NF-e XML, body text and receipt options. The caller reads the result: "" means the invoice
    ''' was sent and marked in the table, and anything else is the error text to log.
    ''' </summary>
    Private Function EnviarFaturaEmail(pIdFatura As Integer, pIdCliente As Integer, pPeriodo As String, myMail As MailMessage, pMySmtpClient As SmtpClient, pLogoFatura As String) As String
        Dim strSql As String = ""
        Dim Err As String = ""
        Dim RsTemp As New ADODB.Recordset
        Dim myStream As Stream
        Dim myEmails As String()

        myMail.From = New MailAddress(GetConfig("sistema.email.emailRemetente", Nothing, False), GetConfig("sistema.email.nomeRemetente", Nothing, False))
        myMail.Subject = "Fatura " & Format(pIdFatura, "000000") & " - " & strRazaoSocial

        strSql = "SELECT `c`.`nome`, `c`.`email`, `cc`.`tipo` "
        strSql = strSql & "FROM " & strTabelaClientesContatos & " `cc`, `faturas` `f`, " & strTabelaContatos & " `c` "
        strSql = strSql & "WHERE `cc`.`id_cliente` = `f`.`codigo_ons` "
        strSql = strSql & "AND `cc`.`id_contato` = `c`.`id` "
        strSql = strSql & "AND `enviar_fatura` = 'Sim' "
        strSql = strSql & "AND `id_fatura` = " & pIdFatura & " "
        strSql = strSql & "ORDER BY `tipo` "
        ' Recipients are cleared before the query, so even a failed lookup does not resend to the
        ' previous invoice's contacts.
        myMail.To.Clear()
        myMail.CC.Clear()
        Err = Consultar(strSql, RsTemp)
        If Err <> "" Then
            If Err <> "-1" Then
            Else
            End If
        Else
            While Not RsTemp.EOF
                ' LIMPANDO OS EMAILS SEPARADOS POR ;
                myEmails = Split(RsTemp.Fields("email").Value.ToString, ";")

                ' Split on ";" lets one contact field hold several addresses. Each one is trimmed
                ' before MailAddress parses it.
                For Each myEmail As String In myEmails
                    ' An empty entry, as after a trailing ";", names no address.
                    If myEmail.Trim = "" Then Continue For
                    If RsTemp.Fields("tipo").Value.ToString = "DOC" Then
                        myMail.To.Add(New MailAddress(myEmail.Trim, RsTemp.Fields("nome").Value.ToString))
                    Else
                        myMail.CC.Add(New MailAddress(myEmail.Trim, RsTemp.Fields("nome").Value.ToString))
                    End If
                Next

                RsTemp.MoveNext()
            End While
        End If

        ' The HTML is encoded with the system default code page for the attachment, whereas the
        ' disk export writes Unicode.
        myStream = New MemoryStream(System.Text.Encoding.Default.GetBytes(GetFaturaHtml(pIdFatura, pLogoFatura)))
        For Each anexo As Attachment In myMail.Attachments
            anexo.Dispose()
        Next
        myMail.Attachments.Clear()
        myMail.Attachments.Add(New Attachment(myStream, pIdCliente & Replace(pPeriodo, "/", "") & Format(pIdFatura, "000000") & ".html"))

        If GetConfig("sistema.email.anexarBoletos", Nothing, False) Then
            For i As Integer = 1 To 3
                myStream = GetBoletoStream(pIdFatura, i, 1)
                If myStream IsNot Nothing Then
                    myMail.Attachments.Add(New Attachment(myStream, pIdCliente & Replace(pPeriodo, "/", "") & Format(pIdFatura, "000000") & i & ".pdf"))
                End If
            Next
        End If

        ' ACERTO NO XML DE AVC E CCT
        Dim anexarXmlNfe As Boolean = GetConfig("sistema.email.anexarXmlNfe", Nothing, False)
        ' As above, the repository setting must end with a separator, and the XML is looked up
        ' by NF-e number when numbering is automatic. An invoice without one finds no XML.
        Dim xmlNfe As String = GetCaminhoXmlNfe(GetConfig("sistema.nfe.caminhoRepositorio", Nothing, False) & Strings.Right(pPeriodo, 4) & "-" & Strings.Left(pPeriodo, 2), IIf(numeracaoAutomaticaNFe, GetValorCampoTabela("`id_nfe`", "`faturas`", "`id_fatura` = " & pIdFatura, 0), pIdFatura))
        ' The type is queried here and again for the body. Only avc and cct invoices require or
        ' carry the NF-e XML and key.
        Select Case GetTipoFatura(pIdFatura)
            Case "avc", "cct"

                If anexarXmlNfe And xmlNfe = "" Then
                    Return "O XML referente à fatura/NF-e número " & Format(pIdFatura, "000000") & " não foi encontrado!"
                ElseIf anexarXmlNfe Then
                    If File.Exists(xmlNfe) Then
                        myMail.Attachments.Add(New Attachment(xmlNfe))
                    Else
                        Return "O caminho do repositório das NF-e não é válido!"
                    End If
                End If

        End Select

        myMail.IsBodyHtml = True
        ' The body is rebuilt on each call, so text from the previous invoice on the shared
        ' message does not build up.
        myMail.Body = Replace(GetConfig("sistema.email.mensagemCorpo", Nothing, False), "[periodo]", pPeriodo)

        Select Case GetTipoFatura(pIdFatura)
            Case "avc", "cct"

                If anexarXmlNfe Then
                    Dim myCodChave As String = ""
                    GetIdNnfFromXML(xmlNfe, myCodChave, "")
                    myMail.Body &= "<BR><BR>O código chave de sua Nota Fiscal Eletrônica é <B>" & Replace(myCodChave, "NFe", "") & "</B> e você pode consultar a autenticidade deste documento juntamente com o Fisco através do site <a href=""www.nfe.fazenda.gov.br"">www.nfe.fazenda.gov.br</a>, informando o número do código chave."
                End If

        End Select

        myMail.Body &= "<BR><BR>Att,<BR>" & strRazaoSocial

        '*** Pedir confirmação de entrega
        Dim confEntrega As String = GetConfig("sistema.email.confirmacaoEntrega", Nothing, False)
        If confEntrega = "" Then
            If MsgBox("Deseja pedir confirmação de entrega para a(s) mensagem(s)?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                SetConfig("sistema.email.confirmacaoEntrega", "Boolean", "True", "False", "Indica se o sistema pedirá confirmação de entrega da mensagem.", 1)
            Else
                SetConfig("sistema.email.confirmacaoEntrega", "Boolean", "False", "False", "Indica se o sistema pedirá confirmação de entrega da mensagem.", 1)
            End If
        End If
        If GetConfig("sistema.email.confirmacaoEntrega", Nothing, False) Then
            myMail.DeliveryNotificationOptions = DeliveryNotificationOptions.OnSuccess Or DeliveryNotificationOptions.OnFailure
        End If

        '*** Pedir confirmação de leitura
        Dim confLeitura As String = GetConfig("sistema.email.confirmacaoLeitura", Nothing, False)
        If confLeitura = "" Then
            If MsgBox("Deseja pedir confirmação de leitura para a(s) mensagem(s)?", MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                SetConfig("sistema.email.confirmacaoLeitura", "Boolean", "True", "False", "Indica se o sistema pedirá confirmação de leitura da mensagem.", 1)
            Else
                SetConfig("sistema.email.confirmacaoLeitura", "Boolean", "False", "False", "Indica se o sistema pedirá confirmação de leitura da mensagem.", 1)
            End If
        End If
        If GetConfig("sistema.email.confirmacaoLeitura", Nothing, False) Then
            myMail.Headers.Set("Disposition-Notification-To", GetConfig("sistema.email.emailRemetente", Nothing, False))
        End If

        ' Any exception, from a refused connection to an invalid recipient, is returned as its
        ' message. EnviarFaturasEmail checks that text for send-limit phrases.
        Try
            pMySmtpClient.Send(myMail)

            Executar("UPDATE `faturas` SET `enviada` = 'S' WHERE `id_fatura` = " & pIdFatura & " ")

            Return ""
        Catch ex As Exception
            Return ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Entering a search field selects its radio button, so typing in a field switches the search
    ''' mode without a separate click.
    ''' </summary>
    Private Sub dtpCompetencia_GotFocus(sender As Object, e As System.EventArgs) Handles dtpCompetencia.GotFocus
        rbPorCompetencia.Checked = True
    End Sub

    Private Sub txtFatura_GotFocus(sender As Object, e As System.EventArgs) Handles txtFatura.GotFocus
        rbPorFatura.Checked = True
        txtFatura.SelectAll()
    End Sub

    Private Sub txtFaixaInicial_GotFocus(sender As Object, e As System.EventArgs) Handles txtFaixaInicial.GotFocus
        rbPorFaixaFatura.Checked = True
        txtFaixaInicial.SelectAll()
    End Sub

    Private Sub txtFaixaFinal_GotFocus(sender As Object, e As System.EventArgs) Handles txtFaixaFinal.GotFocus
        rbPorFaixaFatura.Checked = True
        txtFaixaFinal.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter searches only when a number has been typed, and the key is suppressed so the text box
    ''' does not beep.
    ''' </summary>
    Private Sub txtFatura_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFatura.KeyDown
        If txtFatura.Text <> "" And e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            btLocalizar.PerformClick()
        End If
    End Sub

    Private Sub txtFatura_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFatura.KeyPress
        SomenteInteger(e.KeyChar, txtFatura, False)
    End Sub

    ''' <summary>
    ''' Enter in either range box searches only when both ends are filled in.
    ''' </summary>
    Private Sub txtFaixaInicial_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFaixaInicial.KeyDown
        If txtFaixaInicial.Text <> "" And txtFaixaFinal.Text <> "" And e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            btLocalizar.PerformClick()
        End If
    End Sub

    Private Sub txtFaixaInicial_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFaixaInicial.KeyPress
        SomenteInteger(e.KeyChar, txtFaixaInicial, False)
    End Sub

    Private Sub txtFaixaFinal_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtFaixaFinal.KeyDown
        If txtFaixaInicial.Text <> "" And txtFaixaFinal.Text <> "" And e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            btLocalizar.PerformClick()
        End If
    End Sub

    Private Sub txtFaixaFinal_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFaixaFinal.KeyPress
        SomenteInteger(e.KeyChar, txtFaixaFinal, False)
    End Sub

    ''' <summary>
    ''' Clicking a mode radio moves focus to its input, whose GotFocus handler keeps the radio
    ''' checked.
    ''' </summary>
    Private Sub rbPorCompetencia_Click(sender As Object, e As System.EventArgs) Handles rbPorCompetencia.Click
        dtpCompetencia.Select()
    End Sub

    Private Sub rbPorFatura_Click(sender As Object, e As System.EventArgs) Handles rbPorFatura.Click
        txtFatura.Select()
    End Sub

    Private Sub rbPorFaixaFatura_Click(sender As Object, e As System.EventArgs) Handles rbPorFaixaFatura.Click
        txtFaixaInicial.Select()
    End Sub

    ''' <summary>
    ''' These print and save handlers share one guard: they act only when the browser holds a
    ''' document, which it does only while one invoice is selected.
    ''' </summary>
    Private Sub MenuConfigurarPagina_Click(sender As System.Object, e As System.EventArgs) Handles MenuConfigurarPagina.Click
        If WebBrowser.DocumentText = "" Then
            MsgBox("Você não pode configurar a impressão de uma página em branco!", MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            WebBrowser.ShowPageSetupDialog()
        End If
    End Sub

    Private Sub MenuVisualizarImpressao_Click(sender As System.Object, e As System.EventArgs) Handles MenuVisualizarImpressao.Click
        If WebBrowser.DocumentText = "" Then
            MsgBox("Você não pode visualizar a impressão de uma página em branco!", MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            WebBrowser.ShowPrintPreviewDialog()
        End If
    End Sub

    Private Sub MenuImprimir_Click(sender As System.Object, e As System.EventArgs) Handles MenuImprimir.Click
        If WebBrowser.DocumentText = "" Then
            MsgBox("Você não pode imprimir uma página em branco!", MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            WebBrowser.ShowPrintDialog()
        End If
    End Sub

    Private Sub btSalvar_Click(sender As System.Object, e As System.EventArgs) Handles btSalvar.Click
        If WebBrowser.DocumentText = "" Then
            MsgBox("Você não pode salvar uma página em branco!", MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            WebBrowser.ShowSaveAsDialog()
        End If
    End Sub

    ''' <summary>
    ''' Clicking the main part of the split button opens its menu, so all print actions go through
    ''' the menu items.
    ''' </summary>
    Private Sub btImprimir_ButtonClick(sender As Object, e As System.EventArgs) Handles btImprimir.ButtonClick
        btImprimir.ShowDropDown()
    End Sub

    ''' <summary>
    ''' Prints the boletos of one parcel of an invoice through the configured Crystal report in the
    ''' application's Report folder. Only unpaid parcels of invoices that are not cancelled are
    ''' included. Any non-empty result from Consultar is reported as "no boletos found".
    ''' </summary>
    Private Sub Imprimir(pIdFatura As Integer, pIdParcela As Integer, pIdSubParcela As Integer)
        Dim strSql As String = ""
        Dim Err As String = ""
        Dim RsTemp As New ADODB.Recordset
        Dim myReportDocument As New ReportDocument

        strSql = "SELECT `p`.`nosso_numero`, `b`.* "
        strSql &= "FROM `faturas` `f`, `faturas_det` `p`, `boletos` `b` "
        strSql &= "WHERE `f`.`id_fatura` = `p`.`id_fatura` "
        strSql &= "AND `f`.`id_fatura` = `b`.`id_fatura` "
        strSql &= "AND `p`.`id_parcela` = `b`.`id_parcela` "
        strSql &= "AND `p`.`id_sub_parcela` = `b`.`id_sub_parcela` "
        strSql &= "AND `f`.`flag_cancelada` = 'N' "
        strSql &= "AND `p`.`valor_pago` = 0 "
        strSql = strSql & "AND `p`.`id_fatura` = " & pIdFatura & " "
        strSql = strSql & "AND `p`.`id_parcela` = " & pIdParcela & " "
        Err = Consultar(strSql, RsTemp)

        If Err = "" Then
            Try
                myReportDocument.Load(My.Application.Info.DirectoryPath & "\Report\" & GetConfig("boleto.arquivoRpt", Nothing, False))
            Catch ex As Exception
                MsgBox("Não foi possível localizar o arquivo `" & GetConfig("boleto.arquivoRpt", Nothing, False) & "`!", MsgBoxStyle.Critical)
                Exit Sub
            End Try
            ' The report gets the recordset directly, so its fields must match the columns
            ' selected here: `nosso_numero` plus every column of `boletos`.
            myReportDocument.SetDataSource(RsTemp)
            Dim fReport As New frmRelatorio
            fReport.Text = "Impressão de Boletos"
            fReport.cryRpt = myReportDocument
            fReport.Show(Me)
        Else
            MsgBox("Não foram encontradas boletos de acordo com seus critérios de busca!", MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Indexes 1 to 3 choose the parcel whose boleto is printed, with sub-parcel 1. Afterwards the
    ''' combo is reset to 0 so the same parcel can be chosen again, and that reset re-enters here
    ''' and does nothing.
    ''' </summary>
    Private Sub cbVisualizar_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbVisualizar.SelectedIndexChanged
        Select Case cbVisualizar.SelectedIndex
            Case 1 To 3
                Select Case lvFaturas.SelectedItems.Count
                    Case Is = 0
                        MsgBox("Nenhuma fatura selecionada!", MsgBoxStyle.Exclamation)
                    Case Is = 1
                        Dim AguardeForm As New frmAguarde
                        AguardeForm.Show(Me)
                        Imprimir(CInt(lvFaturas.SelectedItems(0).Text), cbVisualizar.SelectedIndex, 1)
                        AguardeForm.Close()
                End Select
                cbVisualizar.SelectedIndex = 0
        End Select
    End Sub

    Private Sub dtpCompetencia_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles dtpCompetencia.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            btLocalizar.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Only the disk export reads chkIncluirBoletos, so the box is enabled only while that action
    ''' is chosen.
    ''' </summary>
    Private Sub rbGerarDisco_CheckedChanged(sender As Object, e As System.EventArgs) Handles rbGerarDisco.CheckedChanged
        chkIncluirBoletos.Enabled = rbGerarDisco.Checked
    End Sub

    ''' <summary>
    ''' Shows the full log entry, which may be too long for the list width, in a message box.
    ''' </summary>
    Private Sub lbLog_DoubleClick(sender As Object, e As System.EventArgs) Handles lbLog.DoubleClick
        If lbLog.SelectedItems.Count = 1 Then
            MsgBox(lbLog.SelectedItems(0), MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub txtCodigoOns_GotFocus(sender As Object, e As System.EventArgs) Handles txtCodigoOns.GotFocus
        txtCodigoOns.SelectAll()
    End Sub

    Private Sub txtCodigoOns_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoOns.KeyDown
        If txtCodigoOns.Text <> "" And e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            btLocalizar.PerformClick()
        End If
    End Sub

    Private Sub txtCodigoOns_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoOns.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoOns, False)
    End Sub

    ''' <summary>
    ''' Single-invoice mode ignores the code filter, so the box is disabled and emptied to avoid
    ''' leaving a value that looks active.
    ''' </summary>
    Private Sub rbPorFatura_CheckedChanged(sender As Object, e As System.EventArgs) Handles rbPorFatura.CheckedChanged
        txtCodigoOns.Enabled = Not rbPorFatura.Checked
        If Not txtCodigoOns.Enabled Then
            txtCodigoOns.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Writes every log line, in order, to a file named LogEnvioFaturas_yyyyMMdd_HHmmss.txt in the
    ''' chosen folder. The timestamp keeps each export from overwriting earlier ones.
    ''' </summary>
    Private Sub llExportarLog_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llExportarLog.LinkClicked
        If lbLog.Items.Count = 0 Then
            MsgBox("O log de eventos está vazio!", MsgBoxStyle.Information)
            Exit Sub
        End If

        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim retorno As String = ""
            For Each item As String In lbLog.Items
                retorno &= item & vbNewLine
            Next
            Try
                File.WriteAllText(FolderBrowserDialog1.SelectedPath & "\LogEnvioFaturas_" & Format(Now, "yyyyMMdd_HHmmss") & ".txt", retorno, System.Text.Encoding.Default)
                MsgBox("Log exportado com sucesso!", MsgBoxStyle.Information)
            Catch ex As Exception
                MsgBox("Ocorreu um erro ao exportar o log de eventos!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Exclamation)
            End Try
        End If
    End Sub
End Class
