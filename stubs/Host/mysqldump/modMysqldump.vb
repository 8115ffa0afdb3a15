' Stand-in for mysqldump.exe, which the program runs from its own folder: hands the same arguments
' on to the system's mysqldump and returns its exit code. The output file (--result-file=... or a
' "> file" that no shell has interpreted) gets its backslashes turned into the system's separator.
' A bare -p is the program's empty password, so no password is asked for.
Imports System.IO

Module modMysqldump

	Function Main(ByVal args() As String) As Integer
		Dim argumentos As New List(Of String)
		For i As Integer = 0 To args.Length - 1
			Dim arg As String = args(i)
			If arg = ">" AndAlso i < args.Length - 1 Then
				i += 1
				arg = "--result-file=" & args(i)
			ElseIf arg.StartsWith(">") Then
				arg = "--result-file=" & arg.Substring(1)
			End If
			If arg = "-p" Then arg = "--password="
			If arg.StartsWith("--result-file=") Then arg = arg.Replace("\"c, Path.DirectorySeparatorChar)
			' Quoted for the runtime's command-line parsing: backslash escapes inside double quotes.
			argumentos.Add("""" & arg.Replace("\", "\\").Replace("""", "\""") & """")
		Next

		Dim info As New ProcessStartInfo(If(File.Exists("/usr/bin/mysqldump"), "/usr/bin/mysqldump", "mysqldump"), String.Join(" ", argumentos.ToArray))
		info.UseShellExecute = False
		Using processo As Process = Process.Start(info)
			processo.WaitForExit()
			Return processo.ExitCode
		End Using
	End Function

End Module
