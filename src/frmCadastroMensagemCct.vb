' Edits the single message stored per client in the mensagens_cct table, keyed by the client's
' codigo_ons. A client is chosen either by typing a code and pressing Enter or through
' frmPesquisaSimples, which is given this form and the method name LocalizarCliente.
' LocalizarCliente fills the company name and then calls LocalizarMensagem to load any saved text.
' Saving first queries for an existing row to choose between INSERT and UPDATE. When NFe is active
' and the CCT description setting is off, a counter label warns against the 120-character limit.
Imports System.Windows.Forms
Imports ADODB

Public Class frmCadastroMensagemCct

    ''' <summary>
    ''' Read once when the form is constructed, so changing the setting has no effect on a form that
    ''' is already open.
    ''' </summary>
    Private nfeAtiva As Boolean = GetConfig("sistema.nfe.ativa", False, True)
    ''' <summary>
    ''' The 120-character counter and the save warning apply only when nfeAtiva is True and this
    ''' flag is False.
    ''' </summary>
    Private nfeDescricaoProdutoCctConfig As Boolean = GetConfig("sistema.nfe.descricaoProdutoCctConfig", True, True)

    ''' <summary>
    ''' Under Mono the main window closes its owned forms after itself, when Owner is already Nothing.
    ''' </summary>
    Private Sub frmCadastroMensagemCct_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Owner IsNot Nothing Then Owner.BringToFront()
        ' Disposing on close means the instance cannot be shown again, so each use needs a new
        ' form.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Shortcuts trigger PerformClick on the buttons, so they go through the same handlers and
    ''' checks as mouse clicks. SuppressKeyPress keeps the key from also reaching the focused
    ''' control.
    ''' </summary>
    Private Sub frmCadastroMensagemCct_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control Then 'TECLAS COM O CONTROLE
            Select Case e.KeyCode
                Case Keys.N : e.SuppressKeyPress = True : Me.btNova.PerformClick()
                Case Keys.S : e.SuppressKeyPress = True : Me.btSalvar.PerformClick()
                Case Keys.E : e.SuppressKeyPress = True : Me.btExcluir.PerformClick()
                Case Keys.L : e.SuppressKeyPress = True : Me.btLocalizar.PerformClick()
            End Select
        Else 'SOZINHAS
            Select Case e.KeyCode
                Case Keys.F3 : e.SuppressKeyPress = True : Me.btLocalizar.PerformClick()
                Case Keys.Escape : e.SuppressKeyPress = True : Me.btFechar.PerformClick()
            End Select
        End If
    End Sub

    Private Sub frmCadastroMensagemCct_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)

        Me.BringToFront()

        ' The count is taken after RemoveSpecialChar, so the label reflects the cleaned text
        ' rather than the raw TextBox length. This sets the label for the initial text; later
        ' edits are handled by txtMensagem_TextChanged.
        Dim tamanhoMensagem As Integer = RemoveSpecialChar(Me.txtMensagem.Text, True, False).Length

        If nfeAtiva And Not nfeDescricaoProdutoCctConfig Then
            Me.Label4.Text = "Limite do campo na NFe: " & tamanhoMensagem & " de 120"
            ' For example, a cleaned length of 130 shows "130 de 120" in red, and exactly 120
            ' stays black.
            If tamanhoMensagem > 120 Then
                Me.Label4.ForeColor = Color.Red
            Else
                Me.Label4.ForeColor = Color.Black
            End If
        Else
            Me.Label4.Text = "Tamanho do campo: " & tamanhoMensagem
        End If

    End Sub

    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click

        Dim strSQL As String = ""
        Dim strErro As String
        Dim resp As MsgBoxResult

        ' With an empty code, nothing happens and no prompt is shown.
        If Me.txtCodigoOns.Text <> "" Then

            resp = MsgBox("Tem certeza de que deseja excluir a mensagem do cliente " & Me.txtCodigoOns.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If resp = vbYes Then

                strSQL = "DELETE "
                strSQL = strSQL & "FROM `mensagens_cct` "
                ' The code is escaped with SetStringMySql and quoted, unlike the lookups below,
                ' which inline an Integer.
                strSQL = strSQL & "WHERE `codigo_ons` = '" & SetStringMySql(Me.txtCodigoOns.Text) & "' "

                strErro = Executar(strSQL)
                If strErro <> "" Then
                    MsgBox("Ocorreu um erro ao excluir a mensagem selecionada!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
                Else
                    MsgBox("Mensagem excluída com sucesso!", MsgBoxStyle.Information)
                    ' Fields are cleared only after a successful delete, so the user can retry
                    ' after an error.
                    LimparCampos()
                End If

            End If

        End If

    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btNova_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNova.Click
        LimparCampos()
    End Sub

    Private Sub btLocalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLocalizar.Click

        Dim frm As New frmPesquisaSimples

        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "LocalizarCliente"
        frm.p3Tabela = strTabelaClientes
        frm.p4CriterioOpcional = ""
        frm.p5OrdemListagem = "`codigo_ons`"
        ' Each row pairs a column header with a one-letter code. Its 15 rows line up by index with
        ' the 15 names in p7ColunasLista and p8ColunasFiltro, so all three must change together,
        ' and btProcurarCliente_Click must also be kept the same.
        frm.p6Colunas = {{"Código ONS", "D"}, {"Código SAMP", "D"}, {"CUST", "D"}, {"Sigla", "E"}, {"Razão Social", "E"}, {"CNPJ", "E"}, {"Inscrição Estadual", "E"}, {"Inscrição Municipal", "E"}, {"Endereço", "E"}, {"Número", "D"}, {"CEP", "E"}, {"Complemento", "E"}, {"Bairro", "E"}, {"Cidade", "E"}, {"UF", "C"}}
        frm.p7ColunasLista = {"codigo_ons", "codigo_samp", "cust", "sigla", "razao_social", "cnpj", "inscricao_estadual", "inscricao_municipal", "endereco", "numero", "cep", "complemento", "bairro", "cidade", "uf"}
        frm.p8ColunasFiltro = {"codigo_ons", "codigo_samp", "cust", "sigla", "razao_social", "cnpj", "inscricao_estadual", "inscricao_municipal", "endereco", "numero", "cep", "complemento", "bairro", "cidade", "uf"}
        frm.Show(Me)

    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click

        Dim strSQL As String = ""
        Dim strErro As String
        Dim recLocal As New Recordset

        ' The code is checked before the message, so with both empty only the code prompt appears.
        If Me.txtCodigoOns.Text = "" Then
            MsgBox("Por favor, informe o código ONS!", MsgBoxStyle.Exclamation)
            Me.txtCodigoOns.Select()
            Exit Sub
        ElseIf Me.txtMensagem.Text = "" Then
            MsgBox("Por favor, dogite a mensagem para o cliente selecionado!", MsgBoxStyle.Exclamation)
            Me.txtMensagem.Select()
            Exit Sub
        End If

        ' This only warns. Choosing Yes saves the full text, and the form itself does not truncate
        ' anything.
        If nfeAtiva And Not nfeDescricaoProdutoCctConfig Then
            If RemoveSpecialChar(Me.txtMensagem.Text, True, False).Length > 120 Then
                If ShowCenteredMessageBox.ShowMsgBox(Me, "A mensagem possui mais de 120 caracteres. Se você salvar a mensagem com este tamanho, ela será truncada para 120 caracteres na NFe, pois é o limite estabelecido nos padrões da SEFAZ." & vbCrLf & vbCrLf & "Deseja salvar mesmo assim?", nomeSistema, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
        End If

        strSQL = "SELECT `mensagem` "
        strSQL = strSQL & "FROM `mensagens_cct` "
        strSQL = strSQL & "WHERE `codigo_ons` = '" & SetStringMySql(Me.txtCodigoOns.Text) & "' "

        ' Consultar returns an empty string when a row exists, which leads to UPDATE. It returns
        ' "-1" when no row matches, which leads to INSERT with the key column set. Any other text
        ' is an error and stops the save.
        strErro = Consultar(strSQL, recLocal)
        If strErro <> "" Then
            If strErro = "-1" Then
                strSQL = "INSERT INTO `mensagens_cct` SET "
                strSQL = strSQL & "`codigo_ons` = '" & SetStringMySql(Me.txtCodigoOns.Text) & "', "
            Else
                MsgBox("Ocorreu um erro ao consultar a mensagem do cliente selecionado!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Else
            strSQL = "UPDATE `mensagens_cct` SET "
        End If

        ' The shared SET columns follow both prefixes. The last column has no trailing comma, so
        ' either the WHERE clause or the end of the statement can follow.
        strSQL = strSQL & "`mensagem` = '" & SetStringMySql(Me.txtMensagem.Text) & "', "
        strSQL = strSQL & "`id_usuario` = " & usuario.id & ", "
        ' The timestamp comes from the local machine clock, formatted as a MySQL DATETIME literal.
        strSQL = strSQL & "`data_hora_usuario` = '" & Format(Now(), "yyyy-MM-dd HH:mm:ss") & "' "

        ' strErro still holds the SELECT result here, so it must not be reassigned before this
        ' line. Only the UPDATE gets a WHERE clause, and INSERT ... SET needs none.
        If strErro = "" Then strSQL = strSQL & "WHERE `codigo_ons` = '" & SetStringMySql(Me.txtCodigoOns.Text) & "' "

        strErro = Executar(strSQL)
        If strErro <> "" Then
            MsgBox("Ocorreu um erro ao gravar a mensagem do cliente selecionado!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
            Exit Sub
        Else
            If Me.txtCodigoOns.Text = "" Then Me.txtCodigoOns.Text = GetLastInsertID("mensagens_cct")
            MsgBox("Mensagem gravada com sucesso!", MsgBoxStyle.Information)
        End If

    End Sub

    Private Sub LimparCampos()
        Me.txtCodigoOns.Text = ""
        Me.txtRazaoSocial.Text = ""
        Me.txtMensagem.Text = ""
        Me.txtCodigoOns.Select()
    End Sub

    ''' <summary>
    ''' The integer is concatenated into the SQL unquoted. Callers passing TextBox text rely on VB's
    ''' implicit conversion to Integer.
    ''' </summary>
    Public Sub LocalizarCliente(ByVal pIdCliente As Integer)

        Dim strSQL As String = ""
        Dim strErro As String
        Dim recLocal As New Recordset

        strSQL = "SELECT `razao_social` "
        strSQL = strSQL & "FROM " & strTabelaClientes & " "
        strSQL = strSQL & "WHERE `codigo_ons` = " & pIdCliente & " "

        strErro = Consultar(strSQL, recLocal)
        If strErro <> "" Then
            ' When the client is not found, the name and message fields keep their previous
            ' contents and only the warning is shown.
            If strErro = "-1" Then
                MsgBox("O cliente especificado não foi localizado!", MsgBoxStyle.Exclamation)
            Else
                MsgBox("Ocorreu um erro ao consultar os dados do cliente especificado!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
            End If
        Else
            Me.txtCodigoOns.Text = pIdCliente
            Me.txtRazaoSocial.Text = recLocal.Fields("razao_social").Value & ""
            ' The message is loaded only after the client is confirmed, so it always belongs to
            ' the code now shown.
            LocalizarMensagem(pIdCliente)
        End If

        ' Selecting the code lets the next digits typed replace it for a quick new lookup.
        Me.txtCodigoOns.SelectAll()

    End Sub

    Public Sub LocalizarMensagem(ByVal pCodigoOns As Integer)

        Dim strSQL As String = ""
        Dim strErro As String
        Dim recLocal As New Recordset

        strSQL = "SELECT `mensagem` "
        strSQL = strSQL & "FROM `mensagens_cct` "
        strSQL = strSQL & "WHERE `codigo_ons` = " & pCodigoOns & " "

        strErro = Consultar(strSQL, recLocal)
        ' Any failure, including "no row", blanks the message. A client without a saved message
        ' therefore starts empty, and saving it will INSERT.
        If strErro <> "" Then
            Me.txtMensagem.Text = ""
        Else
            ' Concatenating with "" turns a null field into empty text instead of failing the
            ' assignment.
            Me.txtMensagem.Text = recLocal.Fields("mensagem").Value & ""
        End If

        Me.txtCodigoOns.SelectAll()

    End Sub

    Private Sub txtCodigoOns_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoOns.GotFocus
        Me.txtCodigoOns.SelectAll()
    End Sub

    Private Sub txtMensagem_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMensagem.GotFocus
        Me.txtMensagem.SelectAll()
    End Sub

    Private Sub txtCodigoOns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoOns.KeyDown

        ' The lookup runs only on Enter with a non-empty code. SuppressKeyPress stops the Enter
        ' from being processed further by the TextBox.
        If Me.txtCodigoOns.Text <> "" And e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            LocalizarCliente(Me.txtCodigoOns.Text)
        End If

    End Sub

    Private Sub txtCodigoOns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoOns.KeyPress
        ' Keystrokes are filtered by SomenteInteger, which keeps the field meant for the
        ' whole-number code that LocalizarCliente converts.
        SomenteInteger(e.KeyChar, txtCodigoOns, False)
    End Sub

    Private Sub btProcurarCliente_Click(sender As Object, e As EventArgs) Handles btProcurarCliente.Click

        Dim frm As New frmPesquisaSimples

        frm.p1FormOrigem = Me
        frm.p2MetodoOrigem = "LocalizarCliente"
        frm.p3Tabela = strTabelaClientes
        frm.p4CriterioOpcional = ""
        frm.p5OrdemListagem = "`codigo_ons`"
        frm.p6Colunas = {{"Código ONS", "D"}, {"Código SAMP", "D"}, {"CUST", "D"}, {"Sigla", "E"}, {"Razão Social", "E"}, {"CNPJ", "E"}, {"Inscrição Estadual", "E"}, {"Inscrição Municipal", "E"}, {"Endereço", "E"}, {"Número", "D"}, {"CEP", "E"}, {"Complemento", "E"}, {"Bairro", "E"}, {"Cidade", "E"}, {"UF", "C"}}
        frm.p7ColunasLista = {"codigo_ons", "codigo_samp", "cust", "sigla", "razao_social", "cnpj", "inscricao_estadual", "inscricao_municipal", "endereco", "numero", "cep", "complemento", "bairro", "cidade", "uf"}
        frm.p8ColunasFiltro = {"codigo_ons", "codigo_samp", "cust", "sigla", "razao_social", "cnpj", "inscricao_estadual", "inscricao_municipal", "endereco", "numero", "cep", "complemento", "bairro", "cidade", "uf"}
        frm.Show(Me)

    End Sub

    ''' <summary>
    ''' TextChanged also fires when the text is set in code, such as by LimparCampos or
    ''' LocalizarMensagem, so the counter stays in step after clearing or loading. The logic matches
    ''' the Load handler, and both must be changed together. sender.text is late-bound on the
    ''' TextBox that raised the event.
    ''' </summary>
    Private Sub txtMensagem_TextChanged(sender As Object, e As EventArgs) Handles txtMensagem.TextChanged
        Dim tamanhoMensagem As Integer = RemoveSpecialChar(sender.text, True, False).Length

        If nfeAtiva And Not nfeDescricaoProdutoCctConfig Then
            Me.Label4.Text = "Limite do campo na NFe: " & tamanhoMensagem & " de 120"
            If tamanhoMensagem > 120 Then
                Me.Label4.ForeColor = Color.Red
            Else
                Me.Label4.ForeColor = Color.Black
            End If
        Else
            Me.Label4.Text = "Tamanho do campo: " & tamanhoMensagem
        End If
    End Sub
End Class
