Public Class frmDownload

	Private Sub frmDownload_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
		' DownloadFile runs right after Show, so the window paints itself now.
		If Me.Visible Then Me.Refresh()
	End Sub

End Class
