''' <summary>
''' Settings screen that lists the rows of the `configuracoes` table in a list view and lets the
''' user filter, add, edit, toggle, restore, copy and delete them. getParametros rebuilds the list
''' from the database and is rerun on load, on search, on clearing the filter and from AddParametro.
''' Each item has four columns (name, Padrão/Modificado status, type, value), with the default value
''' kept in Tag and the description in ToolTipText. Changes made here or through
''' frmConfiguracoesEdit update the row in the list directly, so the list's columns, Tag and font
''' must stay in step with the stored row.
''' </summary>
Public Class frmConfiguracoes

    Public Sub AddParametro(ByVal pNome As String, ByVal pTipo As String, ByVal pValor As String)
        ' The same value is passed as both current and default value, so the new parameter is
        ' listed as "Padrão"; the list is then reloaded with the current search text so the new
        ' row appears if it matches the filter.
        SetConfig(pNome, pTipo, pValor, pValor, "", 0)
        getParametros(txtLocalizar.Text)
    End Sub

    Private Sub frmConfiguracoes_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Brings the owner form back to the front before this form is disposed.
        Owner.BringToFront()

        MyBase.Dispose()
    End Sub

    Private Sub frmConfiguracoes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl key combinations are ignored here: the handler exits before the plain-key checks,
        ' so Ctrl+Escape does not close the form.
        If e.Control Then
            Select Case e.KeyCode
            End Select

            Exit Sub
        End If

        Select Case e.KeyCode
            Case Keys.Escape
                e.SuppressKeyPress = True
                Me.Close()
        End Select
    End Sub

    Private Sub frmConfiguracoes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)

        Me.BringToFront()

        ' Gives the list view the Explorer visual style through the Win32 theme API.
        SetWindowTheme(lvParametros.Handle, "explorer", Nothing)

        getParametros(txtLocalizar.Text)
    End Sub

    Private Sub frmConfiguracoes_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Any error while resizing columns is skipped so the resize itself is never interrupted.
        On Error Resume Next

        With lvParametros
            ' Columns 0 and 3 share the width left after the fixed-width columns; for a width of
            ' 617, both columns get about 200 pixels.
            .Columns(0).Width = (.Width - 217) * 0.5
            .Columns(3).Width = (.Width - 216) * 0.5
        End With
    End Sub

    Public Sub getParametros(Optional ByVal pFiltro As String = "")
        Dim strSQL As String = ""
        Dim strFila As String = ""
        Dim rstDados As New ADODB.Recordset

        lvParametros.Items.Clear()

        strSQL = "SELECT * "
        strSQL = strSQL & "FROM `configuracoes` "
        ' Administrators see rows with `acesso` 0 or more, everyone else only rows with `acesso` 1
        ' or more, so a row with `acesso` 0 is listed only for administrators.
        strSQL = strSQL & "WHERE `acesso` >= " & IIf(usuario.tipoAcesso = "Administrador", 0, 1) & " "

        If pFiltro.Length > 0 Then
            ' Backslashes and single quotes in the filter are doubled so that the text stays
            ' inside the quoted LIKE pattern; for example, the filter ab'c becomes '%ab''c%'.
            strSQL = strSQL & "AND `nome` LIKE ('%" & pFiltro.Replace("\", "\\").Replace("'", "''") & "%') "
        End If
        strSQL = strSQL & "ORDER BY `nome` "

        strFila = Consultar(strSQL, rstDados)

        ' An empty return string is handled as success with rows to read. "-1" only closes the
        ' recordset, leaving the list empty. Any other text is shown to the user as the error.
        Select Case strFila
            Case Is = ""
                Do Until rstDados.EOF
                    With lvParametros.Items
                        .Add(rstDados.Fields("nome").Value & "")

                        ' The status column and the bold font below both come from comparing the
                        ' stored value with its default, so a changed parameter stands out in the
                        ' list.
                        .Item(.Count - 1).SubItems.Add(IIf(rstDados.Fields("valor").Value = rstDados.Fields("valor_padrao").Value, "Padrão", "Modificado"))
                        .Item(.Count - 1).SubItems.Add(rstDados.Fields("tipo").Value.ToString)
                        .Item(.Count - 1).SubItems.Add(rstDados.Fields("valor").Value.ToString)

                        ' The default value is kept in Tag so that toggling, the context menu and
                        ' restore can compare against it without querying again.
                        .Item(.Count - 1).Tag = rstDados.Fields("valor_padrao").Value.ToString
                        .Item(.Count - 1).ToolTipText = rstDados.Fields("descricao").Value.ToString

                        If rstDados.Fields("valor").Value <> rstDados.Fields("valor_padrao").Value Then
                            .Item(.Count - 1).Font = New Font(.Item(.Count - 1).Font, FontStyle.Bold)
                        End If
                    End With

                    rstDados.MoveNext()
                Loop
                rstDados.Close()
            Case Is = "-1"
                rstDados.Close()
            Case Else
                MsgBox("Ocorreu um erro aos listar os parâmetros!" & vbNewLine & vbNewLine & strFila, vbCritical)
        End Select

        ' The counter shows how many rows the current filter loaded.
        labelParametrosQtde.Text = lvParametros.Items.Count
    End Sub

    ''' <summary>
    ''' Works on the first selected item, so callers must make sure an item is selected. The new
    ''' value is written back through SetConfig with the item's tooltip passed as the description.
    ''' </summary>
    Private Sub InverterValorBoolean()
        With lvParametros.SelectedItems(0)
            Dim strNome As String = .SubItems(0).Text
            Dim strTipo As String = .SubItems(2).Text
            Dim strValor As String = .SubItems(3).Text
            Dim strPadrao As String = .Tag

            ' Only the exact text "True" becomes "False"; any other value, including an empty one,
            ' becomes "True".
            If strValor = "True" Then
                strValor = "False"

                .SubItems(3).Text = "False"
            Else
                strValor = "True"

                .SubItems(3).Text = "True"
            End If

            ' After the toggle, the status text and bold font are reset by comparing the new value
            ' with the default kept in Tag.
            If strValor = strPadrao Then
                .Font = New Font(.Font, FontStyle.Regular)

                .SubItems(1).Text = "Padrão"
            Else
                .Font = New Font(.Font, FontStyle.Bold)

                .SubItems(1).Text = "Modificado"
            End If

            SetConfig(strNome, strTipo, strValor, strPadrao, .ToolTipText, 0)
        End With
    End Sub

    Private Sub lvParametros_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvParametros.DoubleClick
        If lvParametros.SelectedItems.Count = 1 Then
            ' String and number parameters open the edit form with this list view, so that form
            ' can update the row. Boolean parameters are toggled in place. Any other type does
            ' nothing.
            Select Case lvParametros.SelectedItems(0).SubItems(2).Text
                Case "String", "Número Inteiro", "Número Real"
                    With frmConfiguracoesEdit
                        .pLvParametros = lvParametros

                        .novoParametro = False
                        .nomeParametro = lvParametros.SelectedItems(0).SubItems(0).Text
                        .tipoParametro = lvParametros.SelectedItems(0).SubItems(2).Text
                        .Show(Me)
                    End With
                Case "Boolean"
                    InverterValorBoolean()
            End Select
        End If
    End Sub

    Private Sub menuContexto_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles menuContexto.Opening
        With lvParametros.SelectedItems
            If .Count = 0 Then
                ' With no selection the menu does not open, so the menu handlers below can read
                ' SelectedItems(0).
                e.Cancel = True

                Exit Sub
            End If

            ' The edit entry's caption matches what double-click does for this type.
            Select Case .Item(0).SubItems(2).Text
                Case "String", "Número Inteiro", "Número Real"
                    MenuEditar.Text = "Editar..."
                Case "Boolean"
                    MenuEditar.Text = "Inverter valor"
            End Select

            ' Restore-default is enabled only when the listed value differs from the default in
            ' Tag.
            If .Item(0).SubItems(3).Text = .Item(0).Tag Then
                MenuRestaurarPadrao.Enabled = False
            Else
                MenuRestaurarPadrao.Enabled = True
            End If
        End With
    End Sub

    Private Sub MenuEditar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuEditar.Click
        ' Same dispatch as a double-click on the list and as Enter in the list.
        Select Case lvParametros.SelectedItems(0).SubItems(2).Text
            Case "String", "Número Inteiro", "Número Real"
                With frmConfiguracoesEdit
                    .pLvParametros = lvParametros

                    .novoParametro = False
                    .nomeParametro = lvParametros.SelectedItems(0).SubItems(0).Text
                    .tipoParametro = lvParametros.SelectedItems(0).SubItems(2).Text
                    .Show(Me)
                End With
            Case "Boolean"
                InverterValorBoolean()
        End Select
    End Sub

    Private Sub MenuExcluir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuExcluir.Click
        If MsgBox("Tem certeza de que deseja excluir o parâmetro selecionado?", vbQuestion + vbYesNo) = vbYes Then
            ' The delete runs only after the user confirms and only when exactly one item is
            ' selected.
            If lvParametros.SelectedItems.Count = 1 Then
                Dim strSQL As String = ""
                Dim strFila As String = ""

                strSQL = "DELETE "
                strSQL = strSQL & "FROM `configuracoes` "
                ' The name is escaped the same way as the search filter before it goes into the
                ' quoted literal.
                strSQL = strSQL & "WHERE `nome` = '" & lvParametros.SelectedItems(0).Text.Replace("\", "\\").Replace("'", "''") & "' "

                strFila = Executar(strSQL)

                Select Case strFila
                    Case Is = ""
                        ' The item is removed from the list only after the delete succeeds.
                        lvParametros.SelectedItems(0).Remove()
                    Case Else
                        MsgBox("Ocorreu um erro ao excluir o parâmetro selecionado!" & vbNewLine & vbNewLine & strFila, vbCritical)
                End Select
            End If
        End If
    End Sub

    Private Sub MenuCopiar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCopiar.Click
        ' Copies name and value joined by a semicolon; a parameter x with value 10 gives "x;10".
        Clipboard.SetText(lvParametros.SelectedItems(0).SubItems(0).Text & ";" & lvParametros.SelectedItems(0).SubItems(3).Text)
    End Sub

    Private Sub MenuCopiarNome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCopiarNome.Click
        Clipboard.SetText(lvParametros.SelectedItems(0).SubItems(0).Text)
    End Sub

    Private Sub MenuCopiarValor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuCopiarValor.Click
        Clipboard.SetText(lvParametros.SelectedItems(0).SubItems(3).Text)
    End Sub

    Private Sub MenuNovoString_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuNovoString.Click
        With frmConfiguracoesEdit
            .pLvParametros = lvParametros

            ' New parameters set only the type and the new-parameter flag; the edit form gets no
            ' name.
            .novoParametro = True
            .tipoParametro = "String"
            .Show(Me)
        End With
    End Sub

    Private Sub MenuNovoInteiro_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuNovoInteiro.Click
        With frmConfiguracoesEdit
            .pLvParametros = lvParametros

            .novoParametro = True
            .tipoParametro = "Número Inteiro"
            .Show(Me)
        End With
    End Sub

    Private Sub MenuNovoDouble_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuNovoDouble.Click
        With frmConfiguracoesEdit
            .pLvParametros = lvParametros

            .novoParametro = True
            .tipoParametro = "Número Real"
            .Show(Me)
        End With
    End Sub

    Private Sub MenuNovoBoolean_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuNovoBoolean.Click
        With frmConfiguracoesEdit
            .pLvParametros = lvParametros

            .novoParametro = True
            .tipoParametro = "Boolean"
            .Show(Me)
        End With
    End Sub

    Private Sub MenuRestaurarPadrao_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuRestaurarPadrao.Click
        With lvParametros.SelectedItems(0)
            Dim strSQL As String = ""
            Dim strFila As String = ""

            strSQL = "UPDATE `configuracoes` SET "
            ' The database copies its own default into the value, while the list uses the default
            ' kept in Tag, so both show the same value once the update succeeds.
            strSQL = strSQL & "`valor` = `valor_padrao` "
            strSQL = strSQL & "WHERE `nome` = '" & .SubItems(0).Text.Replace("\", "\\").Replace("'", "''") & "' "

            strFila = Executar(strSQL)

            Select Case strFila
                Case Is = ""
                    ' The list row is changed only when the update succeeds; on error it keeps its
                    ' old value and status.
                    .SubItems(3).Text = .Tag
                    .Font = New Font(.Font, FontStyle.Regular)

                    .SubItems(1).Text = "Padrão"
                Case Else
                    MsgBox("Erro ao recuperar o valor padrão do parâmetro especificado!" & vbNewLine & vbNewLine & strFila, vbCritical)
            End Select

        End With
    End Sub

    Private Sub txtLocalizar_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLocalizar.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter runs the search without a key sound; the list is reloaded with the typed
                ' filter.
                e.SuppressKeyPress = True
                getParametros(txtLocalizar.Text)
        End Select
    End Sub

    Private Sub btLimpar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimpar.Click
        ' Clearing the text and reloading lists every parameter the user's access level allows.
        txtLocalizar.Text = ""
        getParametros(txtLocalizar.Text)
    End Sub

    Private Sub lvParametros_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvParametros.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter on the list does the same as a double-click: it edits or toggles the
                ' single selected parameter.
                e.SuppressKeyPress = True

                If lvParametros.SelectedItems.Count = 1 Then
                    Select Case lvParametros.SelectedItems(0).SubItems(2).Text
                        Case "String", "Número Inteiro", "Número Real"
                            With frmConfiguracoesEdit
                                .pLvParametros = lvParametros

                                .novoParametro = False
                                .nomeParametro = lvParametros.SelectedItems(0).SubItems(0).Text
                                .tipoParametro = lvParametros.SelectedItems(0).SubItems(2).Text
                                .Show(Me)
                            End With
                        Case "Boolean"
                            InverterValorBoolean()
                    End Select
                End If
        End Select
    End Sub

End Class
