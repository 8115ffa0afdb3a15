''' <summary>
''' Lists the receipts of a period sent to the RM Fluxus financial system
''' (data_exportacao_financeiro set) and clears the mark of the chosen ones, so they can be sent
''' again. The list and the reversal are those of frmIntegracaoContabilidadeEstorno.
''' </summary>
Public Class frmIntegracaoFinanceiroRmEstorno
	Inherits frmIntegracaoContabilidadeEstorno

	Public Sub New()
		MyBase.New()
		colunaExportacao = "data_exportacao_financeiro"
		rbRecebimento.Checked = True
		gbTipo.Visible = False
		Me.Text = "Integração RM Fluxus (Estorno)"
	End Sub

End Class
