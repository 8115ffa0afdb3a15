''' <summary>
''' Message box shown over its owner window.
''' </summary>
Public Class ShowCenteredMessageBox

	Public Shared Function ShowMsgBox(ByVal owner As Form, ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
		Return MessageBox.Show(owner, text, caption, buttons, icon)
	End Function

End Class
