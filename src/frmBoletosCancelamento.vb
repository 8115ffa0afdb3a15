''' <summary>
''' A window whose load step takes its taskbar visibility from the shared configuration and shows an
''' information notice. Escape is routed through the close button's click handler, and closing the
''' window brings the owning window back to the front before disposing this one. The form needs an
''' Owner set when it is shown, because the close handler uses it.
''' </summary>
Public Class frmBoletosCancelamento

    Private Sub btAnalisar_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAnalisar.Click
        MsgBox("Em construção!", MsgBoxStyle.Information)
    End Sub

    Private Sub btCancelar_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCancelar.Click
        MsgBox("Em construção!", MsgBoxStyle.Information)
    End Sub

    Private Sub btFechar_ButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btSelAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSelAll.Click
        MsgBox("Em construção!", MsgBoxStyle.Information)
    End Sub

    Private Sub btSelNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSelNone.Click
        MsgBox("Em construção!", MsgBoxStyle.Information)
    End Sub

    Private Sub frmBoletosCancelamento_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        'Enviar ao Plano de Fundo ( Tela Principal )
        Owner.BringToFront()

        'Solicitar liberação dos recursos
        Me.Dispose()

    End Sub

    Private Sub frmBoletosCancelamento_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Any key combination with Ctrl returns early, so Ctrl+Escape does not close the form.
        If e.Control Then

            Select Case e.KeyCode
                Case Else             '*** NADA ACONTECE ***

            End Select

            Return

        End If

        Select Case e.KeyCode

            Case Keys.Escape

                ' Suppressing the key press keeps Escape from also reaching the focused control.
                e.SuppressKeyPress = True

                ' Going through the button's click event keeps one close path shared by the
                ' keyboard and the mouse.
                Me.btFechar.PerformClick()

            Case Else               '*** NADA ACONTECE ***

        End Select

    End Sub

    Private Sub frmBoletosCancelamento_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' Exibir item representativo na barra de tarefas do Windows
        Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)

        ' Exibir a tela no topo de todas as janelas
        Me.BringToFront()

        ' Avisar que a tela está em construção
        MsgBox("Tela em construção!" & vbCrLf & vbCrLf & _
                "Um ou mais recursos podem não estar disponíveis ou não funcionarem corretamente.", _
                MsgBoxStyle.Information)

    End Sub

End Class
