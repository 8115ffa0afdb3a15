''' <summary>
''' Form whose close button closes the window and whose save button delegates to Salvar.
''' </summary>
Public Class frmConfiguracoesBoletos

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    Private Sub Salvar()

    End Sub

End Class
