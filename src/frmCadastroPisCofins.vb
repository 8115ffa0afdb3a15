Imports ADODB

''' <summary>
''' The PIS and COFINS rates (in percent) of each month, read by GetAliquotaPisCofins with the
''' month as "MM/yyyy". Saving a type and month that are already there replaces the rate.
''' </summary>
Public Class frmCadastroPisCofins

	''' <summary>
	''' The form's taskbar button follows the sistema.forms.showInTaskbar setting, with True as the
	''' fallback when the setting is missing.
	''' </summary>
	Private Sub frmCadastroPisCofins_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
	End Sub

	''' <summary>
	''' The owner is brought forward only when there is one, and the form is disposed after closing,
	''' so a new instance is needed to show it again.
	''' </summary>
	Private Sub frmCadastroPisCofins_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Owner IsNot Nothing Then Owner.BringToFront()
		Me.Dispose()
	End Sub

	''' <summary>
	''' Each shortcut clicks its button, so the keyboard and the mouse go through the same handlers;
	''' SuppressKeyPress keeps the key from also reaching the focused control.
	''' </summary>
	Private Sub frmCadastroPisCofins_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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
		Me.cbTipo.SelectedIndex = -1
		' Only month and year matter, since save, delete and search all format this value as
		' "MM/yyyy".
		Me.dtpMesAno.Value = Now
		Me.txtAliquota.Text = ""
		Me.cbTipo.Select()
	End Sub

	Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click

		Dim strErro As String

		If Me.cbTipo.Text = "" Then
			MsgBox("Por favor, selecione o tipo da alíquota!", MsgBoxStyle.Exclamation)
			Me.cbTipo.Select()
			Exit Sub
		ElseIf Me.txtAliquota.Text = "" Then
			MsgBox("Por favor, informe a alíquota!", MsgBoxStyle.Exclamation)
			Me.txtAliquota.Select()
			Exit Sub
		End If

		' The month is stored as text, e.g. March 2024 becomes "03/2024", and CDbl reads the rate
		' in the current culture, so "1,65" becomes 1.65 under pt-BR; an existing row for the same
		' type and month gets the new rate instead of a second row.
		strErro = Executar("INSERT INTO `aliquotas_pis_cofins` (`tipo`, `mesano`, `aliquota`) VALUES (?, ?, ?) ON DUPLICATE KEY UPDATE `aliquota` = VALUES(`aliquota`)", Me.cbTipo.Text, Format(Me.dtpMesAno.Value, "MM/yyyy"), CDbl(Me.txtAliquota.Text))
		If strErro <> "" Then
			MsgBox("Ocorreu um erro ao gravar a alíquota!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		Else
			MsgBox("Alíquota gravada com sucesso!", MsgBoxStyle.Information)
		End If

	End Sub

	Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click

		Dim strErro As String
		' The month is formatted up front because it is used in both the confirmation text and the
		' DELETE.
		Dim mesAno As String = Format(Me.dtpMesAno.Value, "MM/yyyy")

		' With no type chosen, there is no key to delete by, so the click does nothing.
		If Me.cbTipo.Text = "" Then Exit Sub

		If MsgBox("Tem certeza de que deseja excluir a alíquota de " & Me.cbTipo.Text & " de " & mesAno & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
			strErro = Executar("DELETE FROM `aliquotas_pis_cofins` WHERE `tipo` = ? AND `mesano` = ?", Me.cbTipo.Text, mesAno)
			If strErro <> "" Then
				MsgBox("Ocorreu um erro ao excluir a alíquota selecionada!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
			Else
				MsgBox("Alíquota excluída com sucesso!", MsgBoxStyle.Information)
				' Clearing through the Novo button leaves the form ready for a new rate after the
				' row is gone.
				Me.btNovo.PerformClick()
			End If
		End If

	End Sub

	Private Sub btLocalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLocalizar.Click

		Dim frm As New frmPesquisaSimples

		frm.p0TituloJanelaPesquisa = "Pesquisar Alíquotas de PIS/COFINS"
		frm.p1FormOrigem = Me
		' The search form calls back the public method of this name on the form passed as
		' p1FormOrigem.
		frm.p2MetodoOrigem = "LocalizarAliquota"
		frm.p3Tabela = "`aliquotas_pis_cofins`"
		frm.p4CriterioOpcional = ""
		' Sorting by year and then month keeps "12/2023" ahead of "01/2024", which plain text
		' order on "MM/yyyy" would reverse.
		frm.p5OrdemListagem = "RIGHT(`mesano`, 4), LEFT(`mesano`, 2), `tipo`"
		' The first column carries both parts of the key ("PIS 01/2024") back to LocalizarAliquota.
		frm.p6Colunas = {{"Tipo e Mês/Ano", "E"}, {"Alíquota (%)", "D"}}
		' A stored rate of 1.65 is listed as "1,65"; the filter columns below use the same
		' expressions, so typed search text matches what is shown.
		frm.p7ColunasLista = {"CONCAT(`tipo`, ' ', `mesano`) AS `chave`", "REPLACE(`aliquota`, '.', ',') AS `aliquota`"}
		frm.p8ColunasFiltro = {"CONCAT(`tipo`, ' ', `mesano`)", "REPLACE(`aliquota`, '.', ',')"}
		frm.p9RetornarResultado = True
		frm.p10GroupBy = ""
		frm.Show(Me)

	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Called back by frmPesquisaSimples with the type and month of the chosen rate, e.g. "PIS 01/2024".
	''' </summary>
	Public Sub LocalizarAliquota(ByVal pChave As String)

		Dim recLocal As New Recordset
		' Splitting "PIS 01/2024" on the space gives the type "PIS" and the month "01/2024".
		Dim partes() As String = Split(pChave, " ")
		Dim strErro As String = Consultar("SELECT `aliquota` FROM `aliquotas_pis_cofins` WHERE `tipo` = ? AND `mesano` = ?", recLocal, partes(0), partes(1))

		' The branches treat "" as a row found, "-1" as no matching row, and any other text as an
		' error message.
		If strErro = "" Then
			Me.cbTipo.Text = partes(0)
			' For "01/2024", characters 4 to 7 give the year 2024 and characters 1 to 2 give month
			' 1; the day is fixed at 1.
			Me.dtpMesAno.Value = DateSerial(Mid(partes(1), 4, 4), Mid(partes(1), 1, 2), 1)
			' The Double is turned back into text in the current culture, so it shows with that
			' culture's decimal separator.
			Me.txtAliquota.Text = CDbl(recLocal.Fields("aliquota").Value)
		ElseIf strErro = "-1" Then
			MsgBox("A alíquota especificada não foi localizada!", MsgBoxStyle.Exclamation)
		Else
			MsgBox("Ocorreu um erro ao consultar a alíquota especificada!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		End If

	End Sub

	Private Sub txtAliquota_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAliquota.KeyPress
		SomenteDouble(e.KeyChar, txtAliquota, False)
	End Sub

End Class
