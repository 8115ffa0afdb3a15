Imports System.IO

Public Class frmMySqlRestore

	''' <summary>
	''' The form must be shown with an owner, because Owner is used here without a check.
	''' </summary>
	Private Sub frmMySqlRestore_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmMySqlRestore_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If Not e.Control And e.KeyCode = Keys.Escape Then
			e.SuppressKeyPress = True
			btFechar.PerformClick()
		End If
	End Sub

	Private Sub frmMySqlRestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Listar()
		Me.BringToFront()
	End Sub

	''' <summary>
	''' Lists the recorded backups, newest first; each item's Tag is the dump file's path.
	''' </summary>
	Private Sub Listar()
		Dim rstBackups As New ADODB.Recordset
		lvBackups.Items.Clear()
		If Consultar("SELECT `data`, `hora`, `database`, `caminho`, `arquivo`, `nome_usuario` FROM `" & strPrefixoTabelas & "`.`backup` ORDER BY `data` DESC, `hora` DESC, `id` DESC", rstBackups) <> "" Then Exit Sub
		Do While Not rstBackups.EOF
			Dim item As ListViewItem = lvBackups.Items.Add(Format(rstBackups("data").Value, "dd/MM/yyyy"))
			item.SubItems.Add(Format(rstBackups("hora").Value, "HH:mm:ss"))
			item.SubItems.Add(rstBackups("database").Value & "")
			item.SubItems.Add(rstBackups("arquivo").Value & "")
			item.SubItems.Add(rstBackups("nome_usuario").Value & "")
			item.Tag = rstBackups("caminho").Value & "\" & rstBackups("arquivo").Value
			rstBackups.MoveNext()
		Loop
	End Sub

	''' <summary>
	''' Loads the chosen dump through mysql.exe beside the program, called as the backup calls
	''' mysqldump.exe. The dump holds CREATE DATABASE and USE, so it goes back into the database it
	''' came from, replacing its tables.
	''' </summary>
	Private Sub btRestaurar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRestaurar.Click
		If lvBackups.SelectedItems.Count = 0 Then
			MsgBox("Selecione o back-up a restaurar!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		Dim item As ListViewItem = lvBackups.SelectedItems(0)
		If Not File.Exists(item.Tag) Then
			MsgBox("O arquivo " & item.Tag & " não foi encontrado!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If
		If MsgBox("Os dados atuais do banco de dados " & item.SubItems(2).Text & " serão substituídos pelos do back-up de " & item.Text & " " & item.SubItems(1).Text & "." & vbCrLf & vbCrLf & "Deseja continuar?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub

		Me.Cursor = Cursors.WaitCursor
		' The password must follow -p with no space. With no shell to read "<", the dump goes in on
		' mysql's standard input; its exit code and error text tell whether the dump was loaded.
		Dim info As New ProcessStartInfo(Path.Combine(My.Application.Info.DirectoryPath, "mysql.exe"), "-h " & mySqlHostName & " -P " & mySqlPort & " -u " & _
		mySqlUserName & " -p" & mySqlPassWord) With {.UseShellExecute = False, .CreateNoWindow = True, .RedirectStandardError = True, .RedirectStandardInput = True}
		Dim processo As Process = Process.Start(info)
		Dim erro As Threading.Tasks.Task(Of String) = processo.StandardError.ReadToEndAsync()
		Try
			Using arquivo As FileStream = File.OpenRead(item.Tag)
				arquivo.CopyTo(processo.StandardInput.BaseStream)
			End Using
			processo.StandardInput.Close()
		Catch ex As IOException
			' mysql stops at the first error and closes its input; the exit code below tells it.
		End Try
		processo.WaitForExit()
		Me.Cursor = Cursors.Default
		Listar()
		If processo.ExitCode <> 0 Then
			MsgBox("Ocorreu um erro ao restaurar o back-up!" & vbCrLf & vbCrLf & erro.Result, MsgBoxStyle.Exclamation)
		Else
			MsgBox("Back-up restaurado!", MsgBoxStyle.Information)
		End If
	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

End Class
