Imports System.IO

Public Class frmMySqlBackUp

	''' <summary>
	''' The form must be shown with an owner, because Owner is used here without a check.
	''' </summary>
	Private Sub frmMySqlBackUp_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmMySqlBackUp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If Not e.Control And e.KeyCode = Keys.Escape Then
			e.SuppressKeyPress = True
			btFechar.PerformClick()
		End If
	End Sub

	''' <summary>
	''' The folder is the daily backup's: the setting, or a backup folder beside the executable.
	''' </summary>
	Private Sub frmMySqlBackUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		txtCaminho.Text = GetConfig("sistema.backup.caminho", "", True)
		If Trim(txtCaminho.Text) = "" Then txtCaminho.Text = My.Application.Info.DirectoryPath & "\" & "backup"
		Me.BringToFront()
	End Sub

	''' <summary>
	''' Dumps the prefix schema and the company database as the daily backup does, with its minimum
	''' sizes, whether or not today's backup exists, and reports the file recorded for each.
	''' </summary>
	Private Sub btCriar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCriar.Click
		Me.Cursor = Cursors.WaitCursor
		Try
			Directory.CreateDirectory(txtCaminho.Text)
		Catch ex As Exception
		End Try
		Dim strResultado As String = Resultado(strPrefixoTabelas, 15000) & vbCrLf & Resultado(strBancoDados, 100000)
		Me.Cursor = Cursors.Default
		MsgBox("Back-up concluído!" & vbCrLf & vbCrLf & strResultado, MsgBoxStyle.Information)
	End Sub

	''' <summary>
	''' One line of the report: the file recorded, or why none was. GetFileSize throws when mysqldump
	''' wrote no file.
	''' </summary>
	Private Function Resultado(ByVal pDatabase As String, ByVal pTamanhoMinimo As Long) As String
		Dim strArquivo As String
		Try
			strArquivo = FazerBackup(pDatabase, txtCaminho.Text, pTamanhoMinimo)
		Catch ex As Exception
			Return pDatabase & ": " & ex.Message
		End Try
		Return pDatabase & ": " & If(strArquivo = "", "o arquivo gerado está incompleto e não foi registrado.", strArquivo)
	End Function

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

End Class
