' Keeps the client table named by strTabelaClientes and, on delete, the client's rows in
' strTabelaClientesContatos. Localizar opens frmPesquisaSimples, which returns a code to
' LocalizarCliente. LocalizarCliente fills the boxes and locks txtCodigoOns, and Salvar and
' Excluir read that lock to tell a stored client from a new one. Salvar validates the required
' data and the CNPJ and looks up the city and state codes. It then inserts or updates, depending
' on whether the code is already in the table.
Imports ADODB

''' <summary>
''' The clients (strTabelaClientes), keyed by the code the ONS gives them. A client that was found
''' or saved keeps its code: txtCodigoOns is then read-only until Novo.
''' </summary>
Public Class frmCadastroClientes

	''' <summary>
	''' Under Mono an owner that closes first leaves Owner empty here.
	''' </summary>
	Private Sub frmCadastroClientes_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Owner IsNot Nothing Then Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmCadastroClientes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		' The Ctrl shortcuts and F3 or Escape press the screen's own buttons, so each shortcut
		' runs the button's checks, and the key itself is suppressed.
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

	Private Sub frmCadastroClientes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
	End Sub

	Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
		LimparCampos()
	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	Private Sub btLocalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLocalizar.Click

		Dim frm As New frmPesquisaSimples

		frm.p0TituloJanelaPesquisa = "Pesquisar Clientes"
		frm.p1FormOrigem = Me
		frm.p2MetodoOrigem = "LocalizarCliente"
		frm.p3Tabela = strTabelaClientes
		frm.p4CriterioOpcional = ""
		frm.p5OrdemListagem = "`codigo_ons`"
		frm.p6Colunas = {{"Código ONS", "D"}, {"Sigla", "E"}, {"Razão Social", "E"}, {"CNPJ", "E"}, {"Cidade", "E"}, {"UF", "C"}}
		frm.p7ColunasLista = {"`codigo_ons`", "`sigla`", "`razao_social`", "`cnpj`", "`cidade`", "`uf`"}
		frm.p8ColunasFiltro = frm.p7ColunasLista
		frm.Show(Me)

	End Sub

	Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click

		Dim strSQL As String
		Dim strErro As String
		Dim recLocal As New Recordset
		Dim codCidade, codUf As String

		' Only the code, the company name and a valid CNPJ are required; every other box is saved
		' as typed, empty or not.
		If Me.txtCodigoOns.Text = "" Then
			MsgBox("Por favor, informe o código ONS!", MsgBoxStyle.Exclamation)
			Me.txtCodigoOns.Select()
			Exit Sub
		ElseIf Me.txtRazaoSocial.Text.Trim = "" Then
			MsgBox("Por favor, informe a razão social!", MsgBoxStyle.Exclamation)
			Me.txtRazaoSocial.Select()
			Exit Sub
		ElseIf Not IsCnpjValido(Me.txtCnpj.Text) Then
			MsgBox("O CNPJ informado é inválido!", MsgBoxStyle.Exclamation)
			Me.txtCnpj.Select()
			Exit Sub
		End If

		' Both return "-1" or an error text when the city or state is not in cod_uf_municipio. The
		' code is then left blank, which the NFe client validator points out. Without a city there
		' is nothing to look up.
		codCidade = ""
		codUf = ""
		If Me.txtCidade.Text.Trim <> "" Then
			codCidade = GetCodMunicipio(Me.txtCidade.Text, Me.txtUf.Text)
			If codCidade.StartsWith("-") Or Not IsNumeric(codCidade) Then codCidade = ""
			codUf = GetCodUf(Me.txtUf.Text)
			If codUf.StartsWith("-") Or Not IsNumeric(codUf) Then codUf = ""
		End If

		' This lookup decides the statement. "-1" means the code is new and an INSERT follows, ""
		' means it exists, and any other text stops the save. A locked code whose row is gone
		' comes back as "-1", so it is inserted again.
		strErro = Consultar("SELECT `codigo_ons` FROM " & strTabelaClientes & " WHERE `codigo_ons` = ?", recLocal, Me.txtCodigoOns.Text)
		If strErro <> "" And strErro <> "-1" Then
			MsgBox("Ocorreu um erro ao gravar o cliente!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
			Exit Sub
		ElseIf strErro = "" And Not Me.txtCodigoOns.ReadOnly Then
			' A code typed after Novo must not overwrite the client that already has it.
			MsgBox("Já existe um cliente com o código ONS " & Me.txtCodigoOns.Text & "!", MsgBoxStyle.Exclamation)
			Me.txtCodigoOns.Select()
			Exit Sub
		End If

		' The INSERT and the UPDATE take the same values, the code last.
		strSQL = "`razao_social` = ?, `sigla` = ?, `cnpj` = ?, `inscricao_estadual` = ?, `inscricao_municipal` = ?, "
		strSQL = strSQL & "`endereco` = ?, `numero` = ?, `complemento` = ?, `cep` = ?, `bairro` = ?, `cidade` = ?, `uf` = ?, "
		strSQL = strSQL & "`cod_cidade` = ?, `cod_uf` = ?, `aliquota_retencao` = ?, `codigo_samp` = ?, `cust` = ? "
		' The shared list ends in "`cust` = ? " with a trailing space. The INSERT follows it with
		' ", `codigo_ons` = ?" and the UPDATE with "WHERE `codigo_ons` = ?", so in both the code
		' is the eighteenth parameter and the arguments to Executar must keep this column order.
		If strErro = "-1" Then
			strSQL = "INSERT INTO " & strTabelaClientes & " SET " & strSQL & ", `codigo_ons` = ?"
		Else
			strSQL = "UPDATE " & strTabelaClientes & " SET " & strSQL & "WHERE `codigo_ons` = ?"
		End If

		' Val reads the rate with either decimal mark; an empty codigo_samp is stored as "", which frmSamp reads as text.
		strErro = Executar(strSQL, Me.txtRazaoSocial.Text.Trim, Me.txtSigla.Text, Me.txtCnpj.Text, Me.txtInscricaoEstadual.Text, Me.txtInscricaoMunicipal.Text,
						   Me.txtEndereco.Text, Me.txtNumero.Text, Me.txtComplemento.Text, Me.txtCep.Text, Me.txtBairro.Text, Me.txtCidade.Text, Me.txtUf.Text,
						   codCidade, codUf, Val(Replace(Me.txtAliquotaRetencao.Text, ",", ".")), Me.txtCodigoSamp.Text, Me.txtCust.Text,
						   Me.txtCodigoOns.Text)
		If strErro <> "" Then
			MsgBox("Ocorreu um erro ao gravar o cliente!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		Else
			' Locking the code after a successful save makes the next Salvar an update and lets
			' Excluir run. The city and state code boxes then show what was actually stored, which
			' is blank when the lookup failed.
			Me.txtCodigoOns.ReadOnly = True
			Me.txtCodCidade.Text = codCidade
			Me.txtCodUf.Text = codUf
			MsgBox("Cliente gravado com sucesso!", MsgBoxStyle.Information)
		End If

	End Sub

	Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click

		Dim strErro As String
		Dim recLocal As New Recordset

		' Only a client that was found or saved can be deleted.
		If Not Me.txtCodigoOns.ReadOnly Then Exit Sub

		' The invoices keep the client's code, so a client with invoices stays.
		If Consultar("SELECT `id_fatura` FROM `faturas` WHERE `codigo_ons` = ? LIMIT 1", recLocal, Me.txtCodigoOns.Text) = "" Then
			' An empty result means LIMIT 1 found an invoice with this client's code.
			MsgBox("O cliente " & Me.txtCodigoOns.Text & " possui faturas e não pode ser excluído!", MsgBoxStyle.Exclamation)
			Exit Sub
		End If

		If MsgBox("Tem certeza de que deseja excluir o cliente " & Me.txtCodigoOns.Text & " - " & Me.txtRazaoSocial.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
			' The contacts go first, and the client row is deleted only when that delete returned
			' no error.
			strErro = Executar("DELETE FROM " & strTabelaClientesContatos & " WHERE `id_cliente` = ?", Me.txtCodigoOns.Text)
			If strErro = "" Then strErro = Executar("DELETE FROM " & strTabelaClientes & " WHERE `codigo_ons` = ?", Me.txtCodigoOns.Text)
			If strErro <> "" Then
				MsgBox("Ocorreu um erro ao excluir o cliente!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
			Else
				MsgBox("Cliente excluído com sucesso!", MsgBoxStyle.Information)
				LimparCampos()
			End If
		End If

	End Sub

	Private Sub LimparCampos()
		' Controls lists only the direct children of GroupBox1, and only the TextBoxes among them
		' are cleared; anything outside it or of another type keeps its value.
		For Each controle As Control In Me.GroupBox1.Controls
			If TypeOf controle Is TextBox Then controle.Text = ""
		Next
		' Unlocking the code marks the screen as a new client for Salvar and makes Excluir do
		' nothing.
		Me.txtCodigoOns.ReadOnly = False
		Me.txtCodigoOns.Select()
	End Sub

	''' <summary>
	''' Called by frmPesquisaSimples and by frmNFeValidarDadosClientes (with the code as text).
	''' </summary>
	Public Sub LocalizarCliente(ByVal codigo As Integer)

		Dim strErro As String
		Dim recLocal As New Recordset

		' As in Salvar, "" means found, "-1" means no such code and any other text is an error;
		' the boxes change only when the row was found.
		strErro = Consultar("SELECT * FROM " & strTabelaClientes & " WHERE `codigo_ons` = ?", recLocal, codigo)
		If strErro <> "" Then
			If strErro = "-1" Then
				MsgBox("O cliente especificado não foi localizado!", MsgBoxStyle.Exclamation)
			Else
				MsgBox("Ocorreu um erro ao consultar os dados do cliente especificado!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
			End If
			Exit Sub
		End If

		' The Integer is shown as plain digits, e.g. 1234 as "1234", and locking it makes Salvar
		' update this client.
		Me.txtCodigoOns.Text = codigo
		Me.txtCodigoOns.ReadOnly = True
		' Appending "" turns a NULL column into an empty box instead of failing the assignment.
		Me.txtRazaoSocial.Text = recLocal.Fields("razao_social").Value & ""
		Me.txtSigla.Text = recLocal.Fields("sigla").Value & ""
		Me.txtCnpj.Text = recLocal.Fields("cnpj").Value & ""
		Me.txtInscricaoEstadual.Text = recLocal.Fields("inscricao_estadual").Value & ""
		Me.txtInscricaoMunicipal.Text = recLocal.Fields("inscricao_municipal").Value & ""
		' Shows at least two and at most four decimals in the current culture's mark, e.g. 2.5 as
		' "2,50" under a comma culture. Salvar reads it back with Val after swapping the comma for
		' a point.
		Me.txtAliquotaRetencao.Text = Format(recLocal.Fields("aliquota_retencao").Value, "0.00##")
		Me.txtEndereco.Text = recLocal.Fields("endereco").Value & ""
		Me.txtNumero.Text = recLocal.Fields("numero").Value & ""
		Me.txtComplemento.Text = recLocal.Fields("complemento").Value & ""
		Me.txtBairro.Text = recLocal.Fields("bairro").Value & ""
		Me.txtCep.Text = recLocal.Fields("cep").Value & ""
		Me.txtCidade.Text = recLocal.Fields("cidade").Value & ""
		Me.txtUf.Text = recLocal.Fields("uf").Value & ""
		Me.txtCodCidade.Text = recLocal.Fields("cod_cidade").Value & ""
		Me.txtCodUf.Text = recLocal.Fields("cod_uf").Value & ""
		Me.txtCodigoSamp.Text = recLocal.Fields("codigo_samp").Value & ""
		Me.txtCust.Text = recLocal.Fields("cust").Value & ""

	End Sub

	Private Sub txtCodigoOns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoOns.KeyPress
		SomenteInteger(e.KeyChar, txtCodigoOns, False)
	End Sub

	Private Sub txtAliquotaRetencao_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAliquotaRetencao.KeyPress
		SomenteDouble(e.KeyChar, txtAliquotaRetencao, False)
	End Sub

End Class
