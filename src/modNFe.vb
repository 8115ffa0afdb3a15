''' <summary>
''' Works out NF-e numbers and files with three helpers that share no state. One reads the used
''' numbers through Consultar and picks the lowest free one. One scans a repository folder for the
''' file whose name carries a given invoice id. One reads the Id and nNF values from an NF-e XML
''' file.
''' </summary>
Module modNFe

    ''' <summary>
    ''' Returns the smallest positive number not used in faturas.id_nfe or in
    ''' nfe_numeracao_cancelada, so cancelled numbers are never reused. A query error is shown
    ''' and gives 0, which is no number.
    ''' </summary>
    Public Function GetFirstAvailableIdNFe() As Integer

        Dim CriterioSql As String = ""
        Dim ErrNum As String = ""
        Dim Rst As New ADODB.Recordset
        Dim UsedIds As New List(Of Integer)

        CriterioSql = "SELECT `id_nfe` "
        CriterioSql &= "FROM `faturas` "
        CriterioSql &= "WHERE `id_nfe` IS NOT NULL "
        CriterioSql &= "UNION ALL "
        CriterioSql &= "SELECT `id_nfe` "
        CriterioSql &= "FROM `nfe_numeracao_cancelada` "
        CriterioSql &= "GROUP BY 1 "
        CriterioSql &= "ORDER BY 1 "

        ErrNum = Consultar(CriterioSql, Rst)

        If ErrNum = "" Then

            Do Until Rst.EOF = True

                ' Rows from both tables go into UsedIds, and repeated values do no harm because
                ' Except ignores duplicates.
                UsedIds.Add(Rst.Fields("id_nfe").Value)
                Rst.MoveNext()

            Loop
            Rst.Close()

            ' Except is evaluated lazily, so counting from 1 stops at the first missing number:
            ' with 1, 2 and 4 used, the result is 3.
            GetFirstAvailableIdNFe = Enumerable.Range(1, Integer.MaxValue).Except(UsedIds).FirstOrDefault()

        ElseIf ErrNum = "-1" Then

            Rst.Close()
            ' An ErrNum of "-1" gives 1 without reading any rows.
            GetFirstAvailableIdNFe = 1

        Else

            MsgBox("Ocorreu um erro ao consultar a numeração de NF-e!" & vbNewLine & vbNewLine & ErrNum, MsgBoxStyle.Exclamation)
            GetFirstAvailableIdNFe = 0

        End If

    End Function

    Public Function GetCaminhoXmlNfe(ByVal pCaminhoRepositorio As String, ByVal pIdFatura As Integer) As String

        If pCaminhoRepositorio = "" Or System.IO.Directory.Exists(pCaminhoRepositorio) = False Then

            Return ""

        End If

        Dim ArrArquivosXml() As String
        ' Only files directly in the folder are listed, and the first match in listing order wins.
        ArrArquivosXml = System.IO.Directory.GetFiles(pCaminhoRepositorio)
        Dim CaminhoXmlEncontrado As String = ""
        Dim FileName As String = ""
        Dim IdFaturaString As String = ""

        For i As Integer = 0 To ArrArquivosXml.Count - 1

            FileName = System.IO.Path.GetFileName(ArrArquivosXml(i))

            ' The invoice id is the 9 characters starting at position 26 of the file name. A file
            ' without digits there is skipped.
            IdFaturaString = Mid(FileName, 26, 9)
            ' The Like test lets ToInt32 see only nine digits, because AndAlso skips the
            ' conversion otherwise. Leading zeros drop out, so "000000123" matches invoice 123.
            If IdFaturaString Like "#########" AndAlso System.Convert.ToInt32(IdFaturaString) = pIdFatura Then

                CaminhoXmlEncontrado = ArrArquivosXml(i)

                Exit For

            End If

        Next

        If CaminhoXmlEncontrado = "" Then

            Return ""

        Else

            Return CaminhoXmlEncontrado

        End If

    End Function

    Public Sub GetIdNnfFromXML(ByVal pCaminho As String, ByRef pId As String, ByRef pNnf As String)

        Dim XmlDS As New DataSet

        ' The comparison is case-sensitive, so a ".XML" file takes the else branch and both
        ' outputs become "0".
        If System.IO.Path.GetExtension(pCaminho) = ".xml" Then

            Dim XmlSettings As New System.Xml.XmlReaderSettings
            XmlSettings.DtdProcessing = System.Xml.DtdProcessing.Prohibit
            XmlSettings.XmlResolver = Nothing

            Using XmlLeitor As System.Xml.XmlReader = System.Xml.XmlReader.Create(pCaminho, XmlSettings)
                XmlDS.ReadXml(XmlLeitor)
            End Using

            ' ReadXml names tables after elements, so the file needs an infNFe element with Id and
            ' an ide element with nNF. The first row of each is used.
            pId = XmlDS.Tables("infNFe").Rows.Item(0)("Id")
            pNnf = XmlDS.Tables("ide").Rows.Item(0)("nNF")

        Else

            pId = 0
            pNnf = 0

        End If

    End Sub

End Module
