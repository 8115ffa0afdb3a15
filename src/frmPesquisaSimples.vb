' SHELL: to be replaced by the real form.
Public Class frmPesquisaSimples
	Inherits System.Windows.Forms.Form
	Public p0TituloJanelaPesquisa, p2MetodoOrigem, p3Tabela, p4CriterioOpcional, p5OrdemListagem, p10GroupBy As String
	Public p1FormOrigem As Form
	Public p6Colunas(,) As String
	Public p7ColunasLista(), p8ColunasFiltro() As String
	Public p9RetornarResultado As Boolean = True
End Class
