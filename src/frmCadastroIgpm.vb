Imports ADODB

''' <summary>
''' The IGP-M index of each month, read by GetIndiceIgpm. The month is kept as "MM/yyyy" text, as
''' the periods of aliquotas_pis_cofins are; saving a month that is already there replaces its index.
''' </summary>
Public Class frmCadastroIgpm

	Private Sub frmCadastroIgpm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		Me.BringToFront()
	End Sub

	Private Sub frmCadastroIgpm_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Owner IsNot Nothing Then Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmCadastroIgpm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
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
		' The picker returns to the current month and the index box is emptied, which is the state
		' for entering a new month.
		Me.dtpMesAno.Value = Now
		Me.txtIndice.Text = ""
		Me.dtpMesAno.Select()
	End Sub

	Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click

		Dim strErro As String

		' Only an empty index is refused here. The text is then converted with CDbl, which reads
		' it using the current number format.
		If Me.txtIndice.Text = "" Then
			MsgBox("Por favor, informe o índice do IGP-M!", MsgBoxStyle.Exclamation)
			Me.txtIndice.Select()
			Exit Sub
		End If

		' The month is stored as text; any day in month 3 gives "03/" followed by the year. ON
		' DUPLICATE KEY UPDATE replaces the index only when `mesano` is a primary or unique key of
		' `igpm`.
		strErro = Executar("INSERT INTO `igpm` (`mesano`, `indice`) VALUES (?, ?) ON DUPLICATE KEY UPDATE `indice` = VALUES(`indice`)", Format(Me.dtpMesAno.Value, "MM/yyyy"), CDbl(Me.txtIndice.Text))
		If strErro <> "" Then
			MsgBox("Ocorreu um erro ao gravar o índice!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		Else
			MsgBox("Índice gravado com sucesso!", MsgBoxStyle.Information)
		End If

	End Sub

	Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click

		Dim strErro As String
		' The month is taken from the picker, so Excluir deletes whichever month the picker shows,
		' whether or not it was loaded through Localizar.
		Dim mesAno As String = Format(Me.dtpMesAno.Value, "MM/yyyy")

		If MsgBox("Tem certeza de que deseja excluir o índice de " & mesAno & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = vbYes Then
			strErro = Executar("DELETE FROM `igpm` WHERE `mesano` = ?", mesAno)
			If strErro <> "" Then
				MsgBox("Ocorreu um erro ao excluir o índice selecionado!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
			Else
				MsgBox("Índice excluído com sucesso!", MsgBoxStyle.Information)
				Me.btNovo.PerformClick()
			End If
		End If

	End Sub

	Private Sub btLocalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLocalizar.Click

		Dim frm As New frmPesquisaSimples

		frm.p0TituloJanelaPesquisa = "Pesquisar Índices do IGP-M"
		frm.p1FormOrigem = Me
		frm.p2MetodoOrigem = "LocalizarIndice"
		frm.p3Tabela = "`igpm`"
		frm.p4CriterioOpcional = ""
		' Sorting by year first and then by month puts the months in date order. Sorting the raw
		' "MM/yyyy" text would place month 01 of a later year before month 12 of an earlier one.
		frm.p5OrdemListagem = "RIGHT(`mesano`, 4), LEFT(`mesano`, 2)"
		frm.p6Colunas = {{"Mês/Ano", "C"}, {"Índice", "D"}}
		' REPLACE shows the index with a decimal comma, and the alias keeps the column name. The
		' filter uses the same expression, so a typed value such as "0,5" matches.
		frm.p7ColunasLista = {"`mesano`", "REPLACE(`indice`, '.', ',') AS `indice`"}
		frm.p8ColunasFiltro = {"`mesano`", "REPLACE(`indice`, '.', ',')"}
		frm.p9RetornarResultado = True
		frm.p10GroupBy = ""
		frm.Show(Me)

	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

	''' <summary>
	''' Called back by frmPesquisaSimples with the month ("MM/yyyy") of the chosen index.
	''' </summary>
	Public Sub LocalizarIndice(ByVal pMesAno As String)

		Dim recLocal As New Recordset
		Dim strErro As String = Consultar("SELECT `indice` FROM `igpm` WHERE `mesano` = ?", recLocal, pMesAno)

		If strErro = "" Then
			' Characters 4 to 7 of "MM/yyyy" give the year and characters 1 to 2 the month; "03/"
			' plus a year sets the picker to day 1 of March. The picker is set only when the query
			' succeeded.
			Me.dtpMesAno.Value = DateSerial(Mid(pMesAno, 4, 4), Mid(pMesAno, 1, 2), 1)
			' The stored value is converted to Double and then to text in the current number
			' format, the same form that Salvar reads back with CDbl.
			Me.txtIndice.Text = CDbl(recLocal.Fields("indice").Value)
		ElseIf strErro = "-1" Then
			MsgBox("O índice especificado não foi localizado!", MsgBoxStyle.Exclamation)
		Else
			MsgBox("Ocorreu um erro ao consultar o índice especificado!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		End If

	End Sub

	Private Sub txtIndice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIndice.KeyPress
		' SomenteDouble is applied to each key typed in the index box.
		SomenteDouble(e.KeyChar, txtIndice, False)
	End Sub

End Class
