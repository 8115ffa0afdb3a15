''' <summary>
''' Lists the company databases on the server, then logs a user into the chosen one and opens the
''' main form. At load it connects with no database, lists every schema that has an `empresa` table,
''' and disconnects. Entrar connects to the chosen database and checks the login and password
''' against the `usuarios` table in the strPrefixoTabelas schema. On success it fills the global
''' usuario record and the database and company globals, and the connection stays open.
''' </summary>
Public Class frmLogin

	Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
		Dim rs As New ADODB.Recordset
		Dim strErro As String

		' The company databases are the ones on the server that hold an `empresa` table.
		LerParametrosConexao()
		strErro = Conectar("")
		If strErro = "" Then
			strErro = Consultar("SELECT DISTINCT `TABLE_SCHEMA` FROM `information_schema`.`TABLES` WHERE `TABLE_NAME` = 'empresa' ORDER BY `TABLE_SCHEMA`", rs)
		End If
		' A "-1" here means no database has an `empresa` table, so the list stays empty and no
		' message is shown.
		If strErro = "" Then
			Do While Not rs.EOF
				cbEmpresa.Items.Add(rs.Fields("TABLE_SCHEMA").Value)
				rs.MoveNext()
			Loop
			' Preselects the last company used; IndexOf gives -1 when it is not listed, so
			' Math.Max falls back to the first item.
			cbEmpresa.SelectedIndex = Math.Max(cbEmpresa.Items.IndexOf(strBancoDados), 0)
		ElseIf strErro <> "-1" Then
			MsgBox("Não foi possível conectar ao servidor " & mySqlHostName & "!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Critical, nomeSistema)
		End If
		Desconectar()
	End Sub

	Private Sub btEntrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btEntrar.Click
		Dim rs As New ADODB.Recordset
		Dim strErro As String

		If Trim(txtUsuario.Text) = "" Or txtSenha.Text = "" Or cbEmpresa.Text = "" Then
			MsgBox("Informe o usuário, a senha e a empresa!", MsgBoxStyle.Exclamation, nomeSistema)
			Exit Sub
		End If

		strErro = Conectar(cbEmpresa.Text)
		If strErro <> "" Then
			MsgBox("Não foi possível conectar ao banco de dados " & cbEmpresa.Text & "!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Critical, nomeSistema)
			Exit Sub
		End If

		' BINARY makes the password match case-sensitive. A "-1" from Consultar means no matching
		' row, shown as invalid user or password.
		strErro = Consultar("SELECT `id`, `nome`, `login`, `tipoAcesso`, `perfil_menu` FROM `" & strPrefixoTabelas & "`.`usuarios` WHERE `login` = ? AND BINARY `senha` = ?", rs, Trim(txtUsuario.Text), txtSenha.Text)
		If strErro <> "" Then
			Desconectar()
			MsgBox(IIf(strErro = "-1", "Usuário ou senha inválidos!", strErro), MsgBoxStyle.Exclamation, nomeSistema)
			txtSenha.Focus()
			Exit Sub
		End If

		usuario.id = rs.Fields("id").Value
		usuario.nome = rs.Fields("nome").Value & ""
		usuario.login = rs.Fields("login").Value & ""
		usuario.senha = txtSenha.Text
		usuario.tipoAcesso = rs.Fields("tipoAcesso").Value & ""
		' A NULL perfil_menu becomes 0.
		usuario.perfil_menus = IIf(IsDBNull(rs.Fields("perfil_menu").Value), 0, rs.Fields("perfil_menu").Value)
		rs.Close()

		' Later code reads these globals; for example, strNomeEmpresa starts the RM export's file
		' name.
		strBancoDados = cbEmpresa.Text
		mySqlDataBase = cbEmpresa.Text
		strNomeEmpresa = cbEmpresa.Text

		frmPrincipal.Show()
		Me.Close()
	End Sub

	Private Sub btSair_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSair.Click
		Me.Close()
	End Sub

End Class
