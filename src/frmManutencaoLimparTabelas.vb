''' <summary>
''' Rebuilds every base table of the company database: the button lists the tables of strBancoDados
''' from information_schema and runs OPTIMIZE TABLE on each, in name order. Each result row becomes
''' a list row, and a table whose statement fails gets one error row.
''' </summary>
Public Class frmManutencaoLimparTabelas

	Private Sub frmManutencaoLimparTabelas_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' The form must be shown with an owner, since Owner is read here without a check.
		Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmManutencaoLimparTabelas_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		' Only a plain Escape closes the form; Ctrl+Escape is let through.
		If Not e.Control And e.KeyCode = Keys.Escape Then
			e.SuppressKeyPress = True
			btFechar.PerformClick()
		End If
	End Sub

	Private Sub frmManutencaoLimparTabelas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
	End Sub

	''' <summary>
	''' Runs OPTIMIZE TABLE on each table of the company database and lists every row it returns
	''' (for InnoDB a note that the table is recreated, then the status), or the error.
	''' </summary>
	Private Sub btOtimizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOtimizar.Click
		Dim rstTabelas As New ADODB.Recordset
		Dim strErro As String

		lvResultado.Items.Clear()
		' Only base tables are listed, so views never reach OPTIMIZE TABLE.
		strErro = Consultar("SELECT `TABLE_NAME` FROM `information_schema`.`TABLES` WHERE `TABLE_SCHEMA` = ? AND `TABLE_TYPE` = 'BASE TABLE' ORDER BY `TABLE_NAME`", rstTabelas, strBancoDados)
		If strErro <> "" Then
			MsgBox("Não foi possível listar as tabelas do banco de dados " & strBancoDados & "!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Critical)
			Exit Sub
		End If

		Me.Cursor = Cursors.WaitCursor
		Do While Not rstTabelas.EOF
			Dim strTabela As String = rstTabelas("TABLE_NAME").Value
			Dim rstResultado As New ADODB.Recordset
			' The name is qualified with the database, so the statement does not depend on the
			' connection's current schema.
			strErro = Consultar("OPTIMIZE TABLE `" & strBancoDados & "`.`" & strTabela & "`", rstResultado)
			If strErro = "" Then
				Do While Not rstResultado.EOF
					' Appending an empty string turns a null Msg_type or Msg_text into an empty
					' column.
					lvResultado.Items.Add(strTabela).SubItems.AddRange(New String() {rstResultado("Msg_type").Value & "", rstResultado("Msg_text").Value & ""})
					rstResultado.MoveNext()
				Loop
			Else
				' A failed table does not stop the loop; the next table is still optimized.
				lvResultado.Items.Add(strTabela).SubItems.AddRange({"error", strErro})
			End If
			' Lets the list repaint while the tables are rebuilt.
			Application.DoEvents()
			rstTabelas.MoveNext()
		Loop
		Me.Cursor = Cursors.Default
		MsgBox("Otimização concluída!", MsgBoxStyle.Information)
	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

End Class
