''' <summary>
''' Shows a window over its owner, which must be set, keeping the owner disabled until a click on
''' the picture closes it; closing re-enables the owner, brings it forward and disposes this form.
''' </summary>
Public Class frmSplashScreen

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Me.Close()
    End Sub

    Private Sub frmSplashScreen_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Owner.Enabled = True
        Me.Owner.BringToFront()
        Me.Dispose()
    End Sub

    Private Sub frmSplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        CenterFormByOwner(Me, Me.Owner)
        lbVersao.Text = "v" & Application.ProductVersion
        Me.Owner.Enabled = False
    End Sub
End Class
