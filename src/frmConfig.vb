''' <summary>
''' Edits the program's e-mail sending settings and the invoice logo. It reads each value through
''' GetConfig when the form loads and writes it back through SetConfig as soon as the user leaves a
''' field or toggles a box. On LostFocus, a text field that is blank, or a sender address that
''' EmailAddressCheck rejects, shows a warning and gets focus back without being saved; otherwise
''' its trimmed text is stored. The logo path is tried first as a local file and then as a download
''' through the proxy settings. The previous image is disposed once it has been replaced.
''' </summary>
Public Class frmConfig

    ''' <summary>
    ''' Fills every control from stored settings while a frmAguarde window is shown over this form,
    ''' and closes it at the end. The CheckedChanged handlers are already wired, so loading a check
    ''' box as True raises its handler, which writes the same value straight back.
    ''' </summary>
    Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim f As New frmAguarde
        f.Show(Me)

        TabControl1.SelectedTab = TabPage5

        txtEmailRemetente.Text = GetConfig("sistema.email.nomeRemetente", Nothing, False)
        txtEmailEndereco.Text = GetConfig("sistema.email.emailRemetente", Nothing, False)

        txtSmtpEndereco.Text = GetConfig("sistema.email.servidorSmtp", Nothing, False)
        txtSmtpPorta.Text = GetConfig("sistema.email.portaSmtp", Nothing, False)
        txtSmtpUsuario.Text = GetConfig("sistema.email.usuario", Nothing, False)
        txtSmtpSenha.Text = GetConfig("sistema.email.senha", Nothing, False)
        ' The stored value is converted to Boolean on assignment. If that read or conversion
        ' throws, the box is left unchecked and the load carries on; the same pattern repeats for
        ' each check box below.
        Try
            chkConfirmacaoLeitura.Checked = GetConfig("sistema.email.confirmacaoLeitura", Nothing, False)
        Catch ex As Exception
            chkConfirmacaoLeitura.Checked = False
        End Try
        Try
            chkConfirmacaoEntrega.Checked = GetConfig("sistema.email.confirmacaoEntrega", Nothing, False)
        Catch ex As Exception
            chkConfirmacaoEntrega.Checked = False
        End Try
        Try
            chkAnexarBoleto.Checked = GetConfig("sistema.email.anexarBoletos", Nothing, False)
        Catch ex As Exception
            chkAnexarBoleto.Checked = False
        End Try
        Try
            chkAnexarNfe.Checked = GetConfig("sistema.email.anexarXmlNfe", Nothing, False)
        Catch ex As Exception
            chkAnexarNfe.Checked = False
        End Try

        txtCaminhoLogoFatura.Text = GetConfig("fatura.urlLogotipo", Nothing, False)
        ' The logo setting may be a local path or a web address. Image.FromFile is tried first;
        ' only when it throws is the text downloaded with the current proxy host, port, user and
        ' password and decoded from the stream. If both fail the picture is left empty, but the
        ' stored path is not changed here.
        Try
            pbLogoFatura.Image = Image.FromFile(txtCaminhoLogoFatura.Text)
        Catch ex As Exception
            Try
                pbLogoFatura.Image = Image.FromStream(DownloadFile(txtCaminhoLogoFatura.Text, GetProxyStatus, GetProxyHost & ":" & GetProxyPort, GetProxyUser, GetProxyPass))
            Catch ex2 As Exception
                pbLogoFatura.Image = Nothing
            End Try
        End Try
        Try
            chkAnexarLogo.Checked = GetConfig("sistema.email.embedLogoEmpresa", Nothing, False)
        Catch ex As Exception
            chkAnexarLogo.Checked = False
        End Try

        f.Close()
    End Sub

    Private Sub txtEmailRemetente_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmailRemetente.GotFocus
        txtEmailRemetente.SelectAll()
    End Sub

    ''' <summary>
    ''' A blank name is refused: the user is warned and focus goes back to the box, so nothing is
    ''' saved until a non-blank name is entered. Otherwise the trimmed text is stored as a String
    ''' setting.
    ''' </summary>
    Private Sub txtEmailRemetente_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmailRemetente.LostFocus
        If txtEmailRemetente.Text.Trim = "" Then
            MsgBox("O nome do remetende não pode ficar em branco!", MsgBoxStyle.Exclamation)
            txtEmailRemetente.Select()
        Else
            SetConfig("sistema.email.nomeRemetente", "String", txtEmailRemetente.Text.Trim, "", "", 0)
        End If
    End Sub

    Private Sub txtEmailEndereco_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmailEndereco.GotFocus
        txtEmailEndereco.SelectAll()
    End Sub

    Private Sub txtEmailEndereco_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmailEndereco.LostFocus
        If txtEmailEndereco.Text.Trim = "" Then
            MsgBox("O e-mail do remetende não pode ficar em branco!", MsgBoxStyle.Exclamation)
            txtEmailEndereco.Select()
        Else
            ' A non-blank address is saved only if EmailAddressCheck accepts it. A rejected
            ' address keeps the old stored value and focus returns to this box.
            If EmailAddressCheck(txtEmailEndereco.Text.Trim) Then
                SetConfig("sistema.email.emailRemetente", "String", txtEmailEndereco.Text.Trim, "", "", 0)
            Else
                MsgBox("O e-mail do remetende não é válido!", MsgBoxStyle.Exclamation)
                txtEmailEndereco.Select()
            End If
        End If

    End Sub

    Private Sub txtSmtpEndereco_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmtpEndereco.GotFocus
        txtSmtpEndereco.SelectAll()
    End Sub

    Private Sub txtSmtpEndereco_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmtpEndereco.LostFocus
        If txtSmtpEndereco.Text.Trim = "" Then
            MsgBox("O endereço do servidor SMTP não pode ficar em branco!", MsgBoxStyle.Exclamation)
            txtSmtpEndereco.Select()
        Else
            SetConfig("sistema.email.servidorSmtp", "String", txtSmtpEndereco.Text.Trim, "", "", 0)
        End If
    End Sub

    Private Sub txtSmtpPorta_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmtpPorta.GotFocus
        txtSmtpPorta.SelectAll()
    End Sub

    ''' <summary>
    ''' Every typed character is passed through SomenteInteger before it reaches the box. The port
    ''' is still saved as a String setting, not as a number.
    ''' </summary>
    Private Sub txtSmtpPorta_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSmtpPorta.KeyPress
        SomenteInteger(e.KeyChar, txtSmtpPorta, False)
    End Sub

    Private Sub txtSmtpPorta_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmtpPorta.LostFocus
        If txtSmtpPorta.Text.Trim = "" Then
            MsgBox("O porta de conexão ao servidor SMTP não pode ficar em branco!", MsgBoxStyle.Exclamation)
            txtSmtpPorta.Select()
        Else
            SetConfig("sistema.email.portaSmtp", "String", txtSmtpPorta.Text.Trim, "", "", 0)
        End If
    End Sub

    Private Sub txtSmtpUsuario_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmtpUsuario.GotFocus
        txtSmtpUsuario.SelectAll()
    End Sub

    Private Sub txtSmtpUsuario_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmtpUsuario.LostFocus
        If txtSmtpUsuario.Text.Trim = "" Then
            MsgBox("O nome de usuário para conexão ao servidor SMTP não pode ficar em branco!", MsgBoxStyle.Exclamation)
            txtSmtpUsuario.Select()
        Else
            SetConfig("sistema.email.usuario", "String", txtSmtpUsuario.Text.Trim, "", "", 0)
        End If
    End Sub

    Private Sub txtSmtpSenha_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmtpSenha.GotFocus
        txtSmtpSenha.SelectAll()
    End Sub

    Private Sub txtSmtpSenha_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSmtpSenha.LostFocus
        If txtSmtpSenha.Text.Trim = "" Then
            MsgBox("A senha para conexão ao servidor SMTP não pode ficar em branco!", MsgBoxStyle.Exclamation)
            txtSmtpSenha.Select()
        Else
            SetConfig("sistema.email.senha", "String", txtSmtpSenha.Text.Trim, "", "", 0)
        End If
    End Sub

    ''' <summary>
    ''' Stores the box state as the text "True" or "False" with the type Boolean. The other four
    ''' check box handlers below store their settings the same way.
    ''' </summary>
    Private Sub chkConfirmacaoLeitura_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConfirmacaoLeitura.CheckedChanged
        SetConfig("sistema.email.confirmacaoLeitura", "Boolean", IIf(chkConfirmacaoLeitura.Checked = True, "True", "False"), "", "", 0)
    End Sub

    Private Sub chkConfirmacaoEntrega_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConfirmacaoEntrega.CheckedChanged
        SetConfig("sistema.email.confirmacaoEntrega", "Boolean", IIf(chkConfirmacaoEntrega.Checked = True, "True", "False"), "", "", 0)
    End Sub

    Private Sub chkAnexarLogo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAnexarLogo.CheckedChanged
        SetConfig("sistema.email.embedLogoEmpresa", "Boolean", IIf(chkAnexarLogo.Checked = True, "True", "False"), "", "", 0)
    End Sub

    Private Sub chkAnexarBoleto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAnexarBoleto.CheckedChanged
        SetConfig("sistema.email.anexarBoletos", "Boolean", IIf(chkAnexarBoleto.Checked = True, "True", "False"), "", "", 0)
    End Sub

    Private Sub chkAnexarNfe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAnexarNfe.CheckedChanged
        SetConfig("sistema.email.anexarXmlNfe", "Boolean", IIf(chkAnexarNfe.Checked = True, "True", "False"), "", "", 0)
    End Sub

    Private Sub txtCaminhoLogoFatura_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCaminhoLogoFatura.GotFocus
        txtCaminhoLogoFatura.SelectAll()
    End Sub

    ''' <summary>
    ''' Reapplies the logo whenever the path box loses focus, using the same file-then-download
    ''' order as the load. The setting is written only after an image decodes. A path that works as
    ''' neither a file nor a download is replaced by an empty string, so the old path is not kept.
    ''' </summary>
    Private Sub txtCaminhoLogoFatura_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCaminhoLogoFatura.LostFocus
        Dim f As New frmAguarde
        f.Show(Me)
        ' The old image is held so it can be disposed only after the box has a replacement.
        ' Disposing it first would leave the picture box showing a freed image, and an image
        ' loaded by Image.FromFile keeps its file locked until it is disposed.
        Dim pLogoAnterior As Image = pbLogoFatura.Image
        Try
            pbLogoFatura.Image = Image.FromFile(txtCaminhoLogoFatura.Text)
            SetConfig("fatura.urlLogotipo", "String", txtCaminhoLogoFatura.Text, "", "", 0)
        Catch ex As Exception
            Try
                pbLogoFatura.Image = Image.FromStream(DownloadFile(txtCaminhoLogoFatura.Text, GetProxyStatus, GetProxyHost & ":" & GetProxyPort, GetProxyUser, GetProxyPass))
                SetConfig("fatura.urlLogotipo", "String", txtCaminhoLogoFatura.Text, "", "", 0)
            Catch ex2 As Exception
                pbLogoFatura.Image = Nothing
                SetConfig("fatura.urlLogotipo", "String", "", "", "", 0)
            End Try
        End Try
        If pLogoAnterior IsNot Nothing Then pLogoAnterior.Dispose()
        f.Close()
    End Sub

    ''' <summary>
    ''' Clicking the picture lets the user pick a GIF or JPG file. Unlike a path typed in the text
    ''' box, only a local load is tried. If it fails, the picture is cleared and the stored setting
    ''' keeps its earlier value.
    ''' </summary>
    Private Sub pbLogoFatura_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbLogoFatura.Click
        ' Clearing FileName stops the dialog from preselecting the previous choice.
        OpenFileDialog1.FileName = ""

        OpenFileDialog1.Filter = "Imagem GIF/JPG|*.gif;*.jpg|Imagem GIF|*.gif|Imagem JPG|*.jpg"

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtCaminhoLogoFatura.Text = OpenFileDialog1.FileName

            Dim pLogoAnterior As Image = pbLogoFatura.Image
            Try
                pbLogoFatura.Image = Image.FromFile(txtCaminhoLogoFatura.Text)
                SetConfig("fatura.urlLogotipo", "String", txtCaminhoLogoFatura.Text, "", "", 0)
            Catch ex As Exception
                pbLogoFatura.Image = Nothing
            End Try
            If pLogoAnterior IsNot Nothing Then pLogoAnterior.Dispose()
        End If
    End Sub
End Class
