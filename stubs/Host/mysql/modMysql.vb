' Stand-in for mysql.exe, which the program runs from its own folder: hands the same arguments on
' to the system's mysql client and returns its exit code. A "< file" that no shell has interpreted
' becomes the client's input, with the file's backslashes turned into the system's separator.
' A bare -p is the program's empty password, so no password is asked for.
Imports System.IO

Module modMysql

	Function Main(ByVal args() As String) As Integer
		Dim argumentos As New List(Of String)
		Dim entrada As String = Nothing
		For i As Integer = 0 To args.Length - 1
			Dim arg As String = args(i)
			If arg = "<" AndAlso i < args.Length - 1 Then
				i += 1
				entrada = args(i)
			ElseIf arg.StartsWith("<") Then
				entrada = arg.Substring(1)
			Else
				If arg = "-p" Then arg = "--password="
				' Quoted for the runtime's command-line parsing: backslash escapes inside double quotes.
				argumentos.Add("""" & arg.Replace("\", "\\").Replace("""", "\""") & """")
			End If
		Next

		Dim info As New ProcessStartInfo(If(File.Exists("/usr/bin/mysql"), "/usr/bin/mysql", "mysql"), String.Join(" ", argumentos.ToArray))
		info.UseShellExecute = False
		info.RedirectStandardInput = entrada IsNot Nothing
		Using processo As Process = Process.Start(info)
			If entrada IsNot Nothing Then
				Using arquivo As FileStream = File.OpenRead(entrada.Replace("\"c, Path.DirectorySeparatorChar))
					arquivo.CopyTo(processo.StandardInput.BaseStream)
				End Using
				processo.StandardInput.Close()
			End If
			processo.WaitForExit()
			Return processo.ExitCode
		End Using
	End Function

End Module
