''' <summary>
''' Lists every client from the client table in ListView1 and then checks each row's CNPJ, state
''' registration (IE), city code, neighbourhood and state code. Each cell is coloured green or red
''' and counted if it fails. btListar builds seven columns in a fixed order: code, sigla, CNPJ, IE,
''' "city code - city", neighbourhood and "state code - state". btValidar reads those columns only
''' by position, so both methods must keep the same order. Validation appends a tag to each cell and
''' disables its own button, so it runs once per listing. Double-clicking a row opens the client
''' registration form on that row's code.
''' </summary>
Public Class frmNFeValidarDadosClientes
    Private Sub btListar_Click(sender As Object, e As System.EventArgs) Handles btListar.Click

        ' The wait form stays open through the query and the list fill, and is closed at the end
        ' of the method.
        Dim frmAguarde As New frmAguarde
        frmAguarde.Show(Me)

        Dim sSQL As String = ""
        Dim sErro As String = ""
        Dim rs As New ADODB.Recordset

        ' Clearing first keeps a repeated listing from appending a second copy of the rows.
        ListView1.Items.Clear()

        'Monto o select
        sSQL = "SELECT `codigo_ons`, `sigla`, `cnpj`, `inscricao_estadual`, `cod_cidade`, `cidade`, `bairro`, `cod_uf`, `uf` "
        sSQL &= "FROM " & strTabelaClientes & " "
        sSQL &= "ORDER BY `codigo_ons` "

        'Gero opne o objeto RecordSet do banco de cadastros
        sErro = Consultar(sSQL, rs)

        'Verifica o resultado da consulta
        If sErro = "" Then

            Do While Not (rs.EOF)

                'adiciona registro na tabela de clientes
                ListView1.Items.Add(rs.Fields("codigo_ons").Value)
                ' The item text (codigo_ons) is subitem 0, so these adds become subitems 1 to 6 in
                ' this order, the indices btValidar uses.
                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(rs.Fields("sigla").Value.ToString)
                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(rs.Fields("cnpj").Value.ToString)
                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(rs.Fields("inscricao_estadual").Value.ToString)
                ' The code and name are joined with " - " so validation can split on it to recover
                ' the code; for example, "1234567 - X" gives a seven-character code.
                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(rs.Fields("cod_cidade").Value & " - " & rs.Fields("cidade").Value.ToString)
                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(rs.Fields("bairro").Value.ToString)
                ListView1.Items(ListView1.Items.Count - 1).SubItems.Add(rs.Fields("cod_uf").Value & " - " & rs.Fields("uf").Value.ToString)

                ' The zebra striping is reapplied after each added row, inside the loop.
                EfeitoZebradoListView(ListView1)

                'Próxima linha
                rs.MoveNext()

            Loop

            rs.Close()
        ElseIf sErro = "-1" Then
            ' A "-1" result from Consultar also closes the recordset; any other error leaves the
            ' list empty and the validate button unchanged.
            rs.Close()
        Else
            'Faço nada
        End If

        SetListViewColumnWidth(ListView1)

        ' Validation is only offered when at least one row was loaded.
        If ListView1.Items.Count > 0 Then
            btValidar.Enabled = True
        End If

        frmAguarde.Close()

    End Sub

    Private Sub btValidar_Click(sender As Object, e As System.EventArgs) Handles btValidar.Click
        Dim frmAguarde As New frmAguarde
        frmAguarde.Show(Me)

        ' A second run would append another tag to already tagged text, so the button stays off
        ' until the list is reloaded.
        btValidar.Enabled = False

        Dim corOK As Color = Color.FromArgb(127, 255, 127)
        Dim corErro As Color = Color.FromArgb(255, 63, 63)
        Dim count_cnpj, count_ie, count_cidade, count_bairro, count_uf As Integer
        Dim arrValue() As String

        count_cnpj = 0
        count_ie = 0
        count_cidade = 0
        count_bairro = 0
        count_uf = 0

        For Each item As ListViewItem In ListView1.Items

            ' Without this the item's style overrides the subitem colours and the green and red
            ' marks would not show.
            item.UseItemStyleForSubItems = False

            ' Sigla is not validated; it copies the row's striped colour so it doesn't look
            ' marked.
            item.SubItems.Item(1).BackColor = item.SubItems.Item(0).BackColor

            'Validação de CNPJ
            If IsCnpjValido(item.SubItems.Item(2).Text) Then
                item.SubItems.Item(2).Text &= " [OK]"
                item.SubItems.Item(2).BackColor = corOK
            Else
                item.SubItems.Item(2).Text &= " [CNPJ inválido]"
                item.SubItems.Item(2).BackColor = corErro
                count_cnpj += 1
            End If

            'Validação de IE
            Dim errorTxt As String = ""
            ' The state is the last two characters of column 6; for example, "35 - SP" gives "SP".
            ' Column 6 is only tagged later in this loop, so this still reads the abbreviation.
            ' "ISENTO" skips the length check, and a length failure shows the errorTxt filled in
            ' by ValidaTamanhoIE.
            If (ValidaTamanhoIE(item.SubItems.Item(3).Text, Microsoft.VisualBasic.Right(item.SubItems.Item(6).Text, 2), errorTxt) = True) Or (item.SubItems.Item(3).Text = "ISENTO") Then
                If item.SubItems.Item(3).Text = "ISENTO" Then
                    item.SubItems.Item(3).Text &= " [OK]"
                    item.SubItems.Item(3).BackColor = corOK
                Else
                    If IsIeValida(item.SubItems.Item(3).Text, Microsoft.VisualBasic.Right(item.SubItems.Item(6).Text, 2)) = RetIE.IEValida Then
                        ' The IE is rewritten in the state's format before being tagged, in both
                        ' the valid and invalid branches.
                        item.SubItems.Item(3).Text = FormatIE(item.SubItems.Item(3).Text, Microsoft.VisualBasic.Right(item.SubItems.Item(6).Text, 2)) & " [OK]"
                        item.SubItems.Item(3).BackColor = corOK
                    Else
                        item.SubItems.Item(3).Text = FormatIE(item.SubItems.Item(3).Text, Microsoft.VisualBasic.Right(item.SubItems.Item(6).Text, 2)) & " [IE inválida]"
                        item.SubItems.Item(3).BackColor = corErro
                        count_ie += 1
                    End If
                End If
            Else
                item.SubItems.Item(3).Text &= " [" & errorTxt & "]"
                item.SubItems.Item(3).BackColor = corErro
                count_ie += 1
            End If

            'Validação de município
            arrValue = Split(item.SubItems.Item(4).Text, " - ")
            ' Only the length of the part before " - " is checked. "123 - X" fails, while any
            ' seven characters pass.
            If arrValue(0).Length <> 7 Then
                item.SubItems.Item(4).Text &= " [Código inválido]"
                item.SubItems.Item(4).BackColor = corErro
                count_cidade += 1
            Else
                item.SubItems.Item(4).Text &= " [OK]"
                item.SubItems.Item(4).BackColor = corOK
            End If

            'Validação de bairro
            If Trim(item.SubItems.Item(5).Text) = "" Then
                item.SubItems.Item(5).Text = "[Bairro não informado]"
                item.SubItems.Item(5).BackColor = corErro
                count_bairro += 1
            ElseIf Trim(item.SubItems.Item(5).Text).Length < 2 Then
                item.SubItems.Item(5).Text &= " [O campo deve ter no mínimo 2 caracteres]"
                item.SubItems.Item(5).BackColor = corErro
                count_bairro += 1
            Else
                item.SubItems.Item(5).Text &= " [OK]"
                item.SubItems.Item(5).BackColor = corOK
            End If

            'Validação de UF
            arrValue = Split(item.SubItems.Item(6).Text, " - ")
            ' The state code must be exactly two characters; its value is not checked.
            If arrValue(0).Length <> 2 Then
                item.SubItems.Item(6).Text &= " [Código inválido]"
                item.SubItems.Item(6).BackColor = corErro
                count_uf += 1
            Else
                item.SubItems.Item(6).Text &= " [OK]"
                item.SubItems.Item(6).BackColor = corOK
            End If

        Next

        SetListViewColumnWidth(ListView1)

        frmAguarde.Close()

        ' The summary lists only the categories that had at least one failure.
        If count_bairro + count_cnpj + count_ie + count_cidade + count_uf = 0 Then
            ShowCenteredMessageBox.ShowMsgBox(Me, "Validação concluída!" & vbCrLf & vbCrLf & "Nenhum registro inválido foi localizado.", nomeSistema, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ShowCenteredMessageBox.ShowMsgBox(Me, "Resultado da validação:" & vbCrLf & vbCrLf & IIf(count_cnpj > 0, "CNPJs inválidos: " & count_cnpj & vbCrLf, "") & IIf(count_ie > 0, "Inscrições Estaduais inválidas: " & count_ie & vbCrLf, "") & IIf(count_cidade > 0, "Municípios inválidos: " & count_cidade & vbCrLf, "") & IIf(count_bairro > 0, "Bairros inválidos: " & count_bairro & vbCrLf, "") & IIf(count_uf > 0, "UFs inválidas: " & count_uf, ""), nomeSistema, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub btFechar_Click(sender As Object, e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As System.EventArgs) Handles ListView1.DoubleClick

        ' Only a single selection opens the registration form, which is then asked to find the
        ' client by the row's codigo_ons.
        If ListView1.SelectedItems.Count = 1 Then
            Dim frmFilhoExibirCliente As New frmCadastroClientes
            frmFilhoExibirCliente.Show(Me)
            frmFilhoExibirCliente.LocalizarCliente(ListView1.SelectedItems(0).Text)
        End If

    End Sub

    Private Sub frmNFeValidarDadosClientes_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        'Aplica a configuração de exibição da forma no Taskbar
        Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, True)

        'Traz o formulário para a frente
        Me.BringToFront()

    End Sub

    Private Sub frmNFeValidarDadosClientes_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Returning focus to the owner keeps it visible. The form is then disposed, so each
        ' listing uses a new instance.
        If Me.Owner IsNot Nothing Then
            Me.Owner.BringToFront()
        End If
        Me.Dispose()

    End Sub

End Class
