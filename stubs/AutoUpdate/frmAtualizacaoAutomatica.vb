' Stand-in for the AutoUpdate library's update window: copies the changed files from the update
' folder into the program folder, then starts the program again and ends this one.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms

Namespace AutoUpdate

	Public Class frmAtualizacaoAutomatica
		Inherits System.Windows.Forms.Form

		Private ReadOnly lblArquivo As New Label
		Private ReadOnly pbProgresso As New ProgressBar

		Public Sub New()
			Text = "Atualização Automática"
			FormBorderStyle = FormBorderStyle.FixedDialog
			ControlBox = False
			StartPosition = FormStartPosition.CenterScreen
			ClientSize = New Size(400, 70)
			lblArquivo.SetBounds(12, 10, 376, 20)
			lblArquivo.Text = "Aguarde! Atualizando o sistema..."
			pbProgresso.SetBounds(12, 36, 376, 20)
			Controls.Add(lblArquivo)
			Controls.Add(pbProgresso)
		End Sub

		''' <summary>
		''' Copies each file named in the update folder's update.dat that differs from the program folder's
		''' copy, then restarts the program. On an error nothing is restarted and the message is shown.
		''' </summary>
		Public Sub ExecutarAtualizacao()
			Try
				Dim strOrigem As String = PastaUpdate()
				Dim strDestino As String = PastaPrograma()
				Dim linhas() As String = File.ReadAllLines(Path.Combine(strOrigem, "update.dat"))
				pbProgresso.Maximum = linhas.Length
				For Each linha As String In linhas
					pbProgresso.Value += 1
					Dim strNome As String = linha.Split(vbTab)(0).Trim
					Dim strNovo As String = Path.Combine(strOrigem, strNome)
					Dim strAtual As String = Path.Combine(strDestino, strNome)
					If strNome = "" OrElse Not File.Exists(strNovo) OrElse Iguais(strNovo, strAtual) Then Continue For
					lblArquivo.Text = "Atualizando " & strNome & "..."
					Application.DoEvents()
					' Windows will not overwrite a running exe or dll but lets it be renamed: the new file is
					' copied under a temporary name, the old one moved aside, then the new one moved in.
					File.Copy(strNovo, strAtual & ".novo", True)
					Try
						File.Delete(strAtual & ".antigo")
					Catch ex As Exception
					End Try
					If File.Exists(strAtual) Then File.Move(strAtual, strAtual & ".antigo")
					File.Move(strAtual & ".novo", strAtual)
					Try
						File.Delete(strAtual & ".antigo")
					Catch ex As Exception
					End Try
				Next
			Catch ex As Exception
				MsgBox("Ocorreu um erro ao atualizar o sistema!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Atualização Automática")
				Close()
				Exit Sub
			End Try

			' Under Mono an exe is started through the mono runtime.
			Dim strExe As String = Reflection.Assembly.GetEntryAssembly().Location
			If Type.GetType("Mono.Runtime") Is Nothing Then
				Process.Start(strExe)
			Else
				Process.Start("mono", """" & strExe & """")
			End If
			Application.Exit()
		End Sub

		Private Shared Function Iguais(ByVal strArquivo1 As String, ByVal strArquivo2 As String) As Boolean
			Return File.Exists(strArquivo2) AndAlso New FileInfo(strArquivo1).Length = New FileInfo(strArquivo2).Length AndAlso _
			       File.ReadAllBytes(strArquivo1).SequenceEqual(File.ReadAllBytes(strArquivo2))
		End Function

	End Class

End Namespace
