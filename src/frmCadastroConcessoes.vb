' Keeps the `concessoes` table: the contract, the client code and the description, plus one
' accounting account for each tagged box that ContasContabeis gathers. txtCodigo holds the id as
' five digits. It separates a new concession (empty, so INSERT and no delete) from a stored one
' (UPDATE by id, delete allowed). Localizar passes PesquisarConcessao this form and the name
' LocalizarConcessao, the method that receives the chosen id.
Imports ADODB

''' <summary>
''' The concession contracts and their accounting accounts. Each account box in gbFaturamento and
''' gbArrecadacao holds in its Tag the `concessoes` column it edits, so the boxes are saved and
''' loaded in one loop.
''' </summary>
Public Class frmCadastroConcessoes

	Private Sub frmCadastroConcessoes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
	End Sub

	Private Sub frmCadastroConcessoes_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Owner IsNot Nothing Then Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmCadastroConcessoes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		If e.Control Then 'TECLAS COM O CONTROLE
			Select Case e.KeyCode
				Case Keys.N : e.SuppressKeyPress = True : Me.btNovo.PerformClick()
				Case Keys.S : e.SuppressKeyPress = True : Me.btSalvar.PerformClick()
				Case Keys.E : e.SuppressKeyPress = True : Me.btExcluir.PerformClick()
				Case Keys.L : e.SuppressKeyPress = True : Me.btLocalizar.PerformClick()
			End Select
		Else 'SOZINHAS
			Select Case e.KeyCode
				Case Keys.F3 : e.SuppressKeyPress = True : Me.btLocalizar.PerformClick()
				Case Keys.Escape : e.SuppressKeyPress = True : Me.btFechar.PerformClick()
			End Select
		End If
	End Sub

	Private Function ContasContabeis() As List(Of TextBox)
		' The Faturamento boxes come first, then the Arrecadacao ones, each in Controls order.
		' Salvar and LocalizarConcessao both walk this list, and each box's Tag must name a
		' `concessoes` column, since it becomes the column in SET and in Fields.
		Return Me.gbFaturamento.Controls.OfType(Of TextBox)().Concat(Me.gbArrecadacao.Controls.OfType(Of TextBox)()).ToList()
	End Function

	Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
		' Besides GroupBox1's boxes, every account box is cleared, so a new concession starts with
		' no accounts.
		For Each txt As TextBox In Me.GroupBox1.Controls.OfType(Of TextBox)().Concat(ContasContabeis())
			txt.Text = ""
		Next
		Me.txtContrato.Select()
	End Sub

	Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click

		Dim strSQL As String
		Dim strErro As String
		Dim recLocal As New Recordset
		Dim campos As New List(Of String) From {"`contrato` = ?", "`codigo_ons` = ?", "`descricao` = ?"}
		' Val turns an empty or partly typed client code into a number, e.g. "" gives 0 and "12a"
		' gives 12, before CInt stores it as an integer.
		Dim valores As New List(Of Object) From {Me.txtContrato.Text.Trim, CInt(Val(Me.txtCodigoOns.Text)), Me.txtDescricao.Text.Trim}

		If Me.txtContrato.Text.Trim = "" Then
			MsgBox("Por favor, informe o número do contrato de concessão!", MsgBoxStyle.Exclamation)
			Me.txtContrato.Select()
			Exit Sub
		ElseIf Me.txtDescricao.Text.Trim = "" Then
			MsgBox("Por favor, informe a descrição da concessão!", MsgBoxStyle.Exclamation)
			Me.txtDescricao.Select()
			Exit Sub
		End If

		' Invoices find their concession by the contract number, so it must not repeat.
		If Consultar("SELECT `id` FROM `concessoes` WHERE `contrato` = ? AND `id` <> ?", recLocal, Me.txtContrato.Text.Trim, CInt(Val(Me.txtCodigo.Text))) = "" Then
			' A row here means another id already uses this contract. The id compared is Val of
			' txtCodigo: "00042" gives 42, so the concession being edited never matches itself,
			' and a new concession compares with 0.
			MsgBox("Já existe uma concessão cadastrada com o contrato " & Me.txtContrato.Text.Trim & "!", MsgBoxStyle.Exclamation)
			Me.txtContrato.Select()
			Exit Sub
		End If

		' The columns and their values are appended in the same loop, so the i-th "?" in campos
		' meets the i-th entry of valores.
		For Each txt As TextBox In ContasContabeis()
			campos.Add("`" & txt.Tag & "` = ?")
			valores.Add(txt.Text.Trim)
		Next

		If Me.txtCodigo.Text = "" Then
			strSQL = "INSERT INTO `concessoes` SET " & String.Join(", ", campos)
		Else
			strSQL = "UPDATE `concessoes` SET " & String.Join(", ", campos) & " WHERE `id` = ?"
			' The id goes last, after every SET value, because the WHERE placeholder is the final
			' one.
			valores.Add(CInt(Me.txtCodigo.Text))
		End If

		strErro = Executar(strSQL, valores.ToArray())
		If strErro <> "" Then
			MsgBox("Ocorreu um erro ao gravar a concessão!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		Else
			' After an INSERT the new id is read back and shown as five digits, e.g. 42 as
			' "00042", so the next Salvar updates this row.
			If Me.txtCodigo.Text = "" Then Me.txtCodigo.Text = Format(GetLastInsertID("`concessoes`"), "00000")
			MsgBox("Concessão gravada com sucesso!", MsgBoxStyle.Information)
		End If

	End Sub

	Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click

		Dim strErro As String
		Dim recLocal As New Recordset

		If Me.txtCodigo.Text = "" Then Exit Sub

		' A concession that invoices point to (faturas.id_concessao) is never deleted.
		strErro = Consultar("SELECT COUNT(*) AS `qtde` FROM `faturas` WHERE `id_concessao` = ?", recLocal, CInt(Me.txtCodigo.Text))
		' COUNT(*) returns one row even when there are no invoices, so qtde is read without a
		' not-found case.
		If strErro <> "" Then
			MsgBox("Ocorreu um erro ao consultar as faturas da concessão!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
			Exit Sub
		ElseIf recLocal.Fields("qtde").Value > 0 Then
			MsgBox("Não é possível excluir a concessão selecionada, pois existem faturas vinculadas a ela!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		If MsgBox("Tem certeza de que deseja excluir a concessão " & Me.txtContrato.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
			strErro = Executar("DELETE FROM `concessoes` WHERE `id` = ?", CInt(Me.txtCodigo.Text))
			If strErro <> "" Then
				MsgBox("Ocorreu um erro ao excluir a concessão selecionada!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
			Else
				MsgBox("Concessão excluída com sucesso!", MsgBoxStyle.Information)
				Me.btNovo.PerformClick()
			End If
		End If

	End Sub

	Private Sub btLocalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLocalizar.Click
		PesquisarConcessao(Me, "LocalizarConcessao")
	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Called back by frmPesquisaSimples with the id of the chosen concession (listed as "00042").
	''' </summary>
	Public Sub LocalizarConcessao(ByVal pId As Integer)

		Dim recLocal As New Recordset
		Dim strErro As String = Consultar("SELECT * FROM `concessoes` WHERE `id` = ?", recLocal, pId)

		If strErro = "" Then
			' The id is shown padded to five digits, the form that Salvar and Excluir turn back
			' into a number with Val or CInt.
			Me.txtCodigo.Text = Format(pId, "00000")
			Me.txtContrato.Text = recLocal.Fields("contrato").Value & ""
			Me.txtCodigoOns.Text = recLocal.Fields("codigo_ons").Value & ""
			Me.txtDescricao.Text = recLocal.Fields("descricao").Value & ""
			For Each txt As TextBox In ContasContabeis()
				' Each account box reads the column named by its Tag, and appending "" shows a
				' NULL as an empty box.
				txt.Text = recLocal.Fields(txt.Tag).Value & ""
			Next
		ElseIf strErro = "-1" Then
			MsgBox("A concessão especificada não foi localizada!", MsgBoxStyle.Exclamation)
		Else
			MsgBox("Ocorreu um erro ao consultar a concessão especificada!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		End If

	End Sub

	Private Sub txtCodigoOns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoOns.KeyPress
		SomenteInteger(e.KeyChar, txtCodigoOns, False)
	End Sub

End Class
