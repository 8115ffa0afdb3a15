' Keeps the `bancos` table. Novo clears the screen for a new code, and Localizar opens
' frmPesquisaSimples, which hands the chosen code to LocalizarBanco. Salvar and Excluir then act
' on what the boxes show. txtCodigo.ReadOnly is the state that tells the two cases apart: False
' means a new bank, so Salvar checks BancoExiste and inserts; True means a stored bank, so Salvar
' updates it by code and Excluir may delete it. frmBoletosProcessarArquivoRetorno also reads the
' default-account flag to choose the account that boleto payments are settled into.
Imports ADODB

''' <summary>
''' The banks that receive payments. The code is the bank's key elsewhere (faturas_det.conta_contabil
''' and the account "111.01.2.0.00." & code), so it is typed only for a new bank and stays read-only
''' once a bank is loaded or saved.
''' </summary>
Public Class frmCadastroBancos

	Private Sub frmCadastroBancos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
	End Sub

	Private Sub frmCadastroBancos_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Owner IsNot Nothing Then Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmCadastroBancos_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		' Each shortcut goes through PerformClick, so it runs the same handler and checks as its
		' button, and SuppressKeyPress keeps the key from also reaching the focused box.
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

	Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
		Me.txtCodigo.Text = ""
		' Unlocking the code is what makes the next Salvar an insert instead of an update.
		Me.txtCodigo.ReadOnly = False
		Me.txtNome.Text = ""
		Me.chkContaPadrao.Checked = False
		Me.txtCodigo.Select()
	End Sub

	Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click

		Dim strErro As String
		Dim codigo As String = Me.txtCodigo.Text.Trim

		If codigo = "" Then
			MsgBox("Por favor, informe o código do banco!", MsgBoxStyle.Exclamation)
			Me.txtCodigo.Select()
			Exit Sub
		ElseIf Me.txtNome.Text.Trim = "" Then
			MsgBox("Por favor, informe o nome do banco!", MsgBoxStyle.Exclamation)
			Me.txtNome.Select()
			Exit Sub
		End If

		' A read-only code was loaded or saved, so the row exists and only the name and the flag
		' change; the UPDATE never rewrites the code itself.
		If Me.txtCodigo.ReadOnly Then
			strErro = Executar("UPDATE `bancos` SET `nome` = ?, `conta_padrao` = ? WHERE `id` = ?", Me.txtNome.Text.Trim, Me.chkContaPadrao.Checked, codigo)
		ElseIf BancoExiste(codigo) Then
			MsgBox("Já existe um banco cadastrado com o código " & codigo & "!", MsgBoxStyle.Exclamation)
			Me.txtCodigo.Select()
			Exit Sub
		Else
			strErro = Executar("INSERT INTO `bancos` SET `nome` = ?, `conta_padrao` = ?, `id` = ?", Me.txtNome.Text.Trim, Me.chkContaPadrao.Checked, codigo)
		End If

		' Only one bank is the default one (frmGerarAvcPisCofins reads it), so marking this bank
		' clears the mark on all the others.
		If strErro = "" And Me.chkContaPadrao.Checked Then strErro = Executar("UPDATE `bancos` SET `conta_padrao` = 0 WHERE `id` <> ?", codigo)

		If strErro <> "" Then
			MsgBox("Ocorreu um erro ao gravar o banco!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		Else
			' The trimmed code is written back and locked, so a second Salvar updates this row
			' instead of reporting it as a duplicate.
			Me.txtCodigo.Text = codigo
			Me.txtCodigo.ReadOnly = True
			MsgBox("Banco gravado com sucesso!", MsgBoxStyle.Information)
		End If

	End Sub

	Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click

		Dim strErro As String

		' Only a bank that was loaded or saved can be deleted.
		If Not Me.txtCodigo.ReadOnly Then Exit Sub

		If MsgBox("Tem certeza de que deseja excluir o banco " & Me.txtCodigo.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
			strErro = Executar("DELETE FROM `bancos` WHERE `id` = ?", Me.txtCodigo.Text)
			If strErro <> "" Then
				MsgBox("Ocorreu um erro ao excluir o banco selecionado!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
			Else
				MsgBox("Banco excluído com sucesso!", MsgBoxStyle.Information)
				' After a delete, Novo clears the boxes and unlocks the code, so the deleted code
				' cannot be saved again as an update.
				Me.btNovo.PerformClick()
			End If
		End If

	End Sub

	Private Sub btLocalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLocalizar.Click

		Dim frm As New frmPesquisaSimples

		frm.p0TituloJanelaPesquisa = "Pesquisar Bancos"
		frm.p1FormOrigem = Me
		' This must stay the name of the public LocalizarBanco below, the method that receives the
		' chosen code.
		frm.p2MetodoOrigem = "LocalizarBanco"
		frm.p3Tabela = "`bancos`"
		frm.p4CriterioOpcional = ""
		frm.p5OrdemListagem = "`id`"
		frm.p6Colunas = {{"Código", "E"}, {"Nome", "E"}, {"Padrão", "C"}}
		' The list shows the flag as Sim or Não, and the filter list repeats the IF expression
		' instead of the alias `padrao`.
		frm.p7ColunasLista = {"`id`", "`nome`", "IF(`conta_padrao`, 'Sim', 'Não') AS `padrao`"}
		frm.p8ColunasFiltro = {"`id`", "`nome`", "IF(`conta_padrao`, 'Sim', 'Não')"}
		frm.p9RetornarResultado = True
		frm.p10GroupBy = ""
		frm.Show(Me)

	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Called back by frmPesquisaSimples with the code of the chosen bank.
	''' </summary>
	Public Sub LocalizarBanco(ByVal pCodigo As String)

		Dim recLocal As New Recordset
		' An empty result means the bank was found, "-1" means no row has this code, and any other
		' text is the error message, as the three branches below handle.
		Dim strErro As String = Consultar("SELECT `nome`, `conta_padrao` FROM `bancos` WHERE `id` = ?", recLocal, pCodigo)

		If strErro = "" Then
			Me.txtCodigo.Text = pCodigo
			Me.txtCodigo.ReadOnly = True
			Me.txtNome.Text = recLocal.Fields("nome").Value & ""
			' Loading locks the code, which is the state Salvar and Excluir look for.
			Me.chkContaPadrao.Checked = recLocal.Fields("conta_padrao").Value
		ElseIf strErro = "-1" Then
			MsgBox("O banco especificado não foi localizado!", MsgBoxStyle.Exclamation)
		Else
			MsgBox("Ocorreu um erro ao consultar o banco especificado!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		End If

	End Sub

End Class
