' Stand-in for mysql.exe, which the program runs from its own folder: hands the same arguments and
' its standard input on to the system's mysql client and returns its exit code.
' A bare -p is the program's empty password, so no password is asked for.
Imports System.IO

Module modMysql

	Function Main(ByVal args() As String) As Integer
		Dim argumentos As New List(Of String)
		For Each arg As String In args
			If arg = "-p" Then arg = "--password="
			' Quoted for the runtime's command-line parsing: backslash escapes inside double quotes.
			argumentos.Add("""" & arg.Replace("\", "\\").Replace("""", "\""") & """")
		Next

		' The client inherits this process's standard input.
		Dim info As New ProcessStartInfo(If(File.Exists("/usr/bin/mysql"), "/usr/bin/mysql", "mysql"), String.Join(" ", argumentos.ToArray))
		info.UseShellExecute = False
		Using processo As Process = Process.Start(info)
			processo.WaitForExit()
			Return processo.ExitCode
		End Using
	End Function

End Module
