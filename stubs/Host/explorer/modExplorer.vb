' Stand-in for explorer.exe (the Windows file explorer), run as "explorer.exe <folder>": a window
' that lists the folders and files in that folder.
Imports System.IO
Imports System.Windows.Forms

Module modExplorer

	Sub Main(ByVal args() As String)
		' The folder may hold spaces and comes unquoted, so all arguments are one path.
		Dim strPath As String = String.Join(" ", args).Replace("\"c, Path.DirectorySeparatorChar)
		Dim frm As New Form
		frm.Text = strPath
		frm.Width = 500
		frm.Height = 400
		Dim lista As New ListBox
		lista.Dock = DockStyle.Fill
		frm.Controls.Add(lista)
		If Directory.Exists(strPath) Then
			For Each strItem As String In Directory.GetFileSystemEntries(strPath)
				lista.Items.Add(Path.GetFileName(strItem))
			Next
		Else
			lista.Items.Add("A pasta `" & strPath & "` não existe.")
		End If
		Application.Run(frm)
	End Sub

End Module
