Imports ADODB

''' <summary>
''' The users of `strPrefixoTabelas`.`usuarios`, which frmLogin reads. tipoAcesso is compared as
''' text: "Administrador" sees every setting, "Limitado" cannot change the menu permissions.
''' perfil_menu 0 means no menu profile (every menu enabled).
''' </summary>
Public Class frmCadastroUsuarios

	''' <summary>
	''' Under Mono an owner that closes first leaves Owner empty here.
	''' </summary>
	Private Sub frmCadastroUsuarios_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Owner IsNot Nothing Then Owner.BringToFront()
		Me.Dispose()
	End Sub

	''' <summary>
	''' Same shortcut scheme as the other register forms: Ctrl+N, S, E and L, or F3 and Escape
	''' alone, each click the matching button.
	''' </summary>
	Private Sub frmCadastroUsuarios_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.Control Then 'TECLAS COM O CONTROLE
			Select Case e.KeyCode
				Case Keys.N : e.SuppressKeyPress = True : Me.btNovo.PerformClick()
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

	Private Sub frmCadastroUsuarios_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

		Dim recLocal As New Recordset

		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)

		' These items must exist before LimparCampos runs, because it selects "Limitado" by its
		' position in this list.
		Me.cbTipoAcesso.Items.AddRange({"Administrador", "Limitado"})

		' Each profile shows as "id - descricao"; Val reads the id back.
		Me.cbPerfilMenu.Items.Add("0 - Nenhum (todos os menus)")
		' After the fixed entry 0, profiles follow in description order; if the query fails or
		' returns nothing, entry 0 is the only choice.
		If Consultar("SELECT `id_permissao`, `descricao` FROM `" & strPrefixoTabelas & "`.`permissao_menu` ORDER BY `descricao`", recLocal) = "" Then
			Do While Not recLocal.EOF
				' A profile with id 3 and description "Financeiro" appears as "3 - Financeiro".
				Me.cbPerfilMenu.Items.Add(recLocal.Fields("id_permissao").Value & " - " & recLocal.Fields("descricao").Value)
				recLocal.MoveNext()
			Loop
		End If

		' LimparCampos sets SelectedIndex on both combos, so it must run after they are filled, or
		' index 0 would be out of range.
		LimparCampos()
		Me.BringToFront()

	End Sub

	Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
		LimparCampos()
	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	Private Sub btLocalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLocalizar.Click

		Dim frm As New frmPesquisaSimples

		frm.p0TituloJanelaPesquisa = "Pesquisar Usuários"
		frm.p1FormOrigem = Me
		frm.p2MetodoOrigem = "LocalizarUsuario"
		frm.p3Tabela = "`" & strPrefixoTabelas & "`.`usuarios`"
		frm.p4CriterioOpcional = ""
		frm.p5OrdemListagem = "`nome`"
		frm.p6Colunas = {{"Código", "D"}, {"Nome", "E"}, {"Login", "E"}, {"Tipo de Acesso", "E"}}
		frm.p7ColunasLista = {"`id`", "`nome`", "`login`", "`tipoAcesso`"}
		' Filtering uses the same four columns that are listed.
		frm.p8ColunasFiltro = frm.p7ColunasLista
		frm.Show(Me)

	End Sub

	Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click

		Dim strSQL As String
		Dim strErro As String
		Dim valores As New List(Of Object)

		If Me.txtNome.Text.Trim = "" Then
			MsgBox("Por favor, informe o nome do usuário!", MsgBoxStyle.Exclamation)
			Me.txtNome.Select()
			Exit Sub
		ElseIf Me.txtLogin.Text.Trim = "" Then
			MsgBox("Por favor, informe o login do usuário!", MsgBoxStyle.Exclamation)
			Me.txtLogin.Select()
			Exit Sub
		ElseIf Me.txtSenha.Text = "" Then
			MsgBox("Por favor, informe a senha do usuário!", MsgBoxStyle.Exclamation)
			Me.txtSenha.Select()
			Exit Sub
		End If

		' frmLogin trims the typed login and compares the password as typed.
		strSQL = "`nome` = ?, `login` = ?, `senha` = ?, `tipoAcesso` = ?, `perfil_menu` = ? "
		valores.AddRange({Me.txtNome.Text.Trim, Me.txtLogin.Text.Trim, Me.txtSenha.Text, Me.cbTipoAcesso.Text, Val(Me.cbPerfilMenu.Text)})
		' An empty id means a new user; after the insert the new id is written back, so the next
		' save updates this row rather than inserting another.
		If Me.txtId.Text = "" Then
			strErro = Executar("INSERT INTO `" & strPrefixoTabelas & "`.`usuarios` SET " & strSQL, valores.ToArray())
			If strErro = "" Then Me.txtId.Text = GetLastInsertID("`" & strPrefixoTabelas & "`.`usuarios`")
		Else
			' The id is appended last to match the WHERE placeholder, which follows the five SET
			' placeholders.
			valores.Add(Me.txtId.Text)
			strErro = Executar("UPDATE `" & strPrefixoTabelas & "`.`usuarios` SET " & strSQL & "WHERE `id` = ?", valores.ToArray())
		End If

		If strErro <> "" Then
			MsgBox("Ocorreu um erro ao gravar o usuário!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		Else
			MsgBox("Usuário gravado com sucesso!", MsgBoxStyle.Information)
		End If

	End Sub

	Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click

		Dim strErro As String

		' With no user loaded, there is nothing to delete.
		If Me.txtId.Text = "" Then Exit Sub

		' User id 0 is the built-in administrator.
		If Me.txtId.Text = "0" Then
			MsgBox("O usuário administrador do sistema não pode ser excluído!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		If MsgBox("Tem certeza de que deseja excluir o usuário " & Me.txtLogin.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
			strErro = Executar("DELETE FROM `" & strPrefixoTabelas & "`.`usuarios` WHERE `id` = ?", Me.txtId.Text)
			If strErro <> "" Then
				MsgBox("Ocorreu um erro ao excluir o usuário!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
			Else
				MsgBox("Usuário excluído com sucesso!", MsgBoxStyle.Information)
				LimparCampos()
			End If
		End If

	End Sub

	Private Sub LimparCampos()
		' Only TextBoxes that sit directly in GroupBox1 are cleared; controls nested in other
		' containers are not visited.
		For Each controle As Control In Me.GroupBox1.Controls
			If TypeOf controle Is TextBox Then controle.Text = ""
		Next
		' New users start with limited access.
		Me.cbTipoAcesso.SelectedIndex = Me.cbTipoAcesso.Items.IndexOf("Limitado")
		' Index 0 is the "0 - Nenhum" entry.
		Me.cbPerfilMenu.SelectedIndex = 0
		Me.txtNome.Select()
	End Sub

	''' <summary>
	''' Called by frmPesquisaSimples with the user's id.
	''' </summary>
	Public Sub LocalizarUsuario(ByVal id As Integer)

		Dim strErro As String
		Dim recLocal As New Recordset

		strErro = Consultar("SELECT * FROM `" & strPrefixoTabelas & "`.`usuarios` WHERE `id` = ?", recLocal, id)
		If strErro <> "" Then
			If strErro = "-1" Then
				MsgBox("O usuário especificado não foi localizado!", MsgBoxStyle.Exclamation)
			Else
				MsgBox("Ocorreu um erro ao consultar os dados do usuário!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
			End If
			Exit Sub
		End If

		' Filling the id makes the next save take the UPDATE branch for this user.
		Me.txtId.Text = id
		' Appending "" turns a database Null into an empty string.
		Me.txtNome.Text = recLocal.Fields("nome").Value & ""
		Me.txtLogin.Text = recLocal.Fields("login").Value & ""
		Me.txtSenha.Text = recLocal.Fields("senha").Value & ""
		' An access type not in the list gives IndexOf -1, which leaves the combo with no
		' selection.
		Me.cbTipoAcesso.SelectedIndex = Me.cbTipoAcesso.Items.IndexOf(recLocal.Fields("tipoAcesso").Value & "")
		' "1 - " does not match "10 - ...": the separator ends the id.
		Me.cbPerfilMenu.SelectedIndex = Math.Max(Me.cbPerfilMenu.FindString(recLocal.Fields("perfil_menu").Value & " - "), 0)

	End Sub

End Class
