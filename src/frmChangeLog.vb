' Shows the text of historico.txt from the application folder in a form that closes on Escape and,
' once closed, disposes itself and brings its owner forward.
Imports System.Windows.Forms

Public Class frmChangeLog
  Private Sub frmChangeLog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    ' Owner is read without a check, so the form expects to be shown with an owner.
    Owner.BringToFront()
    Me.Dispose()

  End Sub

  Private Sub frmChangeLog_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

    If e.Control Then
      Select Case e.KeyCode

        ' Any Ctrl combination is ignored, so Ctrl+Escape does not close the form.
        Case Else : Exit Sub

      End Select

    Else
      Select Case e.KeyCode
        Case Keys.Escape

          e.SuppressKeyPress = True
          Me.Close()

      End Select

    End If


  End Sub
  Private Sub frmChangeLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)

    Me.BringToFront()

    Dim strChangeLogFileName As String = My.Application.Info.DirectoryPath & "\historico.txt"

    If System.IO.File.Exists(strChangeLogFileName) Then
      txtChangeLog.Text = System.IO.File.ReadAllText(strChangeLogFileName, System.Text.Encoding.Default)
    Else
      ' The form still opens, leaving the text box unchanged.
      MsgBox("O arquivo `historico.txt` não foi encontrado!", MsgBoxStyle.Exclamation)
    End If

  End Sub
End Class
