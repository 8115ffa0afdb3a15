''' <summary>
''' Brings the database up to date by running the blocks of update.sql, in the application folder,
''' whose version exceeds the one stored in configuration. Lines are buffered and executed at each
''' '/' line and at the block's '--- END', which then saves that block's version, so blocks apply in
''' file order. The first error stops reading and is reported.
''' </summary>
Module modAutoUpdateDatabase
    Public Sub UpdateDatabase()
        Dim strBuffer As String = ""
        Dim strLinha As String = ""
        Dim strErro As String = ""
        Dim lngScriptFile As Integer
        Dim strFilePath = My.Application.Info.DirectoryPath & "\update.sql"
        lngScriptFile = FreeFile()
        Dim bolRollback As Boolean = False
        ' A missing setting is treated as version 0 and saved, so every block numbered above 0 is
        ' pending.
        Dim strVersaoBancoDados As String = GetConfig("sistema.versaoBancoDados", Nothing, False)
        If strVersaoBancoDados = "" Then
            strVersaoBancoDados = "0"
            SetConfig("sistema.versaoBancoDados", "String", "0", "0", "Última atualização do banco de dados", 1)
        End If
        Dim indexVersao As Integer
        If Dir(strFilePath) <> "" Then
            FileOpen(lngScriptFile, strFilePath, OpenMode.Input)
            Do While Not EOF(lngScriptFile)
                strLinha = LineInput(lngScriptFile)
                strLinha = Trim(strLinha)
                If Len(strLinha) > 0 Then
                    If Left(strLinha, 9) = "--- BEG #" Then
                        ' The version is the four characters from position 11, so '--- BEG # 0012'
                        ' gives 12; the lines after it are compared with the stored version.
                        indexVersao = CInt(Mid(strLinha, 11, 4))
                    ElseIf indexVersao > CDbl(strVersaoBancoDados) Then
                        If Left(strLinha, 7) = "--- END" Then
                            If Trim(strBuffer) <> "" Then
                                Try
                                    strErro = Executar(strBuffer)
                                Catch ex As Exception
                                End Try
                            End If
                            ' A failed statement stops the update before its version is recorded,
                            ' so the block runs again on the next start.
                            If strErro <> "" Then Exit Do
                            ' Raising the in-memory version too keeps any later block with the
                            ' same or a lower number from running in this pass.
                            strVersaoBancoDados = indexVersao
                            SetConfig("sistema.versaoBancoDados", "String", indexVersao, "0", "Última atualização do banco de dados", 1)

                            bolRollback = False
                            strBuffer = ""
                        ElseIf strLinha = "/" And Trim(strBuffer) <> "" Then
                            Try
                                ' The placeholders [[clientes]] and [[contatos]] become the
                                ' configured table names before the statement runs.
                                strErro = Executar(Replace(Replace(strBuffer, ("[[clientes]]"), strTabelaClientes), ("[[contatos]]"), strTabelaContatos))
                            Catch ex As Exception
                            End Try
                            strBuffer = ""
                            If strErro <> "" Then Exit Do
                        Else
                            strBuffer = strBuffer & strLinha & vbLf & vbCr
                        End If
                    End If
                End If
            Loop
            FileClose(lngScriptFile)
            ' indexVersao still holds the number of the block that failed.
            If strErro <> "" Then MsgBox("Ocorreu um erro ao atualizar o banco de dados para a versão " & indexVersao & "!" & vbNewLine & vbNewLine & strErro, MsgBoxStyle.Critical)
        End If
    End Sub
End Module
