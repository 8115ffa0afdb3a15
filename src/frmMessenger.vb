' Lists the messages sent to the current user in a list view, newest first. On load, the form
' first makes sure the `mensagens` table exists, creating it if a count query against it fails. It
' then queries that table joined to the users table and fills one row per message. Both the query
' helper and the execute helper report success as an empty string and anything else as error text.
' Closing the form brings its owner back to the front.
Imports ADODB

Public Class frmMessenger

    Private Sub frmMessenger_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Assumes the form was shown with an owner; with no owner set, this line throws.
        Owner.BringToFront()
        Me.Dispose()
    End Sub

    Private Sub frmMessenger_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
        BringToFront()
        ' Gives the list view the Explorer visual style through the Windows theme API.
        Call SetWindowTheme(lvMsg.Handle, "explorer", Nothing)

        'checa se a tabela de mensagens existe
        Call checaTabelaMensagens()

        Dim Sql As String = ""
        Dim strResult As String = ""
        Dim rs As ADODB.Recordset = New ADODB.Recordset

        'carrega as mensagens recebidas
        Sql = "SELECT `m`.`id`, `m`.`data`, `m`.`hora`, `m`.`assunto`, `m`.`status`, `u`.`nome` "
        ' The users table is read from the prefix schema, while `mensagens` comes from the
        ' connection's current database. A message whose sender has no matching user row is left
        ' out of the list.
        Sql = Sql & "FROM `mensagens` `m`, `" & strPrefixoTabelas & "`.`usuarios` `u` "
        Sql = Sql & "WHERE `m`.`id_remetente` = `u`.`id` "
        Sql = Sql & "AND `id_destinatario` = " & usuario.id & " "
        Sql = Sql & "ORDER BY `data` DESC, `hora` DESC"

        strResult = Consultar(Sql, rs)

        Select Case strResult
            Case ""
                Do While Not rs.EOF
                    ' Each subitem is added to the item just added, so their order must match the
                    ' list view's column order; the id is zero-padded, so 42 becomes "000042".
                    lvMsg.Items.Add(Format(rs("id").Value, "000000"))
                    lvMsg.Items(lvMsg.Items.Count - 1).SubItems.Add(rs("assunto").Value.ToString)
                    lvMsg.Items(lvMsg.Items.Count - 1).SubItems.Add(rs("nome").Value.ToString)
                    ' Date and time share one column in the form dd/MM/yyyy HH:mm:ss.
                    lvMsg.Items(lvMsg.Items.Count - 1).SubItems.Add(Format(rs("data").Value, "dd/MM/yyyy") & " " & Format(rs("hora").Value, "HH:mm:ss"))

                    rs.MoveNext()
                Loop
                rs.Close()
            ' A "-1" result adds no rows and shows no error.
            Case "-1"
                rs.Close()

            ' Any other result leaves the list empty and shows the error.
            Case Else
                MsgBox("Ocorreu um erro ao carregar as mensagens!" & vbNewLine & vbNewLine & strResult, MsgBoxStyle.Exclamation)

        End Select

    End Sub

    Private Sub checaTabelaMensagens()

        Dim Sql As String = ""
        Dim strResult As String = ""
        Dim rs As ADODB.Recordset = New ADODB.Recordset

        'checa a exitencia da tabela de mensagens
        Sql = "SELECT COUNT(*) AS `qtde` "
        Sql = Sql & "FROM `mensagens` "

        strResult = Consultar(Sql, rs)

        ' Any non-empty result from the count query leads to the CREATE TABLE below, not only a
        ' missing table.
        Select Case strResult
            Case ""
                rs.Close()
                Exit Sub

            Case Else

        End Select

        'cria a tabela de mensagens
        Sql = "CREATE TABLE `mensagens` ("
        Sql = Sql & "  `id` int(11) NOT NULL AUTO_INCREMENT,"
        Sql = Sql & "  `data` date DEFAULT NULL,"
        Sql = Sql & "  `hora` time DEFAULT NULL,"
        Sql = Sql & "  `id_remetente` int(11) DEFAULT NULL,"
        Sql = Sql & "  `id_destinatario` int(11) DEFAULT NULL,"
        Sql = Sql & "  `assunto` longtext,"
        Sql = Sql & "  `mensagem` longtext,"
        Sql = Sql & "  `pasta` varchar(10) DEFAULT NULL,"
        Sql = Sql & "  `status` varchar(10) DEFAULT NULL,"
        Sql = Sql & "  PRIMARY KEY (`id`)"
        Sql = Sql & ") ENGINE=InnoDB DEFAULT CHARSET=latin1"

        strResult = Executar(Sql)

        Select Case strResult
            Case ""

                MsgBox("A tabela `mensagens` foi criada com sucesso! ", MsgBoxStyle.Information)
            Case Else
                MsgBox("Ocorreu um erro ao criar a tabela de mensagens!" & vbNewLine & vbNewLine & strResult, MsgBoxStyle.Exclamation)
                ' If the table cannot be created, the form is closed.
                Me.Close()

        End Select

    End Sub

End Class
