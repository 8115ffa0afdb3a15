''' <summary>
''' Edits the value of one String, Número Inteiro or Número Real setting of frmConfiguracoes, or
''' creates a new setting of any type. The caller sets the public fields on the default instance
''' and shows it with itself as owner.
''' </summary>
Public Class frmConfiguracoesEdit

	''' <summary>
	''' The caller's list, whose row is updated after an edit; whether a new setting is created;
	''' the name of the edited setting (not used for a new one) and the type in both cases.
	''' </summary>
	Public pLvParametros As ListView
	Public novoParametro As Boolean
	Public nomeParametro, tipoParametro As String

	Private Sub frmConfiguracoesEdit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' The owner was disabled in Load; the default instance is recreated on its next use.
		Owner.Enabled = True
		Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmConfiguracoesEdit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.Control Then
			Select Case e.KeyCode
				Case Keys.S : e.SuppressKeyPress = True : Me.btSalvar.PerformClick()
			End Select
		Else
			Select Case e.KeyCode
				Case Keys.Escape : e.SuppressKeyPress = True : Me.btFechar.PerformClick()
			End Select
		End If
	End Sub

	Private Sub frmConfiguracoesEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)

		' The caller sets the fields before each Show, so its list stays locked while one setting is
		' open here.
		Owner.Enabled = False

		txtTipo.Text = tipoParametro
		' A Boolean value is only given for a new setting; the list toggles existing ones itself.
		txtValor.Visible = (tipoParametro <> "Boolean")
		chkValor.Visible = Not txtValor.Visible

		If novoParametro Then
			Me.Text = "Novo parâmetro"
		Else
			txtNome.Text = nomeParametro
			txtNome.ReadOnly = True
			txtValor.Text = LinhaParametro().SubItems(3).Text
			txtValor.Select()
		End If
	End Sub

	''' <summary>
	''' The list row of the edited setting, matched on the whole name (FindItemWithText would also
	''' match a row whose name only starts with it).
	''' </summary>
	Private Function LinhaParametro() As ListViewItem
		Return pLvParametros.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = nomeParametro)
	End Function

	Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
		Dim strValor As String = IIf(chkValor.Visible, IIf(chkValor.Checked, "True", "False"), txtValor.Text.Trim)
		Dim intNumero As Integer
		Dim dblNumero As Double

		' Numbers are checked in the current culture, as GetConfig converts them with CInt and CDbl.
		If (tipoParametro = "Número Inteiro" AndAlso Not Integer.TryParse(strValor, intNumero)) OrElse _
		   (tipoParametro = "Número Real" AndAlso Not Double.TryParse(strValor, dblNumero)) Then
			MsgBox("O valor informado não é um " & LCase(tipoParametro) & " válido!", MsgBoxStyle.Exclamation)
			txtValor.Select()
			Exit Sub
		End If

		If novoParametro Then
			txtNome.Text = txtNome.Text.Trim
			If txtNome.Text = "" Then
				MsgBox("O nome do parâmetro não pode ficar em branco!", MsgBoxStyle.Exclamation)
				txtNome.Select()
				Exit Sub
			End If

			' SetConfig would overwrite an existing setting of that name, so the name must be new.
			Dim strFila As String = Consultar("SELECT `nome` FROM `configuracoes` WHERE `nome` = ?", New ADODB.Recordset, txtNome.Text)
			If strFila <> "-1" Then
				MsgBox(IIf(strFila = "", "Já existe um parâmetro com este nome!", "Ocorreu um erro ao verificar o parâmetro!" & vbNewLine & vbNewLine & strFila), MsgBoxStyle.Exclamation)
				txtNome.Select()
				Exit Sub
			End If

			' AddParametro saves the value as the default too and reloads the caller's list.
			CType(Owner, frmConfiguracoes).AddParametro(txtNome.Text, tipoParametro, strValor)
		Else
			With LinhaParametro()
				' The default (Tag) and the description (tooltip) are passed back unchanged.
				SetConfig(nomeParametro, tipoParametro, strValor, .Tag, .ToolTipText, 0)

				.SubItems(3).Text = strValor
				If strValor = .Tag Then
					.Font = New Font(.Font, FontStyle.Regular)
					.SubItems(1).Text = "Padrão"
				Else
					.Font = New Font(.Font, FontStyle.Bold)
					.SubItems(1).Text = "Modificado"
				End If
			End With
		End If

		Me.Close()
	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

End Class
