' Edits menu-permission profiles: each profile is a description row in permissao_menu plus one
' permissao_menu_det row per node of a tree copied from the main window's menu strip. The tree is
' rebuilt from frmPrincipal.MenuPrincipal for every new or loaded profile, and a running counter
' numbers the nodes; those numbers become id_detalhe and parent_id on save. Loading applies the
' saved checked states by node Name with both check cascades switched off through two shared
' flags. A user's check cascades down to the node's children and up to its ancestors. The SQL
' helpers' empty-string result is treated as success throughout.
Imports ADODB

Public Class frmCadastroPermissaoMenu

    ''' <summary>
    ''' Running counter given as Tag to each node as the tree is built; getTreeFromMenu resets it to
    ''' 1, so the same menu always gets the same numbering, which SaveNode stores as id_detalhe and
    ''' parent_id.
    ''' </summary>
    Dim contTag As Integer = 1
    ''' <summary>
    ''' When False, AfterCheck does not push a node's state down to its children; it is cleared
    ''' while saved rows are applied and during cascades, so a check set by code does not start
    ''' another cascade.
    ''' </summary>
    Dim bChildTrigger As Boolean = True
    ''' <summary>
    ''' When False, AfterCheck does not copy a node's state up to its ancestors.
    ''' </summary>
    Dim bParentTrigger As Boolean = True

    ''' <summary>
    ''' An empty txtCodigoPrincipal is what later makes Save insert instead of update; the rebuilt
    ''' tree starts with every node unchecked.
    ''' </summary>
    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        txtCodigoPrincipal.Clear()
        txtCodigo.Clear()
        txtDescricao.Clear()
        chkExpandirTudo.Checked = False
        chkSelecionarTodos.Checked = False
        getTreeFromMenu(tvPermissoes, frmPrincipal.MenuPrincipal)
        txtCodigo.Select()
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        If txtDescricao.Text.Trim = "" Then
            MsgBox("Por favor, digite a descrição do perfil.", MsgBoxStyle.Exclamation)
            txtDescricao.Select()
            Exit Sub
        End If

        Dim pFormAguarde As New frmAguarde
        pFormAguarde.Show(Me)

        Dim pSQL As String = ""
        ' An empty hidden code means the profile has no row yet, so one is inserted; otherwise
        ' only the description of the existing row is updated.
        If txtCodigoPrincipal.Text = "" Then
            pSQL = "INSERT INTO `" & strPrefixoTabelas & "`.`permissao_menu` SET "
            pSQL = pSQL & "`descricao` = '" & SetStringMySql(txtDescricao.Text.Trim) & "' "
        Else
            pSQL = "UPDATE `" & strPrefixoTabelas & "`.`permissao_menu` SET "
            pSQL = pSQL & "`descricao` = '" & SetStringMySql(txtDescricao.Text.Trim) & "' "
            pSQL = pSQL & "WHERE `id_permissao` = " & txtCodigoPrincipal.Text & " "
        End If

        If Executar(pSQL) = "" Then
            If txtCodigoPrincipal.Text = "" Then
                ' The new key is read back and padded to five digits, e.g. 7 becomes "00007";
                ' later statements use this text unquoted as a number.
                txtCodigoPrincipal.Text = Format(GetLastInsertID("`" & strPrefixoTabelas & "`.`permissao_menu`"), "00000")
                txtCodigo.Text = txtCodigoPrincipal.Text
            End If

            ' Detail rows are replaced wholesale: all rows of the profile are deleted and SaveTree
            ' reinserts every node, so no row is left for a menu entry that no longer exists.
            pSQL = "DELETE "
            pSQL = pSQL & "FROM `" & strPrefixoTabelas & "`.`permissao_menu_det` "
            pSQL = pSQL & "WHERE `id_permissao` = " & txtCodigoPrincipal.Text & " "
            Dim pRet As String = Executar(pSQL)

            ' Reinsertion runs only if the delete succeeded, and pRet then carries the first
            ' failing statement's message; the header row written above stays saved either way.
            If pRet = "" Then pRet = SaveTree(tvPermissoes.Nodes)

            pFormAguarde.Close()
            If pRet = "" Then
                MsgBox("Perfil gravado com sucesso!", MsgBoxStyle.Information)
            Else
                MsgBox("Houve um problema na gravação das permissões do perfil!" & vbCrLf & vbCrLf & pRet, MsgBoxStyle.Critical)
            End If
        Else
            ' Reached only when the header statement fails, so the detail rows were not touched.
            pFormAguarde.Close()
            MsgBox("Houve um problema na gravação!" & vbCrLf & vbCrLf & "O perfil não foi salvo!", MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Deletion is refused while any user's perfil_menu points at the profile; if the count query
    ''' itself fails, nothing is deleted and no message is shown.
    ''' </summary>
    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        If txtCodigoPrincipal.Text = "" Then Exit Sub

        Dim pSQL As String = ""
        Dim pRS As New Recordset

        pSQL = "SELECT COUNT(`id`) AS `qtdeReg` "
        pSQL = pSQL & "FROM `" & strPrefixoTabelas & "`.`usuarios` "
        pSQL = pSQL & "WHERE `perfil_menu` = " & txtCodigoPrincipal.Text & " "
        If Consultar(pSQL, pRS) = "" Then
            If pRS.Fields("qtdeReg").Value > 0 Then
                MsgBox("Não é possível excluir o perfil selecionado, pois existe um ou mais usuários vinculados a ele!", MsgBoxStyle.Exclamation)
            Else
                pSQL = "DELETE "
                pSQL = pSQL & "FROM `" & strPrefixoTabelas & "`.`permissao_menu` "
                pSQL = pSQL & "WHERE `id_permissao` = " & txtCodigoPrincipal.Text & " "
                Dim pRet As String = Executar(pSQL)
                pSQL = "OPTIMIZE TABLE `" & strPrefixoTabelas & "`.`permissao_menu` "
                Executar(pSQL)

                pSQL = "DELETE "
                pSQL = pSQL & "FROM `" & strPrefixoTabelas & "`.`permissao_menu_det` "
                pSQL = pSQL & "WHERE `id_permissao` = " & txtCodigoPrincipal.Text & " "
                ' The detail delete runs only when the header delete succeeded, but both OPTIMIZE
                ' TABLE statements run regardless and their results are ignored.
                If pRet = "" Then pRet = Executar(pSQL)
                pSQL = "OPTIMIZE TABLE `" & strPrefixoTabelas & "`.`permissao_menu_det` "
                Executar(pSQL)

                If pRet = "" Then
                    MsgBox("Perfil excluído com sucesso!", MsgBoxStyle.Information)
                    ' After a successful delete the form is reset to a blank new profile.
                    btNovo.PerformClick()
                Else
                    MsgBox("Ocorreu um erro ao excluir o perfil selecionado!" & vbCrLf & vbCrLf & pRet, MsgBoxStyle.Exclamation)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the generic search form on permissao_menu with this form as origin, the method name
    ''' "localizarPerfil" and result returning switched on; it lists and filters on id_permissao and
    ''' descricao, sorted by description, then id.
    ''' </summary>
    Private Sub btLocalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLocalizar.Click
        Dim pFormPesquisaSimples As New frmPesquisaSimples
        pFormPesquisaSimples.p1FormOrigem = Me
        pFormPesquisaSimples.p2MetodoOrigem = "localizarPerfil"
        pFormPesquisaSimples.p3Tabela = strPrefixoTabelas & ".permissao_menu"
        pFormPesquisaSimples.p4CriterioOpcional = ""
        pFormPesquisaSimples.p5OrdemListagem = "descricao, id_permissao"
        pFormPesquisaSimples.p6Colunas = {{"Código", "D"}, {"Descrição", "E"}}
        pFormPesquisaSimples.p7ColunasLista = {"id_permissao", "descricao"}
        pFormPesquisaSimples.p8ColunasFiltro = {"id_permissao", "descricao"}
        pFormPesquisaSimples.p9RetornarResultado = True
        pFormPesquisaSimples.Show(Me)
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub frmCadastroPermissaoMenu_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Under Mono the main window closes its owned forms after itself, when Owner is already Nothing.
        If Me.Owner IsNot Nothing Then Me.Owner.BringToFront()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Loads a profile by id: header first, then a fresh tree from the current menu, then its saved
    ''' checked states by node Name. Nodes without a saved row stay unchecked, and rows whose name
    ''' no longer exists in the menu match nothing.
    ''' </summary>
    Public Sub LocalizarPerfil(pCodigo As Integer)
        Dim pSQL As String = ""
        Dim pRS As New Recordset
        Dim pRet As String

        pSQL = "SELECT `descricao` "
        pSQL = pSQL & "FROM `" & strPrefixoTabelas & "`.`permissao_menu` "
        pSQL = pSQL & "WHERE `id_permissao` = " & pCodigo & " "
        '-----------------------------------------------------------------------------------------------------------------------------------------
        pRet = Consultar(pSQL, pRS)
        ' A result of "-1" clears the form silently; any other non-empty result is shown as an
        ' error before clearing.
        If pRet = "-1" Then
            txtCodigoPrincipal.Clear()
            txtCodigo.Clear()
            txtDescricao.Clear()
            tvPermissoes.Nodes.Clear()
        ElseIf pRet = "" Then
            ' Shown zero-padded, e.g. code 42 appears as "00042".
            txtCodigoPrincipal.Text = Format(pCodigo, "00000")
            txtCodigo.Text = txtCodigoPrincipal.Text
            txtDescricao.Text = pRS.Fields("descricao").Value.ToString
            getTreeFromMenu(tvPermissoes, frmPrincipal.MenuPrincipal)

            Dim pRS_det As New Recordset
            pSQL = "SELECT * "
            pSQL = pSQL & "FROM `" & strPrefixoTabelas & "`.`permissao_menu_det` "
            pSQL = pSQL & "WHERE `id_permissao` = " & pCodigo & " "
            ' Each row holds its node's own saved state, so the AfterCheck cascades to children
            ' and parents stay off while the rows are applied.
            If Consultar(pSQL, pRS_det) = "" Then
                If pRS_det.RecordCount > 0 Then
                    bChildTrigger = False
                    bParentTrigger = False
                    Do Until pRS_det.EOF = True
                        ' Every row walks the whole tree and sets every node whose Name matches,
                        ' so nodes sharing a name all get that row's value.
                        getTree(tvPermissoes.Nodes, pRS_det.Fields("name").Value.ToString, pRS_det.Fields("habilitado").Value)
                        pRS_det.MoveNext()
                    Loop
                    bChildTrigger = True
                    bParentTrigger = True
                End If
            End If
        Else
            MsgBox("Ocorreu um erro ao consultar o perfil!" & vbCrLf & vbCrLf & pRet, MsgBoxStyle.Exclamation)
            txtCodigoPrincipal.Clear()
            txtCodigo.Clear()
            txtDescricao.Clear()
            tvPermissoes.Nodes.Clear()
        End If
        txtCodigo.Select()
        txtCodigo.SelectAll()
    End Sub

    ''' <summary>
    ''' Each top-level item becomes a root node with "&amp;" and "..." removed from its text. A root
    ''' gets its Tag only after its children are numbered, so a first menu with two plain children
    ''' yields tags 1 and 2 for them and 3 for the root, and the next menu continues from 4.
    ''' </summary>
    Private Sub getTreeFromMenu(ByRef pTreeView As TreeView, ByRef pMenuStrip As MenuStripEx)
        pTreeView.Nodes.Clear()
        contTag = 1
        ' Each top-level item has to convert to ToolStripMenuItem; any other item type in the
        ' strip makes the loop's conversion fail.
        For Each m As ToolStripMenuItem In pMenuStrip.Items
            Dim rootNode As New TreeNode(Replace(Replace(m.Text, "&", ""), "...", ""))
            rootNode.Name = m.Name
            getChildNodes(m, rootNode)
            rootNode.Tag = contTag
            contTag += 1
            pTreeView.Nodes.Add(rootNode)
        Next
    End Sub

    ''' <summary>
    ''' Adds one node per drop-down entry, recursing into every entry that is not a separator; such
    ''' an entry must be a ToolStripDropDownItem to be passed to the recursive call. Children are
    ''' numbered before their own children.
    ''' </summary>
    Private Sub getChildNodes(ByVal mi As ToolStripDropDownItem, ByVal tn As TreeNode)
        For Each child In mi.DropDownItems
            If TypeOf child Is ToolStripSeparator Then
                ' A separator becomes a dashed placeholder node that keeps its Name and takes a
                ' tag, so it is saved and restored like any other node.
                Dim tnc As New TreeNode("–––––––––––––––––––––––––")
                tnc.Name = child.name
                tnc.Tag = contTag
                contTag += 1
                tn.Nodes.Add(tnc)
            Else
                Dim tnc As New TreeNode(Replace(Replace(child.Text, "&", ""), "...", ""))
                tnc.Name = child.name
                tnc.Tag = contTag
                contTag += 1
                tn.Nodes.Add(tnc)
                getChildNodes(child, tnc)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Saves depth-first, each node before its subtree, and stops at the first non-empty result,
    ''' returning it; an empty collection returns "".
    ''' </summary>
    Private Function SaveTree(ByVal nodes As TreeNodeCollection) As String
        For Each node As TreeNode In nodes
            Dim pRet As String = SaveNode(node)
            If pRet = "" Then pRet = SaveTree(node.Nodes)
            If pRet <> "" Then Return pRet
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Inserts one detail row: the node's Tag as id_detalhe, the loaded profile code, Name, display
    ''' text, the parent's Tag and the checked state.
    ''' </summary>
    Private Function SaveNode(ByVal Node As System.Windows.Forms.TreeNode) As String
        Dim pId As Integer = Node.Tag
        Dim pName As String = Node.Name
        Dim pText As String = Node.Text
        Dim pParentId As Integer = -1
        Dim pHabilitado As Boolean = Node.Checked
        ' A root node has no Parent, so reading its Tag throws and the empty Catch leaves
        ' parent_id at -1.
        Try
            pParentId = Node.Parent.Tag
        Catch ex As Exception
        End Try

        Dim pSQL As String = ""
        pSQL = "INSERT INTO `" & strPrefixoTabelas & "`.`permissao_menu_det` SET "
        pSQL = pSQL & "`id_detalhe` = " & pId & ", "
        pSQL = pSQL & "`id_permissao` = " & txtCodigoPrincipal.Text & ", "
        pSQL = pSQL & "`name` = '" & SetStringMySql(pName) & "', "
        pSQL = pSQL & "`text` = '" & SetStringMySql(pText) & "', "
        pSQL = pSQL & "`parent_id` = " & pParentId & ", "
        ' Concatenating the Boolean gives the text True or False, which MySQL reads as the
        ' literals TRUE and FALSE.
        pSQL = pSQL & "`habilitado` = " & pHabilitado & " "
        Return Executar(pSQL)
    End Function

    ''' <summary>
    ''' Visits every node in the tree, parent before children, with no early exit.
    ''' </summary>
    Private Sub getTree(ByVal nodes As TreeNodeCollection, ByVal nodeName As String, ByVal nodeVisible As Boolean)
        For Each node As TreeNode In nodes
            getNode(node, nodeName, nodeVisible)
            getTree(node.Nodes, nodeName, nodeVisible)
        Next
    End Sub

    Private Sub getNode(ByVal Node As System.Windows.Forms.TreeNode, ByVal nodeName As String, ByVal nodeVisible As Boolean)
        If Node.Name = nodeName Then
            Node.Checked = nodeVisible
        End If
    End Sub

    Private Sub txtCodigo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigo.GotFocus
        txtCodigo.SelectAll()
    End Sub

    ''' <summary>
    ''' Enter loads the typed code; SuppressKeyPress keeps the key from reaching the box. A code too
    ''' large for Integer makes CInt throw.
    ''' </summary>
    Private Sub txtCodigo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigo.KeyDown
        If txtCodigo.Text <> "" And e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            LocalizarPerfil(CInt(txtCodigo.Text))
        End If
    End Sub

    Private Sub txtCodigo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigo.KeyPress
        SomenteInteger(e.KeyChar, txtCodigo, False)
    End Sub

    ''' <summary>
    ''' Setting each node's Checked raises AfterCheck, so the cascades repeat the same value across
    ''' the tree without changing the outcome.
    ''' </summary>
    Private Sub chkSelecionarTodos_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelecionarTodos.CheckedChanged
        If chkSelecionarTodos.Checked Then
            SelectAllTreeViewNodes(tvPermissoes.Nodes, True)
        Else
            SelectAllTreeViewNodes(tvPermissoes.Nodes, False)
        End If
    End Sub

    Private Sub SelectAllTreeViewNodes(ByVal nodes As TreeNodeCollection, ByVal pSelect As Boolean)
        For Each node As TreeNode In nodes
            SelectAllTreeViewDrillDownNodes(node, pSelect)
            SelectAllTreeViewNodes(node.Nodes, pSelect)
        Next
    End Sub

    Private Sub SelectAllTreeViewDrillDownNodes(ByVal Node As System.Windows.Forms.TreeNode, ByVal pSelect As Boolean)
        Node.Checked = pSelect
    End Sub

    ''' <summary>
    ''' With an empty tree there is nothing to expand, so no wait form is shown.
    ''' </summary>
    Private Sub chkExpandirTudo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExpandirTudo.CheckedChanged
        If tvPermissoes.Nodes.Count = 0 Then
            Exit Sub
        End If
        Dim pFormAguarde As New frmAguarde
        pFormAguarde.Show(Me)
        If chkExpandirTudo.Checked Then
            tvPermissoes.ExpandAll()
        Else
            tvPermissoes.CollapseAll()
        End If
        pFormAguarde.Close()
    End Sub

    ''' <summary>
    ''' Ctrl+N, S, E and L map to New, Save, Delete and Find; F3 also opens Find and Esc closes the
    ''' form.
    ''' </summary>
    Private Sub frmCadastroPermissaoMenu_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.N
                    e.SuppressKeyPress = True
                    btNovo.PerformClick()
                Case Keys.S
                    e.SuppressKeyPress = True
                    btSalvar.PerformClick()
                Case Keys.E
                    e.SuppressKeyPress = True
                    btExcluir.PerformClick()
                Case Keys.L
                    e.SuppressKeyPress = True
                    btLocalizar.PerformClick()
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.F3
                    e.SuppressKeyPress = True
                    btLocalizar.PerformClick()
                Case Keys.Escape
                    e.SuppressKeyPress = True
                    btFechar.PerformClick()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Besides the commented settings, gives the tree view's native window the explorer theme
    ''' through SetWindowTheme.
    ''' </summary>
    Private Sub frmCadastroPermissaoMenu_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        '-----------------------------------------------------------------------------------------------------------------------------------------
        'Define se o formulário vai aparecer ou não na Barra de Status do Windows:
        Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)

        '-----------------------------------------------------------------------------------------------------------------------------------------
        Me.BringToFront()

        '-----------------------------------------------------------------------------------------------------------------------------------------
        SetWindowTheme(tvPermissoes.Handle, "explorer", Nothing)

        '-----------------------------------------------------------------------------------------------------------------------------------------
        'Se o login do usuário for "admin", permite que o mesmo possa visualizar o código do perfil para fins de tratamento de erro:
        txtCodigoPrincipal.Visible = usuario.login = "admin"
    End Sub

    ''' <summary>
    ''' Leaving the code box discards a code that was typed but not loaded: with nothing loaded, the
    ''' code and description are cleared; otherwise the box goes back to the loaded code.
    ''' </summary>
    Private Sub txtCodigo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigo.LostFocus
        If txtCodigoPrincipal.Text = "" Then
            txtCodigo.Clear()
            txtDescricao.Clear()
        Else
            txtCodigo.Text = txtCodigoPrincipal.Text
        End If
    End Sub

    ''' <summary>
    ''' Each flag gates one direction of the cascade, so code that sets Checked with a flag off
    ''' changes only the nodes it touches in that direction.
    ''' </summary>
    Private Sub tvPermissoes_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvPermissoes.AfterCheck
        If bChildTrigger = True Then CheckAllChildren(e.Node, e.Node.Checked)
        If bParentTrigger = True Then CheckMyParent(e.Node, e.Node.Checked)
    End Sub

    ''' <summary>
    ''' Sets every descendant to bCheck. The parent flag stays off for the whole walk so no
    ''' descendant pushes upward; the child flag is off only around each assignment, and the
    ''' explicit recursion does the descent instead.
    ''' </summary>
    Private Sub CheckAllChildren(ByVal tn As TreeNode, ByVal bCheck As Boolean)
        bParentTrigger = False
        For Each tnChild As TreeNode In tn.Nodes
            bChildTrigger = False
            tnChild.Checked = bCheck
            bChildTrigger = True
            CheckAllChildren(tnChild, bCheck)
        Next
        bParentTrigger = True
    End Sub

    ''' <summary>
    ''' Copies bCheck to every ancestor up to the root with both flags off, so no ancestor cascades
    ''' further. Unchecking one leaf unchecks its parent and root even while siblings stay checked;
    ''' checking it checks all ancestors but leaves siblings unchanged.
    ''' </summary>
    Private Sub CheckMyParent(ByVal tn As TreeNode, ByVal bCheck As Boolean)
        If tn Is Nothing Then Exit Sub
        If tn.Parent Is Nothing Then Exit Sub
        bChildTrigger = False
        bParentTrigger = False
        tn.Parent.Checked = bCheck
        CheckMyParent(tn.Parent, bCheck)
        bParentTrigger = True
        bChildTrigger = True
    End Sub
End Class
