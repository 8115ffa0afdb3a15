' Stand-in for the AutoUpdate library's module modUpdate. The update source is a local (or network)
' folder: <RemotePath>\FatT\, RemotePath read from HKEY_CURRENT_USER\Software\CalvaBex\<strNomeSistema>\AutoUpdate.
' The folder holds the new program files plus update.dat (the file list) and version.dat (the
' program's version), both written by MontaUpdateDat.
Imports System.IO
Imports Microsoft.Win32

Namespace AutoUpdate

	Public Module modUpdate

		' "S" = a newer version is in the update folder, "N" = up to date, "E" = the check failed.
		Public strAtualizacaoDisponivel As String = ""
		Public bolVerificacaoInicial As Boolean = False
		Public strMensagemErro As String = ""
		Public threadAutoUpdate As Threading.Thread

		Friend Function PastaPrograma() As String
			Return AppDomain.CurrentDomain.BaseDirectory
		End Function

		Friend Function PastaUpdate() As String
			Dim strPath As String = Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" & strNomeSistema & "\AutoUpdate", "RemotePath", "") & ""
			If strPath.Trim = "" Then Throw New Exception("O caminho do AutoUpdate não está configurado!")
			strPath = Path.Combine(strPath, "FatT")
			If Not Directory.Exists(strPath) Then Throw New Exception("O caminho `" & strPath & "` não existe ou não está disponível no momento!")
			Return strPath
		End Function

		''' <summary>
		''' Version of the program's exe in the program folder. strAssemblyName is lowercased, so the file
		''' is matched without regard to case; an empty strAssemblyName means the running program.
		''' </summary>
		Friend Function VersaoPrograma() As Version
			Dim strExe As String = strAssemblyName
			If strExe = "" Then strExe = Reflection.Assembly.GetEntryAssembly().GetName().Name
			For Each strArquivo As String In Directory.GetFiles(PastaPrograma())
				If String.Compare(Path.GetFileName(strArquivo), strExe & ".exe", True) = 0 Then
					Return New Version(FileVersionInfo.GetVersionInfo(strArquivo).FileVersion)
				End If
			Next
			Throw New Exception("O arquivo `" & strExe & ".exe` não foi encontrado na pasta do sistema!")
		End Function

		Friend Function ExisteVersaoNova() As Boolean
			Dim strVersion As String = Path.Combine(PastaUpdate(), "version.dat")
			If Not File.Exists(strVersion) Then Throw New Exception("O arquivo `" & strVersion & "` não foi encontrado!")
			Return New Version(File.ReadAllText(strVersion).Trim) > VersaoPrograma()
		End Function

		Private Sub Verificar()
			Try
				strMensagemErro = ""
				strAtualizacaoDisponivel = IIf(ExisteVersaoNova(), "S", "N")
			Catch ex As Threading.ThreadAbortException
			Catch ex As Exception
				' The message is set before the flag, which the program polls.
				strMensagemErro = ex.Message
				strAtualizacaoDisponivel = "E"
			End Try
		End Sub

		''' <summary>
		''' Starts the check on threadAutoUpdate; the result goes to strAtualizacaoDisponivel. Both kinds of
		''' check read the same update folder.
		''' </summary>
		Public Sub IniciaVerificacao(ByVal p As String, ByVal tipo As TipoUpdate)
			threadAutoUpdate = New Threading.Thread(AddressOf Verificar)
			threadAutoUpdate.IsBackground = True
			threadAutoUpdate.Start()
		End Sub

		''' <summary>The check at start, in this thread: silent unless a newer version is found.</summary>
		Public Sub CheckUpdate()
			Try
				If Not ExisteVersaoNova() Then Exit Sub
			Catch ex As Exception
				Exit Sub
			End Try
			If MsgBox("Existe uma versão mais recente do sistema disponível na rede!" & vbCrLf & vbCrLf & "Deseja atualizar agora?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Atualização Automática") = MsgBoxResult.Yes Then
				Dim frmTemp As New frmAtualizacaoAutomatica
				frmTemp.Show()
				frmTemp.ExecutarAtualizacao()
			End If
		End Sub

		''' <summary>
		''' Writes the two files named in pArquivos ("update.dat;version.dat") into pDestino, or into the
		''' program folder when pDestino is "". The first lists each file of the program folder (name, size,
		''' last write time in UTC, file version, tab-separated); the second holds the program's version.
		''' </summary>
		Public Sub MontaUpdateDat(ByVal pArquivos As String, ByVal pDestino As String)
			Dim nomes() As String = pArquivos.Split(";"c)
			If pDestino = "" Then pDestino = PastaPrograma()
			Dim linhas As New List(Of String)
			For Each strArquivo As String In Directory.GetFiles(PastaPrograma())
				Dim info As New FileInfo(strArquivo)
				If Array.IndexOf(nomes, info.Name) < 0 Then
					linhas.Add(info.Name & vbTab & info.Length & vbTab & info.LastWriteTimeUtc.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & FileVersionInfo.GetVersionInfo(strArquivo).FileVersion)
				End If
			Next
			File.WriteAllLines(Path.Combine(pDestino, nomes(0)), linhas.ToArray)
			File.WriteAllText(Path.Combine(pDestino, nomes(1)), VersaoPrograma().ToString)
		End Sub

	End Module

End Namespace
