Imports ADODB

''' <summary>
''' The generic search window. The caller sets the p* members and shows it with an owner; the rows
''' of p3Tabela are listed and filtered by the typed text. A choice calls p2MetodoOrigem on
''' p1FormOrigem with the first column of the chosen row, then closes the window.
''' </summary>
Public Class frmPesquisaSimples

	' p6Colunas, p7ColunasLista and p8ColunasFiltro are parallel: row i of p6Colunas holds the
	' caption and the alignment ("D" right, "E" left, "C" centre) of the list expression
	' p7ColunasLista(i), which is filtered through p8ColunasFiltro(i).
	Public p0TituloJanelaPesquisa, p2MetodoOrigem, p3Tabela, p4CriterioOpcional, p5OrdemListagem, p10GroupBy As String
	Public p1FormOrigem As Form
	Public p6Colunas(,) As String
	Public p7ColunasLista(), p8ColunasFiltro() As String
	' False only lists the rows; nothing is returned to p1FormOrigem.
	Public p9RetornarResultado As Boolean = True

	Private Sub frmPesquisaSimples_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		If Owner IsNot Nothing Then Owner.BringToFront()
		Me.Dispose()
	End Sub

	Private Sub frmPesquisaSimples_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Select Case e.KeyCode
			Case Keys.Enter : e.SuppressKeyPress = True : Selecionar()
			Case Keys.Escape : e.SuppressKeyPress = True : Me.btFechar.PerformClick()
		End Select
	End Sub

	Private Sub frmPesquisaSimples_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

		Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
		If p0TituloJanelaPesquisa <> "" Then Me.Text = p0TituloJanelaPesquisa
		Me.btSelecionar.Visible = p9RetornarResultado

		Me.cbColuna.Items.Add("Todas as colunas")
		For i As Integer = 0 To p6Colunas.GetUpperBound(0)
			Select Case p6Colunas(i, 1)
				Case "D" : Me.ListView1.Columns.Add(p6Colunas(i, 0), 100, HorizontalAlignment.Right)
				Case "C" : Me.ListView1.Columns.Add(p6Colunas(i, 0), 100, HorizontalAlignment.Center)
				Case Else : Me.ListView1.Columns.Add(p6Colunas(i, 0), 100, HorizontalAlignment.Left)
			End Select
			Me.cbColuna.Items.Add(p6Colunas(i, 0))
		Next

		' Selecting the first entry runs the first search, with no filter.
		Me.cbColuna.SelectedIndex = 0

	End Sub

	''' <summary>
	''' The typed text is matched anywhere inside the chosen column, or inside any column when
	''' "Todas as colunas" is chosen. It goes to the server as a parameter.
	''' </summary>
	Private Sub Pesquisar()

		Dim strSQL As String = ""
		Dim strErro As String
		Dim recLocal As New Recordset
		Dim filtros As New List(Of String)
		Dim valores As New List(Of Object)

		If Me.txtPesquisa.Text <> "" Then
			For i As Integer = 0 To p8ColunasFiltro.Length - 1
				If Me.cbColuna.SelectedIndex = 0 Or Me.cbColuna.SelectedIndex = i + 1 Then
					filtros.Add(p8ColunasFiltro(i) & " LIKE ?")
					valores.Add("%" & Me.txtPesquisa.Text & "%")
				End If
			Next
		End If

		strSQL = "SELECT " & String.Join(", ", p7ColunasLista) & " "
		strSQL = strSQL & "FROM " & p3Tabela & " "
		strSQL = strSQL & "WHERE (" & IIf(p4CriterioOpcional <> "", p4CriterioOpcional, "1 = 1") & ") "
		If filtros.Count > 0 Then strSQL = strSQL & "AND (" & String.Join(" OR ", filtros) & ") "
		If p10GroupBy <> "" Then strSQL = strSQL & "GROUP BY " & p10GroupBy & " "
		If p5OrdemListagem <> "" Then strSQL = strSQL & "ORDER BY " & p5OrdemListagem & " "

		Me.ListView1.BeginUpdate()
		Me.ListView1.Items.Clear()
		strErro = Consultar(strSQL, recLocal, valores.ToArray())
		If strErro = "" Then
			Do While Not recLocal.EOF
				Dim item As ListViewItem = Me.ListView1.Items.Add(recLocal.Fields(0).Value & "")
				For i As Integer = 1 To recLocal.Fields.Count - 1
					item.SubItems.Add(recLocal.Fields(i).Value & "")
				Next
				EfeitoZebradoListView(Me.ListView1)
				recLocal.MoveNext()
			Loop
			recLocal.Close()
			Me.ListView1.Items(0).Selected = True
		ElseIf strErro <> "-1" Then
			MsgBox("Ocorreu um erro ao pesquisar os registros!" & vbCrLf & vbCrLf & strErro, MsgBoxStyle.Exclamation)
		End If
		Me.ListView1.EndUpdate()
		SetListViewColumnWidth(Me.ListView1)

	End Sub

	''' <summary>
	''' CallByName resolves the method name without regard to case ("localizarPerfil" reaches
	''' LocalizarPerfil) and converts the text of the first column to the method's parameter type.
	''' </summary>
	Private Sub Selecionar()
		If Not p9RetornarResultado Or Me.ListView1.SelectedItems.Count = 0 Then Exit Sub
		CallByName(p1FormOrigem, p2MetodoOrigem, CallType.Method, Me.ListView1.SelectedItems(0).Text)
		Me.Close()
	End Sub

	Private Sub txtPesquisa_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPesquisa.TextChanged
		Pesquisar()
	End Sub

	Private Sub cbColuna_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbColuna.SelectedIndexChanged
		Pesquisar()
	End Sub

	Private Sub ListView1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
		Selecionar()
	End Sub

	Private Sub btSelecionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSelecionar.Click
		Selecionar()
	End Sub

	Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
		Me.Close()
	End Sub

End Class
