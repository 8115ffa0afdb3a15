Imports ADODB
Imports System.IO

''' <summary>
''' The `empresa` row that the program reads at start (name, CNPJ and logo in the main window) and
''' in invoices and reports. The form opens on the company in use (intIdEmpresa).
''' </summary>
Public Class frmCadastroEmpresa

	' The image written to `logotipo`, from the row or from the chosen file; Nothing writes NULL.
	Private logotipo As Byte()

	''' <summary>
	''' Under Mono an owner that closes first leaves Owner empty here.
	''' </summary>
	Private Sub frmCadastroEmpresa_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Owner IsNot Nothing Then Owner.BringToFront()
		Me.Dispose()
	End Sub

	''' <summary>
	''' Each shortcut goes through PerformClick, so it runs the same checks as clicking the button,
	''' and SuppressKeyPress keeps the key out of the focused box.
	''' </summary>
	Private Sub frmCadastroEmpresa_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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

	Private Sub frmCadastroEmpresa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		' An id of zero or less opens the form empty, ready for a new company; otherwise the
		' company in use is loaded.
		If intIdEmpresa > 0 Then LocalizarEmpresa(intIdEmpresa)
		Me.BringToFront()
	End Sub

	Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
		' Only TextBox controls placed directly in GroupBox1 are emptied; the logo box, picture
		' and bytes are reset on their own below.
		For Each controle As Control In Me.GroupBox1.Controls
			If TypeOf controle Is TextBox Then controle.Text = ""
		Next
		' Emptying txtLogotipo raises TextChanged, which returns at once on empty text. Setting
		' logotipo to Nothing afterwards makes the next Salvar write NULL.
		Me.txtLogotipo.Text = ""
		Me.picLogotipo.Image = Nothing
		logotipo = Nothing
		Me.txtRazaoSocial.Select()
	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	Private Sub btLocalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLocalizar.Click

		Dim frm As New frmPesquisaSimples

		frm.p0TituloJanelaPesquisa = "Pesquisar Empresas"
		frm.p1FormOrigem = Me
		' frmPesquisaSimples calls back the method of this name on p1FormOrigem, so
		' LocalizarEmpresa must stay Public and keep this name.
		frm.p2MetodoOrigem = "LocalizarEmpresa"
		frm.p3Tabela = "`empresa`"
		frm.p4CriterioOpcional = ""
		frm.p5OrdemListagem = "`id_empresa`"
		frm.p6Colunas = {{"Código", "D"}, {"Razão Social", "E"}, {"CNPJ", "E"}, {"Cidade", "E"}, {"UF", "C"}}
		frm.p7ColunasLista = {"`id_empresa`", "`razao_social`", "`cnpj`", "`cidade`", "`uf`"}
		' The search filters on the same five columns it lists.
		frm.p8ColunasFiltro = frm.p7ColunasLista
		' The search window is shown without blocking this form.
		frm.Show(Me)

	End Sub

	Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click

		Dim strSQL As String
		Dim strErro As String
		Dim valores As New List(Of Object)

		' The razão social is checked before the CNPJ, so only the first failing field gets the
		' message and the focus.
		If Me.txtRazaoSocial.Text.Trim = "" Then
			MsgBox("Por favor, informe a razão social!", MsgBoxStyle.Exclamation)
			Me.txtRazaoSocial.Select()
			Exit Sub
		ElseIf Not IsCnpjValido(Me.txtCnpj.Text) Then
			MsgBox("O CNPJ informado é inválido!", MsgBoxStyle.Exclamation)
			Me.txtCnpj.Select()
			Exit Sub
		End If

		' The SET list is shared by INSERT and UPDATE. Its placeholders are positional, so the 14
		' values below must follow this column order exactly.
		strSQL = "`razao_social` = ?, `cnpj` = ?, `inscricao_estadual` = ?, `inscricao_municipal` = ?, `endereco` = ?, `numero` = ?, "
		strSQL = strSQL & "`complemento` = ?, `bairro` = ?, `cidade` = ?, `uf` = ?, `cep` = ?, `fone` = ?, `fax` = ?, `logotipo` = ? "
		valores.AddRange({Me.txtRazaoSocial.Text.Trim, Me.txtCnpj.Text, Me.txtInscricaoEstadual.Text, Me.txtInscricaoMunicipal.Text, Me.txtEndereco.Text, Me.txtNumero.Text,
						  Me.txtComplemento.Text, Me.txtBairro.Text, Me.txtCidade.Text, Me.txtUf.Text, Me.txtCep.Text, Me.txtFone.Text, Me.txtFax.Text, logotipo})
		' An empty id box means the record has not been saved yet. After a successful insert the
		' new id is read back, so a second Salvar updates that row instead of inserting a copy.
		If Me.txtIdEmpresa.Text = "" Then
			strErro = Executar("INSERT INTO `empresa` SET " & strSQL, valores.ToArray())
			If strErro = "" Then Me.txtIdEmpresa.Text = GetLastInsertID("`empresa`")
		Else
			' The id goes last because the WHERE placeholder comes after the 14 SET placeholders.
			valores.Add(Me.txtIdEmpresa.Text)
			strErro = Executar("UPDATE `empresa` SET " & strSQL & "WHERE `id_empresa` = ?", valores.ToArray())
		End If

		If strErro <> "" Then
			MsgBox("Ocorreu um erro ao gravar os dados da empresa!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		Else
			MsgBox("Dados da empresa gravados com sucesso!", MsgBoxStyle.Information)
		End If

	End Sub

	Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click

		Dim strErro As String

		' With nothing loaded there is no row to delete.
		If Me.txtIdEmpresa.Text = "" Then Exit Sub

		' The main window, the invoices and the reports read the company in use.
		If Val(Me.txtIdEmpresa.Text) = intIdEmpresa Then
			MsgBox("A empresa em uso não pode ser excluída!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		If MsgBox("Tem certeza de que deseja excluir a empresa " & Me.txtRazaoSocial.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
			' After a successful delete, btNovo clears the boxes, so a later Salvar inserts a new
			' row instead of updating the deleted id.
			strErro = Executar("DELETE FROM `empresa` WHERE `id_empresa` = ?", Me.txtIdEmpresa.Text)
			If strErro <> "" Then
				MsgBox("Ocorreu um erro ao excluir a empresa!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
			Else
				MsgBox("Empresa excluída com sucesso!", MsgBoxStyle.Information)
				Me.btNovo.PerformClick()
			End If
		End If

	End Sub

	''' <summary>
	''' Called by frmPesquisaSimples with the company's id.
	''' </summary>
	Public Sub LocalizarEmpresa(ByVal id As Integer)

		Dim strErro As String
		Dim recLocal As New Recordset

		' Consultar returns "" on success and "-1" when no row matches; any other text is the
		' error message. The fields below read the first row.
		strErro = Consultar("SELECT * FROM `empresa` WHERE `id_empresa` = ?", recLocal, id)
		If strErro <> "" Then
			If strErro = "-1" Then
				MsgBox("A empresa especificada não foi localizada!", MsgBoxStyle.Exclamation)
			Else
				MsgBox("Ocorreu um erro ao consultar os dados da empresa!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
			End If
			Exit Sub
		End If

		Me.txtIdEmpresa.Text = id
		' Concatenating with "" turns a NULL column into an empty string, so the text boxes never
		' receive DBNull.
		Me.txtRazaoSocial.Text = recLocal.Fields("razao_social").Value & ""
		Me.txtCnpj.Text = recLocal.Fields("cnpj").Value & ""
		Me.txtInscricaoEstadual.Text = recLocal.Fields("inscricao_estadual").Value & ""
		Me.txtInscricaoMunicipal.Text = recLocal.Fields("inscricao_municipal").Value & ""
		Me.txtEndereco.Text = recLocal.Fields("endereco").Value & ""
		Me.txtNumero.Text = recLocal.Fields("numero").Value & ""
		Me.txtComplemento.Text = recLocal.Fields("complemento").Value & ""
		Me.txtBairro.Text = recLocal.Fields("bairro").Value & ""
		Me.txtCidade.Text = recLocal.Fields("cidade").Value & ""
		Me.txtUf.Text = recLocal.Fields("uf").Value & ""
		Me.txtCep.Text = recLocal.Fields("cep").Value & ""
		Me.txtFone.Text = recLocal.Fields("fone").Value & ""
		Me.txtFax.Text = recLocal.Fields("fax").Value & ""

		' The logo state is reset first. Without this, a company stored without a logo would keep
		' the previous company's picture, and Salvar would write those bytes over its NULL.
		Me.txtLogotipo.Text = ""
		Me.picLogotipo.Image = Nothing
		logotipo = Nothing
		If Not IsDBNull(recLocal.Fields("logotipo").Value) Then
			logotipo = recLocal.Fields("logotipo").Value
			' As in frmPrincipal_Load, the stream stays open for as long as the image lives.
			Me.picLogotipo.Image = Image.FromStream(New MemoryStream(logotipo))
		End If

	End Sub

	Private Sub btLogotipo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLogotipo.Click
		' The dialog is disposed when the block ends. Cancel leaves txtLogotipo unchanged.
		' Choosing the same file name again does not change the text, so TextChanged does not fire
		' and the file is not read again.
		Using dialogo As New OpenFileDialog
			dialogo.Filter = "Imagens (*.bmp;*.gif;*.jpg;*.jpeg;*.png)|*.bmp;*.gif;*.jpg;*.jpeg;*.png"
			If dialogo.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then Me.txtLogotipo.Text = dialogo.FileName
		End Using
	End Sub

	''' <summary>
	''' The chosen file is read at once; Salvar writes its bytes.
	''' </summary>
	Private Sub txtLogotipo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLogotipo.TextChanged
		' Empty text comes from btNovo, LocalizarEmpresa or the Catch below. In those cases
		' nothing is read and logotipo is left as those callers set it.
		If Me.txtLogotipo.Text = "" Then Exit Sub
		Try
			Dim dados As Byte() = File.ReadAllBytes(Me.txtLogotipo.Text)
			Me.picLogotipo.Image = Image.FromStream(New MemoryStream(dados))
			' logotipo is assigned only after Image.FromStream succeeds. A file that cannot be
			' read or is not an image leaves the previous bytes in place.
			logotipo = dados
		Catch ex As Exception
			MsgBox("O arquivo selecionado não é uma imagem válida!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
			' Clearing the box raises TextChanged again, which stops at the empty-text test.
			Me.txtLogotipo.Text = ""
		End Try
	End Sub

End Class
