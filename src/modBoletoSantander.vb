''' <summary>
''' Produces the data for Santander boletos. It builds a fixed-width 240-position remittance text
''' from installment rows and the barcode digits and typeable line for a single slip. It also
''' computes the due-date factor, the nosso número and the module-10 and module-11 check digits, and
''' gives Portuguese texts for return-file occurrence and rejection codes. Bank, account and cedente
''' values come from GetConfig, and the remittance counter is read there and written back with
''' SetConfig once a file is complete. GetFatorVencimento yields the factor that GetCodigoBarras and
''' GetLinhaDigitavel take as text, and GetLinhaDigitavel cuts fixed positions out of the
''' GetCodigoBarras result, so both must keep the same layout.
''' </summary>
Module modBoletoSantander
    ''' <summary>
    ''' Builds the whole remittance as one string: a file header, one lot header, a P and a Q record
    ''' per row of rst, then the lot and file trailers, each ending in vbNewLine. rst must be open
    ''' on its first row with id_fatura, id_parcela, id_sub_parcela, nosso_numero, data_vencimento,
    ''' valor_parcela and data_emissao. The loop leaves rst at EOF and does not close it. A failed
    ''' address lookup returns "" before the counter is saved.
    ''' </summary>
    Public Function GetArquivoRemessa(ByVal rst As ADODB.Recordset) As String
        Dim SQL As String = ""
        Dim ln As String = ""
        Dim msg As String = ""
        ' The remittance number is the stored counter plus one. It is written back only at the
        ' end, so an early return leaves the counter as it was and the next attempt reuses the
        ' same number.
        Dim idGeracaoRemessa As Integer = GetConfig("boleto.sequencialRemessa") + 1
        ' Numbers the detail records inside the lot: 1 for the first P, 2 for its Q, 3 for the
        ' next P, rising by two per row.
        Dim numeroSequencialRegistroLote As Integer = 1
        Dim numeroSequencial As Integer = 1
        Dim numeroLote As Integer = 1
        ' Counts detail records, not rows: each row adds one for P and one for Q, so three rows
        ' leave 6 here.
        Dim qtdeTitulos As Integer = 0
        ' These never change and only feed the trailer counts. With numeroLote and
        ' numeroSequencial they add the lot header, lot trailer, file header and file trailer to
        ' the detail count.
        Dim qtdeBoletos As Integer = 1
        Dim qtdeSacadores As Integer = 1

        Dim rstEmpresa As New ADODB.Recordset
        ' The company row supplies the CNPJ and corporate name used in both headers; the recordset
        ' is closed once the lot header is written.
        Consultar("SELECT * FROM `empresa` ", rstEmpresa)
        Dim rstDados As New ADODB.Recordset

        'Cabecalho de Arquivo
        ln = GetConfig("boleto.numeroBanco")
        ln &= "0000"
        ln &= "0"
        ln &= Space(8)
        ln &= "2"
        ' Strips dots, slash and hyphen, then left-pads with zeros to 15, e.g. 12.345.678/0001-90
        ' becomes 012345678000190.
        ln &= Replace(Replace(Replace(rstEmpresa.Fields("cnpj").Value, ".", ""), "/", ""), "-", "").Trim.PadLeft(15, "0")
        ln &= GetConfig("boleto.cedente.codigoTransmissao")
        ln &= Space(25)
        ' The name is padded to 30 before Left cuts it to 30, so short and long names both reach
        ' RemoveSpecialChar as exactly 30 characters.
        ln &= RemoveSpecialChar(Left(rstEmpresa.Fields("razao_social").Value.PadRight(30, " "), 30))
        ln &= "Banco Santander".PadRight(30, " ")
        ln &= Space(10)
        ln &= "1"
        ' Generation date as day, month and four-digit year, read from the clock when the file is
        ' built.
        ln &= Format(Now, "ddMMyyyy")
        ln &= Space(6)
        ' The same remittance number is written here with six digits and in the lot header with
        ' eight, e.g. 57 gives 000057 and 00000057.
        ln &= Format(idGeracaoRemessa, "000000")
        ln &= "040"
        ln &= Space(74)
        ln &= vbNewLine

        'Cabecalho de Lote
        ln &= GetConfig("boleto.numeroBanco")
        ' Lot 0001 is the only lot written; every detail record and the lot trailer repeat 0001 in
        ' this place.
        ln &= "0001"
        ln &= "1"
        ln &= "R"
        ln &= "01"
        ln &= Space(2)
        ln &= "030"
        ln &= Space(1)
        ln &= "2"
        ln &= Replace(Replace(Replace(rstEmpresa.Fields("cnpj").Value, ".", ""), "/", ""), "-", "").Trim.PadLeft(15, "0")
        ln &= Space(20)
        ln &= GetConfig("boleto.cedente.codigoTransmissao")
        ln &= Space(5)
        ln &= RemoveSpecialChar(Left(rstEmpresa.Fields("razao_social").Value.PadRight(30, " "), 30))
        ln &= Space(40)
        ln &= Space(40)
        ln &= Format(idGeracaoRemessa, "00000000")
        ln &= Format(Now, "ddMMyyyy")
        ln &= Space(41)
        ln &= vbNewLine
        rstEmpresa.Close()

        ' An empty rst skips the loop and yields only the four framing records, with the trailers
        ' counting 2 and 4 records.
        While Not rst.EOF
            SQL = "SELECT c.codigo_ons, c.cnpj, c.razao_social, con.endereco, con.numero, con.bairro, con.cep, con.cidade, con.uf "
            SQL &= "FROM " & strTabelaClientes & " c, " & strTabelaClientesContatos & " cc, " & strTabelaContatos & " con, faturas f, faturas_det p "
            SQL &= "WHERE c.codigo_ons = cc.id_cliente "
            SQL &= "AND cc.id_contato = con.id "
            SQL &= "AND c.codigo_ons = f.codigo_ons "
            SQL &= "AND f.id_fatura = p.id_fatura "
            ' The three keys pin the query to the installment of the current row. The join keeps
            ' only contacts of type DOC, whose address fills segment Q.
            SQL &= "AND p.id_fatura = " & rst.Fields("id_fatura").Value & " "
            SQL &= "AND p.id_parcela = " & rst.Fields("id_parcela").Value & " "
            SQL &= "AND p.id_sub_parcela = " & rst.Fields("id_sub_parcela").Value & " "
            SQL &= "AND cc.tipo = 'DOC' "
            ' Without that address no file is built: the caller takes the empty text as a failure.
            msg = Consultar(SQL, rstDados)
            ' Consultar returns empty text on success. "-1" is shown as the client having no DOC
            ' contact, and any other text is shown as is. rstDados is closed first so it is not
            ' left open after the early return.
            If msg <> "" Then
                If rstDados.State = ADODB.ObjectStateEnum.adStateOpen Then rstDados.Close()
                MsgBox("Não foi possível buscar o endereço do sacado da fatura " & Format(rst.Fields("id_fatura").Value, "000000") & "!" & vbNewLine & vbNewLine & _
                       IIf(msg = "-1", "O cliente não tem contato do tipo DOC.", msg), MsgBoxStyle.Exclamation)
                Return ""
            End If

            'Segmento P
            'Remessa 240 posicoes
            ln &= GetConfig("boleto.numeroBanco")
            ' Segment P carries the bank account, nosso número, due date, amount and issue date.
            ' Its sequence number is taken before the counter is bumped below.
            ln &= "0001"
            ln &= "3"   'Número do Registro Detalhe
            ln &= Format(numeroSequencialRegistroLote, "00000")
            ln &= "P"                           'Código do Segmento do Registro Detalhe
            ln &= Space(1)
            ln &= "01"   'Registro de titulos
            ln &= GetConfig("boleto.cedente.agencia")
            ln &= GetConfig("boleto.cedente.agenciaDigito")
            ln &= GetConfig("boleto.cedente.contaCorrente")
            ln &= GetConfig("boleto.cedente.contaCorrenteDigito")
            ln &= GetConfig("boleto.cedente.contaCobranca")
            ln &= GetConfig("boleto.cedente.contaCobrancaDigito")
            ln &= Space(2)
            ' Copied as stored, with no padding or cutting, so the record length follows the
            ' stored length of nosso_numero.
            ln &= rst.Fields("nosso_numero").Value
            ln &= GetConfig("boleto.tipoCobranca")
            ln &= "1"           'Carteira
            ln &= "1"           'Cadastramento Normal
            ln &= Space(1)  'Tipo de Documento
            ln &= Space(1)  'Emissão de Bloqueto
            ' Joins codigo_ons, the invoice as six digits, the installment as two and the
            ' sub-installment. For example, invoice 42, installment 3 and sub-installment 1 append
            ' 000042031. GetIdentificacaoBoleto builds the same key.
            ln &= (rstDados.Fields("codigo_ons").Value & Format(rst.Fields("id_fatura").Value, "000000") & Format(rst.Fields("id_parcela").Value, "00") & rst.Fields("id_sub_parcela").Value).PadRight(15, " ")  'Seu número
            ln &= Format(rst.Fields("data_vencimento").Value, "ddMMyyyy")
            ' Amount in cents, zero-padded to 15: 150.50 becomes 15050 and then 000000000015050.
            ln &= CStr(rst.Fields("valor_parcela").Value * 100).PadLeft(15, "0")
            ln &= "0000"            'Agência encarregada da cobrança
            ln &= "0"
            ln &= Space(1)      'Espécie de título
            ln &= "02"              'Duplicata de Serviço
            ln &= "N"       'Aceite
            ln &= Format(rst.Fields("data_emissao").Value, "ddMMyyyy")
            ln &= "3"       'Com desconto
            ' The discount date, value and code and the second and third discount fields are all
            ' sent as zeros.
            ln &= "".PadLeft(8, "0")       'Data
            ln &= "".PadLeft(15, "0")       'Valor
            ln &= "".PadLeft(1, "0")       'Código
            ln &= "".PadLeft(8, "0")       'Data
            ln &= "".PadLeft(15, "0")       'Desconto
            ln &= "".PadLeft(15, "0")       'Desconto 2
            ln &= "".PadLeft(15, "0")       'Desconto 3
            ln &= Space(25)  'Código de identificação
            ln &= "0"       'Tipo de Devolução
            ln &= "00"       'Não protestar (número de dias para protesto 00, 01, 02, 03, ...29)
            ln &= "2"       'Código da moeda
            ln &= "0"       'Não debitáv
            ln &= "00"       'Brancos
            ln &= "00"       'Código para Baixa/Devolução
            ln &= Space(11)
            ln &= vbNewLine
            ' Both counters move once here and again after segment Q, so each record gets the next
            ' number in turn.
            numeroSequencialRegistroLote += 1
            qtdeTitulos += 1

            'Segmento Q
            'Remessa 240 posicoes
            ln &= GetConfig("boleto.numeroBanco")
            ' Segment Q describes the payer from rstDados and shares the sequence counter with
            ' segment P.
            ln &= "0001"
            ln &= "3"   'Número do Registro Detalhe
            ln &= Format(numeroSequencialRegistroLote, "00000")
            ln &= "Q"                           'Código do Segmento do Registro Detalhe
            ln &= Space(1)
            ln &= "01"   'Registro de titulos
            ln &= "2"       'tipo de inscrição 2=CNPJ
            ' Same punctuation stripping and 15-digit zero padding as the company CNPJ in the
            ' headers.
            ln &= Replace(Replace(Replace(rstDados.Fields("cnpj").Value, ".", ""), "/", ""), "-", "").Trim.PadLeft(15, "0")  'Número de inscrição
            ln &= RemoveSpecialChar(Left(rstDados.Fields("razao_social").Value.PadRight(40, " "), 40))  'Nome do Sacado
            ' Street and number are joined with ", " before being padded and cut to 40.
            ln &= RemoveSpecialChar(Left((rstDados.Fields("endereco").Value & ", " & rstDados.Fields("numero").Value).PadRight(40, " "), 40))   'Endereço
            Dim bairro As String = RemoveSpecialChar(Left(rstDados.Fields("bairro").Value.PadRight(15, " "), 15))  'Bairro
            ' A district that is blank after cleaning becomes "-" padded to 15, so the field is
            ' never all spaces. The city below gets the same treatment.
            ln &= IIf(Trim(bairro) = "", "-".PadRight(15), bairro)
            ' The CEP loses its hyphen and is split into its first five and last three characters,
            ' e.g. 01310-100 gives 01310 and 100.
            ln &= Left(Replace(rstDados.Fields("cep").Value, "-", ""), 5)   'CEP - Primeiros 5 dígitos
            ln &= Right(Replace(rstDados.Fields("cep").Value, "-", ""), 3)   'CEP - 3 últimos dígitos
            Dim cidade As String = RemoveSpecialChar(Left(rstDados.Fields("cidade").Value.PadRight(15, " "), 15))
            ln &= IIf(Trim(cidade) = "", "-".PadRight(15), cidade)
            ln &= rstDados.Fields("uf").Value
            ln &= "0"   'Tipo de Inscrição do Sacador/Avalista.  Deixe o campo com Zeros
            ln &= "000000000000000" 'Número de Inscrição do Sacador/Avalista.  Deixe o campo todo em Zeros
            ln &= Space(40)
            ln &= "000"
            ln &= "000"             'Código dos Bancos Correspondentes
            ln &= "000"
            ln &= "000"
            ln &= Space(19)
            ln &= vbNewLine
            numeroSequencialRegistroLote += 1
            qtdeTitulos += 1

            ' The cursor advances before rstDados is closed, so the next pass reopens rstDados
            ' through Consultar for the next installment.
            rst.MoveNext()
            rstDados.Close()
        End While

        'Trailer de Lote
        ln &= GetConfig("boleto.numeroBanco")
        ln &= "0001"
        ln &= "5"       'Número do Registro Detalhe
        ln &= Space(9)  'Brancos
        ' Records in the lot: the lot header, the details and this trailer. Three rows give 1 + 6
        ' + 1 = 8, written as 000008.
        ln &= Format(numeroLote + qtdeTitulos + qtdeBoletos, "000000")
        ln &= Space(217)    'Brancos
        ln &= vbNewLine

        'Trailer de Arquivo
        ln &= GetConfig("boleto.numeroBanco")
        ln &= "9999"
        ln &= "9"       'Número do Registro Detalhe
        ln &= Space(9)  'Brancos
        ' Counts the lot, plus the file header and trailer. Three rows give 1 + 1 + 6 + 1 + 1 = 10
        ' in the next field.
        ln &= "000001"  'Quantidade de Lotes = Arquivo de Remessa Com Boleto
        ln &= Format(numeroSequencial + numeroLote + qtdeTitulos + qtdeBoletos + qtdeSacadores, "000000")
        ln &= Space(211)    'Brancos
        ln &= vbNewLine

        ' Reached only after every row was written, so the counter advances once per fully built
        ' file.
        Call SetConfig("boleto.sequencialRemessa", "Número Inteiro", idGeracaoRemessa)

        Return ln
    End Function

    ''' <summary>
    ''' Builds the barcode digits: bank code, currency "9", a check digit, then a free field of due
    ''' factor, amount, "9", cedente code, nosso número, "0" and carteira. pFatorVencimento is
    ''' concatenated as passed, so it must already be formatted.
    ''' </summary>
    Public Function GetCodigoBarras(ByVal pFatorVencimento As String, ByVal pValorDocumento As Double, ByVal pNossoNumero As String)
        Dim strCodigoBarras As String = ""
        Dim strCampoLivre As String = ""

        strCodigoBarras = strCodigoBarras & GetConfig("boleto.numeroBanco")   '1-3
        strCodigoBarras = strCodigoBarras & "9"   '4
        strCampoLivre = strCampoLivre & pFatorVencimento    '6-9
        ' Amount in cents padded to ten, e.g. 150.50 becomes 0000015050.
        strCampoLivre = strCampoLivre & CStr(pValorDocumento * 100).PadLeft(10, "0")  '10-19
        strCampoLivre = strCampoLivre & "9"     '20
        strCampoLivre = strCampoLivre & GetConfig("boleto.cedente.codigo") '21-26
        strCampoLivre = strCampoLivre & pNossoNumero     '27-43
        strCampoLivre = strCampoLivre & "0"   'IOS  44
        strCampoLivre = strCampoLivre & GetConfig("boleto.carteira")    '45-46

        'Calcular o Digito
        Dim nSoma As Integer = 0
        Dim nPeso As Integer = 2
        Dim nResto As Integer = 0
        Dim strDV As String = ""

        ' Module 11 over every character built so far, without the check digit. The weights run
        ' from the rightmost character leftwards: 2, 3 and so on up to 9, then back to 2. CInt
        ' throws if a config value holds a non-digit.
        For nPosicao As Integer = (strCodigoBarras & strCampoLivre).Length To 1 Step -1
            nSoma += CInt(Mid((strCodigoBarras & strCampoLivre), nPosicao, 1)) * nPeso
            If nPeso < 9 Then
                nPeso += 1
            Else
                nPeso = 2
            End If
        Next
        'Verifica o dv da Linha Digitável
        nResto = nSoma Mod 11
        ' The digit is 11 minus the remainder, so remainder 4 gives 7. Remainders 0 and 1 would
        ' give 11 and 10 and are forced to "1", as is 10, so the digit is always 1 to 9.
        strDV = 11 - nResto
        Select Case nResto
            Case 0, 1, 10
                strDV = "1"
        End Select


        ' The check digit goes in at position 5, after bank and currency and before the free
        ' field.
        Return strCodigoBarras & strDV & strCampoLivre
    End Function

    Public Function GetFatorVencimento(ByVal pDataVencimento As Date) As Integer
        ' Days from 7 Oct 1997 to the due date, e.g. 8 Oct 1997 gives 1, starting again at 1000 past
        ' 9999 (22/02/2025 on). Dates on or before the base date give 0 or a negative number.
        Dim fatorVencimento As Integer = DateDiff(DateInterval.Day, DateSerial(1997, 10, 7), pDataVencimento)
        If fatorVencimento < 9999 Then
            Return fatorVencimento
        Else
            ' A day count of 9999 maps to itself, 10000 to 1000 and 18999 to 9999 again, after
            ' which 19000 comes back to 1000.
            Return (fatorVencimento - 1000) Mod 9000 + 1000
        End If
    End Function

    ''' <summary>
    ''' Builds the typeable line from the barcode text. Three fields are cut from fixed positions of
    ''' pCodigoBarras, each with its own module-10 digit and a dot after its fifth character. They
    ''' are followed by the barcode check digit and then the due factor and amount.
    ''' </summary>
    Public Function GetLinhaDigitavel(ByVal pNossoNumero As String, ByVal pCodigoBarras As String, ByVal pDvCodigoBarras As String, ByVal pFatorVencimento As String, ByVal pValorDocumento As Double) As String
        Dim primeiroBloco As String = ""
        Dim segundoBloco As String = ""
        Dim terceiroBloco As String = ""
        Dim quartoBloco As String = ""
        Dim quintoBloco As String = ""

        primeiroBloco &= GetConfig("boleto.numeroBanco")   '1-3
        primeiroBloco &= "9"   '4
        ' Positions 20 to 24 of the barcode: the five characters after the 19 taken by bank,
        ' currency, check digit, factor and amount.
        primeiroBloco &= Mid(pCodigoBarras, 20, 5) '5-9
        primeiroBloco &= GetDvModulo10(primeiroBloco)
        ' Nine characters plus the digit make ten, printed as the first five, a dot, then the last
        ' five.
        primeiroBloco = Left(primeiroBloco, 5) & "." & Right(primeiroBloco, 5)

        segundoBloco &= Mid(pCodigoBarras, 25, 10) '10-19
        segundoBloco &= GetDvModulo10(segundoBloco)
        ' Ten characters plus the digit make eleven, so the split is five, a dot, then six; the
        ' third field follows the same rule.
        segundoBloco = Left(segundoBloco, 5) & "." & Right(segundoBloco, 6)

        terceiroBloco &= Mid(pCodigoBarras, 35, 10)
        terceiroBloco &= GetDvModulo10(terceiroBloco)
        terceiroBloco = Left(terceiroBloco, 5) & "." & Right(terceiroBloco, 6)

        quartoBloco &= pDvCodigoBarras

        quintoBloco &= pFatorVencimento    '6-9
        ' Amount in cents padded to ten, the same text as positions 10 to 19 of the barcode when
        ' the same factor and value are passed.
        quintoBloco &= CStr(pValorDocumento * 100).PadLeft(10, "0")  '10-19

        Return primeiroBloco & " " & segundoBloco & " " & terceiroBloco & " " & quartoBloco & " " & quintoBloco
    End Function

    ''' <summary>
    ''' Module-10 check digit: multiplies from the rightmost digit leftwards by 2, 1, 2, 1 and
    ''' subtracts 9 from any product of 10 or more. It sums the results and returns 10 minus the
    ''' remainder by 10, or 0 when that remainder is 0. E.g. "45": 5*2=10 becomes 1, plus 4*1=4, sum
    ''' 5, digit 5.
    ''' </summary>
    Private Function GetDvModulo10(ByVal pConteudo As String) As String
        Dim soma As Integer = 0
        Dim resultado As Integer = 0
        Dim fator As Integer = 2
        Dim resto As Integer = 0
        Dim dv As String = ""

        For intContaMod10 As Integer = pConteudo.Length To 1 Step -1
            resultado = CInt(Mid(pConteudo, intContaMod10, 1)) * fator
            If resultado >= 10 Then
                resultado = resultado - 9
            End If
            soma = soma + resultado
            resultado = 0

            If fator = 2 Then
                fator = 1
            Else
                fator = 2
            End If
        Next

        resto = soma Mod 10
        If (resto <> 0) Then
            dv = 10 - resto
        Else
            dv = "0"
        End If

        Return dv
    End Function

    ''' <summary>
    ''' Pads the identification to 12 digits and appends a module-11 digit with weights 2 to 9 from
    ''' the right. E.g. 1 gives 000000000001, sum 1*2 = 2, remainder 2, digit 9, result
    ''' 0000000000019.
    ''' </summary>
    Public Function GetNossoNumero(ByVal pIdentificacao As Long) As String
        Dim conteudo As String = Format(pIdentificacao, "000000000000")
        Dim soma As Integer = 0, resto As Integer = 0
        Dim dv As String = ""
        Dim fator As Integer = 2

        For intContaMod11 As Integer = conteudo.Length To 1 Step -1
            soma = soma + CInt(Mid(conteudo, intContaMod11, 1)) * fator

            If fator < 9 Then
                fator += 1
            Else
                fator = 2
            End If
        Next

        resto = soma Mod 11

        ' Remainders 0 and 1 give 0, remainder 10 gives 1, and the rest give 11 minus the
        ' remainder, so one digit is always appended.
        Select Case resto
            Case 0, 1
                dv = "0"
            Case 10
                dv = "1"
            Case Else
                dv = 11 - resto
        End Select

        Return conteudo & dv
    End Function

    ''' <summary>
    ''' Turns a return-file occurrence code into a message. For the rejection codes 03, 26 and 30,
    ''' the note code is read as five two-character reason codes at positions 1, 3, 5, 7 and 9. Each
    ''' reason the table recognises is appended on its own line. Unknown occurrence codes give
    ''' "Ocorrência não tratada".
    ''' </summary>
    Public Function GetCodigoOcorrencia(ByVal pCodOcorrencia As String, ByVal pCodigoNota As String) As String
        ' Mid past the end of the text returns "", so a short note code leaves trailing pairs
        ' empty. An empty pair makes the lookup return "" and adds nothing.
        Dim codigoNota40a As String = Mid(pCodigoNota, 1, 2)
        Dim codigoNota40c As String = Mid(pCodigoNota, 3, 2)
        Dim codigoNota40d As String = Mid(pCodigoNota, 5, 2)
        Dim codigoNota40e As String = Mid(pCodigoNota, 7, 2)
        Dim codigoNota40f As String = Mid(pCodigoNota, 9, 2)
        Select Case pCodOcorrencia
            Case "02"
                Return "Entrada confirmada"
            Case "03"
                Return "Entrada rejeitada! " & vbNewLine & vbNewLine & _
                    "Motivo:" & vbNewLine & _
                    IIf(GetCodigoRejeicaoNota40a(codigoNota40a) = "", "", vbNewLine & GetCodigoRejeicaoNota40a(codigoNota40a)) & _
                    IIf(GetCodigoRejeicaoNota40a(codigoNota40c) = "", "", vbNewLine & GetCodigoRejeicaoNota40a(codigoNota40c)) & _
                    IIf(GetCodigoRejeicaoNota40a(codigoNota40d) = "", "", vbNewLine & GetCodigoRejeicaoNota40a(codigoNota40d)) & _
                    IIf(GetCodigoRejeicaoNota40a(codigoNota40e) = "", "", vbNewLine & GetCodigoRejeicaoNota40a(codigoNota40e)) & _
                    IIf(GetCodigoRejeicaoNota40a(codigoNota40f) = "", "", vbNewLine & GetCodigoRejeicaoNota40a(codigoNota40f))
            Case "04"
                Return "Transferência de carteira/entrada"
            Case "05"
                Return "Transferência de carteira/baixa"
            Case "06"
                Return "Liquidação"
            Case "09"
                Return "Baixa"
            Case "11"
                Return "Títulos em carteira (em ser)"
            Case "12"
                Return "Confirmação recebimento instrução de abatimento"
            Case "13"
                Return "Confirmação recebimento instrução de cancelanmento abatimento"
            Case "14"
                Return "Confirmação recebimento instrução alteração de vencimento"
            Case "17"
                Return "Liquidação após baixa ou liquidação título não registrado"
            Case "19"
                Return "Confirmação recebimento instrução de protesto"
            Case "20"
                Return "Confirmação recebimento instrução de sustação/cancelamento de protesto"
            Case "23"
                Return "Remessa a cartório (aponte em cartório)"
            Case "24"
                Return "Retirada de cartório e manutenção em carteira"
            Case "25"
                Return "Protestado e baixado (baixa por ter sido protestado)"
            Case "26"
                Return "Instrução rejeitada! " & vbNewLine & vbNewLine & _
                    "Motivo:" & vbNewLine & _
                    IIf(GetCodigoRejeicaoNota40a(codigoNota40a) = "", "", vbNewLine & GetCodigoRejeicaoNota40a(codigoNota40a)) & _
                    IIf(GetCodigoRejeicaoNota40a(codigoNota40c) = "", "", vbNewLine & GetCodigoRejeicaoNota40a(codigoNota40c)) & _
                    IIf(GetCodigoRejeicaoNota40a(codigoNota40d) = "", "", vbNewLine & GetCodigoRejeicaoNota40a(codigoNota40d)) & _
                    IIf(GetCodigoRejeicaoNota40a(codigoNota40e) = "", "", vbNewLine & GetCodigoRejeicaoNota40a(codigoNota40e)) & _
                    IIf(GetCodigoRejeicaoNota40a(codigoNota40f) = "", "", vbNewLine & GetCodigoRejeicaoNota40a(codigoNota40f))
            Case "27"
                Return "Confirmação do pedido de alteração de outros dados"
            Case "28"
                Return "Débito de tarifas/custas"
            Case "29"
                Return "Ocorrências do sacado"
            Case "30"
                Return "Alteração de dados rejeitada! " & vbNewLine & vbNewLine & _
                    "Motivo:" & vbNewLine & _
                    IIf(GetCodigoRejeicaoNota40a(codigoNota40a) = "", "", vbNewLine & GetCodigoRejeicaoNota40a(codigoNota40a)) & _
                    IIf(GetCodigoRejeicaoNota40a(codigoNota40c) = "", "", vbNewLine & GetCodigoRejeicaoNota40a(codigoNota40c)) & _
                    IIf(GetCodigoRejeicaoNota40a(codigoNota40d) = "", "", vbNewLine & GetCodigoRejeicaoNota40a(codigoNota40d)) & _
                    IIf(GetCodigoRejeicaoNota40a(codigoNota40e) = "", "", vbNewLine & GetCodigoRejeicaoNota40a(codigoNota40e)) & _
                    IIf(GetCodigoRejeicaoNota40a(codigoNota40f) = "", "", vbNewLine & GetCodigoRejeicaoNota40a(codigoNota40f))
            Case Else
                Return "Ocorrência não tratada"
        End Select
    End Function

    ''' <summary>
    ''' Maps a reason code by position: "01" is the first entry, "02" the second, and the text is
    ''' prefixed with " - ". Non-numeric codes, "00" and codes past the end make CInt or the index
    ''' throw, and the catch returns "" so the caller skips them.
    ''' </summary>
    Private Function GetCodigoRejeicaoNota40a(ByVal pCodOcorrencia As String) As String
        Dim CodRejeicaoNota40a() As String = {"Código do banco inválido", _
                                              "Código do registro detalhe inválido", _
                                              "Código do segmento inválido", _
                                              "Código do movimento não permitido para a carteira", _
                                              "Código de movimento inválido", _
                                              "Tipo/Número de inscrição do cedente inválidos", _
                                              "Agencia/Conta/DV inválido", _
                                              "Nosso número inválido", _
                                              "Nosso número duplicado", _
                                              "Carteira inválida", _
                                              "Forma de cadastramento do título inválida", _
                                              "Tipo de documento inválido", _
                                              "Identificação da emissão do bloqueto inválida", _
                                              "Identificação da distribuição do bloqueto inválida", _
                                              "Características da cobrança imcompatíveis", _
                                              "Data de vencimento inválida", _
                                              "Data de vencimento anterior a data de emissão", _
                                              "Vencimento fora do prazo de operação", _
                                              "Título a cargo de bancos correspondentes com vencimento inferior a xx dias", _
                                              "Valor do título inválido", _
                                              "Espécie do título inválida", _
                                              "Espécie não permitida para a carteira", _
                                              "Aceite inválido", _
                                              "Data de emissão inválida", _
                                              "Data de emissão posterior a data de entrada", _
                                              "Código de juros de mora inválido", _
                                              "Valor/Taxa de juros de mora inválido", _
                                              "Código de desconto inválido", _
                                              "Valor do desconto maior ou igual ao valor do título", _
                                              "Desconto a conceder não confere", _
                                              "Concessão de desconto - já existe desconto anterior", _
                                              "Valor do IOF", _
                                              "Valor do abatimento inválido", _
                                              "Valor do abatimento maior ou igual ao valor do título", _
                                              "Abatimento a conceder não confere", _
                                              "Concessão de abatimento - já existe abatimento anterior", _
                                              "Código para protesto inválido", _
                                              "Prazo para protesto inválido", _
                                              "Pedido de protesto não permitido para o título", _
                                              "Título com ordem de protesto emitida", _
                                              "Pedido de cancelamento/sustação para títulos sem instrução de protesto", _
                                              "Código para baixa/devolução inválido", _
                                              "Prazo para baixa/devolução inválido", _
                                              "Código de moeda inválido", _
                                              "Nome do sacado não informado", _
                                              "Tipo/Número de inscrição do sacado inválidos", _
                                              "Endereço do sacado não informado", _
                                              "CEP inválido", _
                                              "CEP sem praça de cobrança (não localizado)", _
                                              "CEP referente a um Banco Correspondente", _
                                              "CEP incompatível com a unidade de federação", _
                                              "Unidade de federação inválida", _
                                              "Tipo/Número de inscrição do sacador/avalista inválidos", _
                                              "Sacador/Avalista não informado", _
                                              "Nosso número no Banco Correspondente não informado", _
                                              "Código do Banco Correspondente não informado", _
                                              "Código da multa inválido", _
                                              "Data da multa inválida", _
                                              "Valor/Percentual da multa inválido", _
                                              "Movimento para título não cadastrado", _
                                              "Alteração de agência cobradora/dv inválida", _
                                              "Tipo de impressão inválido", _
                                              "Entrada para título já cadastrado", _
                                              "Número da linha inválido"}
        Try
            Return " - " & CodRejeicaoNota40a(CInt(pCodOcorrencia) - 1)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Same position lookup against a shorter list: "01" gives " - Por saldo", and anything outside
    ''' the list returns "".
    ''' </summary>
    Private Function GetCodigoRejeicaoNota40c(ByVal pCodOcorrencia As String) As String
        Dim CodRejeicaoNota40c() As String = {"Por saldo", _
                                              "Por conta", _
                                              "No próprio banco", _
                                              "Compensação eletrônica", _
                                              "Compensação convencional", _
                                              "Arquivo magnético", _
                                              "Após feriado local", _
                                              "Em cartório", _
                                              "Comandada banco", _
                                              "Comandada cliente arquivo", _
                                              "Conandada cliente on-line", _
                                              "Decurso prazo – cliente", _
                                              "Decurso prazo – banco"}
        Try
            Return " - " & CodRejeicaoNota40c(CInt(pCodOcorrencia) - 1)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Finds the installment with this nosso número and rebuilds the seu número key that segment P
    ''' of the remittance writes. Returns "" when Consultar reports anything.
    ''' </summary>
    Public Function GetIdentificacaoBoleto(ByVal pNossoNumero As String) As String
        Dim SQL As String = ""
        Dim rst As New ADODB.Recordset
        Dim msg As String = ""

        SQL = "SELECT c.codigo_ons, p.id_fatura, p.id_parcela, p.id_sub_parcela "
        SQL &= "FROM " & strTabelaClientes & " c, faturas f, faturas_det p "
        SQL &= "WHERE c.codigo_ons = f.codigo_ons "
        SQL &= "AND f.id_fatura = p.id_fatura "
        ' Backslashes and single quotes are doubled before the value is placed inside the quoted
        ' SQL literal.
        SQL &= "AND p.nosso_numero = '" & Replace(Replace(pNossoNumero, "\", "\\"), "'", "''") & "' "
        msg = Consultar(SQL, rst)
        If msg <> "" Then
            If rst.State = ADODB.ObjectStateEnum.adStateOpen Then rst.Close()
            Return ""
        Else
            ' The key is assigned to the function name, so it becomes the return value after the
            ' recordset is closed. It is taken from the row the recordset is on when opened.
            GetIdentificacaoBoleto = rst.Fields("codigo_ons").Value & Format(rst.Fields("id_fatura").Value, "000000") & Format(rst.Fields("id_parcela").Value, "00") & rst.Fields("id_sub_parcela").Value
            rst.Close()
        End If
    End Function

End Module
