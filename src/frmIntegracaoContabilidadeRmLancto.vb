''' <summary>
''' The accounting screen while contabilizacao.rm is on: the analysis of
''' frmIntegracaoContabilidadeLancto, whose export here writes the RM import text file into the
''' chosen folder instead of posting to the SELTEZA database, then marks the rows exported.
''' </summary>
Public Class frmIntegracaoContabilidadeRmLancto
	Inherits frmIntegracaoContabilidadeLancto

	Public Sub New()
		MyBase.New()
		Me.Text = "Contabilização RM (Lançamento)"
	End Sub

	Protected Overrides Sub Exportar()

		Dim arquivo As String

		' The fixed fields of every line come from these settings, so none may be blank.
		For Each parametro As String In {"codigoColigada", "filialLancamento", "centroCusto", "codigoHistorico", "numeroLote"}
			If GetConfig("contabilizacao.rm." & parametro) = "" Then
				MsgBox("O parâmetro ""contabilizacao.rm." & parametro & """ não foi configurado!" & vbNewLine & vbNewLine & "Impossível exportar!", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
				Exit Sub
			End If
		Next

		If FolderBrowserDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

		' Named like the Resumo .csv: NAME_RM_FAT_yyyy-MM.txt or NAME_RM_REC_yyyy-MM-dd_yyyy-MM-dd.txt.
		If rbFaturamento.Checked Then
			arquivo = "_RM_FAT_" & Format(dtpCompetencia.Value, "yyyy-MM")
		Else
			arquivo = "_RM_REC_" & Format(dtInicial.Value, "yyyy-MM-dd") & "_" & Format(dtFinal.Value, "yyyy-MM-dd")
		End If
		arquivo = IO.Path.Combine(FolderBrowserDialog1.SelectedPath, UCase(strNomeEmpresa) & arquivo & ".txt")

		Try
			ArquivoRm = New IO.StreamWriter(arquivo, False, System.Text.Encoding.Default)
			MyBase.Exportar()
		Catch ex As Exception
			MsgBox("Ocorreu um erro ao gravar o arquivo!" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical)
		Finally
			If ArquivoRm IsNot Nothing Then ArquivoRm.Close()
			ArquivoRm = Nothing
		End Try

	End Sub

End Class
