Imports ADODB
Module modBoletoBradesco

    ''' <summary>
    ''' Builds one header, one detail per row of rst, and a trailer. Each record is 400 characters
    ''' and ends with its 6-digit record counter. rst is read to EOF and left there.
    ''' </summary>
    Public Function GetArquivoRemessa(ByVal rst As ADODB.Recordset) As String
        Dim linha As String = ""
        Dim strSql As String = ""
        Dim numSequencial, contadorLinha As Integer

        'esta rotina deve gerar um arquivo de remessa para o cliente informado no recordset rst, usado para emitir o boleto.
        numSequencial = GetConfig("boleto.sequencialRemessa", Nothing, False) + 1
        ' The header is record 000001. Details follow, and the trailer takes the last counter
        ' value.
        contadorLinha = 1

        Dim rstCedente As New ADODB.Recordset
        ' Only the current (first) row of empresa is read, for the company name.
        Consultar("SELECT * FROM `empresa` ", rstCedente)
        Dim rstCliente As New ADODB.Recordset

        ' REGISTRO MESTRE
        linha = "0"     'pos: 001 a 001 (tamanho 01)
        linha = linha & "1"    'pos: 002 a 002 (tamanho 01)
        linha = linha & "REMESSA" 'pos: 003 a 009 (tamanho 07)
        linha = linha & "01"    'pos: 010 a 011 (tamanho 02)
        linha = linha & "COBRANCA".PadRight(15, " ") 'pos: 012 a 026 (tamanho 15)
        ' Values longer than 20 characters are not truncated and would shift every later field.
        linha = linha & CStr(GetConfig("boleto.codigoEmpresa", Nothing, False)).PadLeft(20, "0") 'pos: 027 a 046 (tamanho 20)
        ' Left of a 30-wide PadRight forces exactly 30 characters, cutting longer names.
        linha = linha & RemoveSpecialChar(Left(rstCedente.Fields("razao_social").Value.PadRight(30, " "), 30), False, False) 'pos: 047 a 076 (tamanho 30)
        linha = linha & GetConfig("boleto.numeroBanco", Nothing, False) 'pos: 077 a 079 (tamanho 03)
        linha = linha & "Bradesco".PadRight(15, " ") 'pos: 080 a 094 (tamanho 15)
        linha = linha & Format(Now, "ddMMyy") 'pos: 095 a 100 (tamanho 06)
        linha = linha & Space(8) 'pos: 101 a 108 (tamanho 08)
        linha = linha & "MX" 'pos: 109 a 110 (tamanho 02)
        linha = linha & Format(numSequencial, "0000000") 'pos: 111 a 117 (tamanho 07)
        linha = linha & Space(277) 'pos: 118 a 394 (tamanho 277)
        linha = linha & Format(contadorLinha, "000000") & vbCrLf 'pos: 395 a 400 (tamanho 06)
        contadorLinha = contadorLinha + 1
        rstCedente.Close()

        Do While rst.EOF = False
            'REGISTRO DETALHE
            strSql = "SELECT * "

            'buscar os dados do cliente
            strSql = strSql & "FROM " & strTabelaClientes & " c, faturas f, faturas_det p "
            strSql = strSql & "WHERE c.codigo_ons = f.codigo_ons "
            strSql = strSql & "AND f.id_fatura = p.id_fatura "
            ' Non-numeric keys become NULL, and an equality with NULL matches no row.
            strSql = strSql & "AND p.id_fatura = " & SqlNumero(rst.Fields("id_fatura").Value) & " "
            strSql = strSql & "AND p.id_parcela = " & SqlNumero(rst.Fields("id_parcela").Value) & " "
            strSql = strSql & "AND p.id_sub_parcela = " & SqlNumero(rst.Fields("id_sub_parcela").Value) & " "
            Consultar(strSql, rstCliente)

            ' TIPO DE REGISTRO: REGISTRO DETALHE/TIPO 1
            'pos: 001 a 001 (tamanho 01)
            linha = linha & "1"
            'pos: 002 a 006 (tamanho 05)
            linha = linha & "".PadLeft(5, "0")
            'pos: 007 a 007 (tamanho 01)
            linha = linha & "".PadRight(1, " ")
            'pos: 008 a 012 (tamanho 05)
            linha = linha & "".PadLeft(5, "0")
            'pos: 013 a 019 (tamanho 07)
            linha = linha & "".PadLeft(7, "0")
            'pos: 020 a 020 (tamanho 01)
            linha = linha & "".PadRight(1, " ")
            'pos: 021 a 037 (tamanho 17)
            linha = linha & ("0" & _
            CStr(GetConfig("boleto.carteira", Nothing, False)).PadLeft(3, "0") & _
            CStr(GetConfig("boleto.cedente.agencia", Nothing, False)).PadLeft(5, "0") & _
            CStr(GetConfig("boleto.cedente.contaCorrente", Nothing, False)).PadLeft(7, "0") & _
            GetConfig("boleto.cedente.contaCorrenteDigito", Nothing, False))

            'pos: 038 a 062 (tamanho 25)
            linha = linha & (rstCliente.Fields("codigo_ons").Value & Format(rst.Fields("id_fatura").Value, "000000") & Format(rst.Fields("id_parcela").Value, "00") & rst.Fields("id_sub_parcela").Value).PadRight(25, " ")
            'pos: 063 a 065 (tamanho 03)
            linha = linha & "".PadLeft(3, "0")
            'pos: 066 a 066 (tamanho 01)
            linha = linha & "0"
            'pos: 067 a 070 (tamanho 04)
            linha = linha & "".PadLeft(4, "0")
            'pos: 071 a 081 (tamanho 11) nosso número
            'pos: 082 a 082 (tamanho 01) digito do nosso número
            linha = linha & Left(rst.Fields("nosso_numero").Value, 11)
            ' Assumes nosso_numero is stored as 11 digits plus the check digit, as GetNossoNumero
            ' returns it.
            linha = linha & Right(rst.Fields("nosso_numero").Value, 1)
            'pos: 083 a 092 (tamanho 10)
            linha = linha & "".PadLeft(10, "0")
            'pos: 093 a 093 (tamanho 01)
            linha = linha & "2"
            'pos: 094 a 094 (tamanho 01)
            linha = linha & "".PadRight(1, " ")
            'pos: 095 a 104 (tamanho 10)
            linha = linha & Space(10)
            'pos: 105 a 105 (tamanho 01)
            linha = linha & "".PadRight(1, " ")
            'pos: 106 a 106 (tamanho 01)
            linha = linha & "2"
            'pos: 107 a 108 (tamanho 02)
            linha = linha & Space(2)
            'pos: 109 a 110 (tamanho 02)
            linha = linha & "01"
            'pos: 111 a 120 (tamanho 10)
            linha = linha & Format(CInt(rst.Fields("id_fatura").Value & _
            rst.Fields("id_parcela").Value & "1"), "0000000000")
            'pos: 121 a 126 (tamanho 06)
            linha = linha & Format(rst.Fields("data_vencimento").Value, "ddMMyy")
            'pos: 127 a 139 (tamanho 13)
            linha = linha & CStr(rst.Fields("valor_parcela").Value * 100).PadLeft(13, "0")
            'pos: 140 a 142 (tamanho 03)
            linha = linha & "".PadLeft(3, "0")
            'pos: 143 a 147 (tamanho 05)
            linha = linha & "".PadLeft(5, "0")
            'pos: 148 a 149 (tamanho 02)
            linha = linha & "01"
            'pos: 150 a 150 (tamanho 01)
            linha = linha & "N"
            'pos: 151 a 156 (tamanho 06)
            linha = linha & Format(rst.Fields("data_emissao").Value, "ddMMyy")
            'pos: 157 a 158 (tamanho 02)
            linha = linha & "".PadLeft(2, "0")
            'pos: 159 a 160 (tamanho 02)
            linha = linha & "".PadLeft(2, "0")
            'pos: 161 a 173 (tamanho 13)
            linha = linha & "".PadLeft(13, "0")
            'pos: 174 a 179 (tamanho 06)
            linha = linha & "".PadLeft(6, "0")
            'pos: 180 a 192 (tamanho 13)
            linha = linha & "".PadLeft(13, "0")
            'pos: 193 a 205 (tamanho 13)
            linha = linha & "".PadLeft(13, "0")
            'pos: 206 a 218 (tamanho 13)
            linha = linha & "".PadLeft(13, "0")
            'pos: 219 a 220 (tamanho 02) (01 = CPF, 02 = CNPJ)
            linha = linha & "02"
            'pos: 221 a 234 (tamanho 14)
            linha = linha & _
            Replace(Replace(Replace(rstCliente.Fields("cnpj").Value, ".", ""), "/", ""), "-", "").Trim()
            'pos: 235 a 274 (tamanho 40)
            linha = linha & RemoveSpecialChar(Left(rstCliente.Fields("razao_social").Value.PadRight(40, " "), 40), False, False)
            'pos: 275 a 314 (tamanho 40)
            linha = linha & RemoveSpecialChar( _
            Left((rstCliente.Fields("endereco").Value & ", " & rstCliente.Fields("numero").Value & " - " & rstCliente.Fields("complemento").Value).PadRight(40, " "), 40), False, False)
            'pos: 315 a 326 (tamanho 12)
            linha = linha & "".PadRight(12, " ")
            'pos: 327 a 331 (tamanho 05)
            linha = linha & IIf(Replace(rstCliente.Fields("cep").Value, "-", "") = "", "00000", Left(rstCliente.Fields("cep").Value, 5))
            'pos: 332 a 334 (tamanho 03)
            linha = linha & IIf(Replace(rstCliente.Fields("cep").Value, "-", "") = "", "000", Right(rstCliente.Fields("cep").Value, 3))
            'pos: 335 a 394 (tamanho 60)
            linha = linha & "".PadRight(60, " ")

            'Grava o registro e passa para o proximo'
            'pos: 395 a 400 (tamanho 06)
            linha = linha & Format(contadorLinha, "000000") & vbCrLf
            contadorLinha = contadorLinha + 1

            ' rstCliente must be closed before the next iteration reopens it with a new query.
            rst.MoveNext()
            'Encerro rstCliente antes de reexecutar a consulta
            rstCliente.Close()

        Loop


        ' The trailer is 1+393+6 = 400 characters and, unlike the other records, gets no trailing
        ' vbCrLf.
        linha = linha & "9"     'pos: 001 a 001 (tamanho 01)
        linha = linha & Space(393)
        linha = linha & Format(contadorLinha, "000000")
        ' The sequence is stored only after the whole file has been built, so an exception earlier
        ' does not advance it.
        SetConfig("boleto.sequencialRemessa", "Número Inteiro", numSequencial, "", "", 0)

        GetArquivoRemessa = linha

    End Function

    ''' <summary>
    ''' Numeric values are inlined trimmed and unquoted. Anything else becomes the literal NULL.
    ''' </summary>
    Private Function SqlNumero(ByVal valor As Object) As String
        If IsNumeric(valor) Then Return CStr(valor).Trim()
        Return "NULL"
    End Function

    ''' <summary>
    ''' Doubles backslashes and single quotes for use inside a single-quoted literal. Nothing
    ''' becomes an empty string through the concatenation.
    ''' </summary>
    Private Function SqlTexto(ByVal valor As Object) As String
        Return Replace(Replace("" & valor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' The result is 44 characters only if agencia has 4 digits and carteira has 2, since neither
    ''' is padded here. The due-date factor must also arrive as 4 characters.
    ''' </summary>
    Public Function GetCodigoBarras(ByVal pFatorVencimento As String, ByVal pValorDocumento As Double, ByVal pNossoNumero As String)

        Dim codigoBarras, fatorValor, campoLivre As String
        codigoBarras = ""
        fatorValor = ""
        campoLivre = ""
        'Estrutura do Código de Barras - 44 POSIÇÕES
        'Campo 01 -> (três posições) - identificação do banco
        'Campo 02 -> (uma posição) - Moeda - "9" para o Real
        'Campo 03 -> (uma posição) - DV - Dígito que faz checagem do Código de Barras
        codigoBarras = codigoBarras & GetConfig("boleto.numeroBanco", Nothing, False)
        codigoBarras = codigoBarras & "9"

        'Campo 04 -> (quatro posições) - FATOR DE VENCIMENTO - Nas remessas utilizar o valor “zero”. Nas Cobranças SPC é aceito qualquer valor.
        'Campo 05 -> (dez posições) - Valor R$(reais) - Cobranças SPC deve ser o valor do título. Valor alocado com 8 digitos a esquerda e dois a direita, sem virgula, com zeros a esquerda.
        fatorValor = fatorValor & pFatorVencimento
        ' The value is in cents: 1234.56 becomes 123456, padded to "0000123456". Values of
        ' 100,000,000.00 or more exceed the 10 digits.
        fatorValor = fatorValor & CStr(CLng(pValorDocumento * 100)).PadLeft(10, "0")

        'Campo 06 -> (sete posições) - Agencia sem DV - Alocar codigo da agencia reduzido com zeros não significativos à esquerda
        'Campo 07 -> (sete posições) Modalidade/Carteira - Para todas as modalidades, com exceção das Cobranças SPC, a modalidade deve ser confirmada junto ao Banco Bradesco
        'Campo 08 -> (onze posições) - Número do "Nosso Número" sem o DV
        'Campo 09 -> (sete posições) - Conta sem DV - Alocar codigo do cedente com zeros não significativos à esquerda
        'Campo 10 -> (uma posição) - Zero.
        campoLivre = campoLivre & GetConfig("boleto.cedente.agencia", Nothing, False)
        campoLivre = campoLivre & GetConfig("boleto.carteira", Nothing, False)
        campoLivre = campoLivre & Left(pNossoNumero, 11)
        campoLivre = campoLivre & CStr(GetConfig("boleto.cedente.contaCorrente", Nothing, False)).PadLeft(7, "0")
        campoLivre = campoLivre & "0"


        Dim Soma As Integer = 0
        Dim Multi As Integer = 2
        Dim Resto As Integer = 0
        Dim DAC As String = ""

        ' monta a string em Mod11
        Dim tamanhoBarra As Integer = (codigoBarras & fatorValor & campoLivre).Length


        'Calculando o DV Geral - Módulo 11
        '11 - (RESTO DA DIVISÃO DE "SOMA" POR 11) 
        ' Se RESULTADO = 0,1 ou >9 então Return Codigo_Barra.Dv = "1" 
        For N As Integer = tamanhoBarra To 1 Step -1
            ' The check digit is computed over the other 43 characters. Weights start at 2 on the
            ' rightmost character and cycle 2 to 9.
            Soma += CInt(Mid(codigoBarras & fatorValor & campoLivre, N, 1)) * Multi
            If Multi < 9 Then : Multi += 1 : Else : Multi = 2 : End If
        Next

        Resto = Soma Mod 11

        DAC = (11 - Resto)

        ' A remainder of 0 or 1 would give 11 or 10, which is not one digit, so "1" is used. A
        ' remainder of 10 also maps to "1", the same value 11-10 would give.
        If Resto = 0 Or Resto = 1 Or Resto > 9 Then
            DAC = "1"
        End If

        ' The check digit goes in position 5, between the currency digit and the due-date factor.
        GetCodigoBarras = codigoBarras & DAC & fatorValor & campoLivre

    End Function

    ''' <summary>
    ''' Check digit with weights 2 and 1 alternating from the rightmost digit. A product of 10 or
    ''' more is replaced by the sum of its digits, so 7*2=14 counts as 5. The digit is the distance
    ''' from the total up to the next multiple of ten, so a total of 23 gives 7.
    ''' </summary>
    Private Function GetDvModulo10(ByVal pConteudo As String) As String
        Dim Total As Integer = 0
        Dim Resto As Integer = 0
        Dim Produto As Integer = 0
        Dim Multi As Integer = 2
        Dim ProximaDezena As Integer = 0
        Dim NumFormatado As String = ""
        Dim DAC As String = ""

        For N As Integer = pConteudo.Length To 1 Step -1
            Produto = CInt(Mid(pConteudo, N, 1)) * Multi

            If Not Produto < 10 Then Produto = CInt(Left(CStr(Produto), 1)) + CInt(Right(CStr(Produto), 1))

            Total += Produto
            Produto = 0
            If Multi = 2 Then : Multi = 1 : Else : Multi = 2 : End If
        Next

        ProximaDezena = 0

        ' When the total is already a multiple of ten, including 0, the loop stops at the total
        ' and the digit is 0.
        While ProximaDezena < Total
            ProximaDezena += 10
        End While

        DAC = CStr(ProximaDezena - Total)

        Return DAC
    End Function

    ''' <summary>
    ''' Counts days from the base date, so the day after it gives 1. Dates before it give negative
    ''' values. The result is not zero-padded, so callers must pad it to 4 characters.
    ''' </summary>
    Public Function GetFatorVencimento(ByVal pDataVencimento As Date) As Int32
        Dim fatorVencimento As Integer

        fatorVencimento = DateDiff(DateInterval.Day, DateSerial(1997, 10, 7), pDataVencimento)

        ' Past 9999 (22/02/2025 on) the factor starts again at 1000 instead of growing past four
        ' digits.
        If fatorVencimento > 9999 Then
            fatorVencimento = (fatorVencimento - 1000) Mod 9000 + 1000
        End If

        Return fatorVencimento

    End Function

    ''' <summary>
    ''' Blocks one to three take barcode positions 20-24, 25-34 and 35-44, each followed by its own
    ''' mod 10 digit. Block four is the barcode check digit. Block five repeats the factor and the
    ''' value in cents.
    ''' </summary>
    Public Function GetLinhaDigitavel(ByVal pNossoNumero As String, ByVal pCodigoBarras As String, ByVal pDvCodigoBarras As String, ByVal pFatorVencimento As String, _
    ByVal pValorDocumento As Double) As String
        Dim primeiroBloco As String = ""
        Dim segundoBloco As String = ""
        Dim terceiroBloco As String = ""
        Dim quartoBloco As String = ""
        Dim quintoBloco As String = ""

        primeiroBloco = primeiroBloco & GetConfig("boleto.numeroBanco", Nothing, False)
        primeiroBloco = primeiroBloco & "9"
        primeiroBloco = primeiroBloco & Mid(pCodigoBarras, 20, 5)
        primeiroBloco = primeiroBloco & GetDvModulo10(primeiroBloco)
        ' 10 characters split 5.5. The next two blocks are 11 characters split 5.6.
        primeiroBloco = Left(primeiroBloco, 5) & "." & Right(primeiroBloco, 5)

        segundoBloco = segundoBloco & Mid(pCodigoBarras, 25, 10)
        segundoBloco = segundoBloco & GetDvModulo10(segundoBloco)
        segundoBloco = Left(segundoBloco, 5) & "." & Right(segundoBloco, 6)

        terceiroBloco = terceiroBloco & Mid(pCodigoBarras, 35, 10)
        terceiroBloco = terceiroBloco & GetDvModulo10(terceiroBloco)
        terceiroBloco = Left(terceiroBloco, 5) & "." & Right(terceiroBloco, 6)

        quartoBloco = quartoBloco & pDvCodigoBarras

        quintoBloco = quintoBloco & pFatorVencimento
        quintoBloco = quintoBloco & CStr(CLng(pValorDocumento * 100)).PadLeft(10, "0")

        GetLinhaDigitavel = primeiroBloco & " " & segundoBloco & " " & terceiroBloco & " " & quartoBloco & " " & quintoBloco

    End Function

    ''' <summary>
    ''' Mod 11 with weights 2 to 7 from the right, over the 2-digit carteira plus the 11-digit
    ''' identifier. Only the identifier and the digit are returned, 12 characters, which
    ''' GetArquivoRemessa splits as 11 plus 1.
    ''' </summary>
    Public Function GetNossoNumero(ByVal pCarteira As Integer, ByVal pIdentificacao As Long) As String
        Dim carteira As String
        Dim identificacao As String
        Dim grupo As String
        Dim Soma, Multi, Resto As Integer
        Dim DAC, Result As String

        carteira = Format(pCarteira, "00")
        identificacao = Format(pIdentificacao, "00000000000")

        grupo = carteira & identificacao

        Soma = 0
        Multi = 2
        Resto = 0
        Result = ""

        For N As Integer = grupo.Length To 1 Step -1
            Soma += CInt(Mid(grupo, N, 1)) * Multi
            If Multi < 7 Then
                Multi += 1
            Else
                Multi = 2
            End If

        Next

        Resto = Soma Mod 11

        DAC = (11 - Resto)

        ' A remainder of 1 would give 10, so "P" is used instead. A remainder of 0 gives "0"
        ' rather than 11. For example, a sum of 25 leaves 3, giving digit 8.
        Select Case Resto
            Case 0
                DAC = "0"
            Case 1
                DAC = "P"
        End Select

        Return identificacao & DAC

    End Function

    ''' <summary>
    ''' The code must arrive as two characters with a leading zero. "2" falls to the default text.
    ''' </summary>
    Public Function GetCodigoOcorrencia(ByVal pCodOcorrencia As String, ByVal pCodigoNota As String) As String

        'Por vez o codigo da ocorrencia pode ser 02, 06 e etc.
        'porem dentro do retorno trazemos o codigo ons, codigo fatura e parcela
        'no padrao da nf em padrao ons

        Dim codigoOns As String = Mid(pCodigoNota, 1, 2)
        Dim codigoFatura As String = Mid(pCodigoNota, 3, 2)
        Dim parcela As String = Mid(pCodigoNota, 5, 2)
        Dim subParcela As String = Mid(pCodigoNota, 7, 2)
        Dim nossoNumero As String = Mid(pCodigoNota, 9, 2)

        Select Case pCodOcorrencia
            Case "02"
                GetCodigoOcorrencia = "Entrada confirmada"
            Case "03"
                GetCodigoOcorrencia = "Entrada rejeitada"
            Case "06"
                GetCodigoOcorrencia = "Liquidação normal"
            Case "09"
                GetCodigoOcorrencia = "Baixado automat. via arquivo"
            Case "10"
                GetCodigoOcorrencia = "Baixado conforme instruções da agência"
            Case "11"
                GetCodigoOcorrencia = "Em ser - arquivo de títulos pendentes"
            Case "12"
                GetCodigoOcorrencia = "Abatimento concedido"
            Case "13"
                GetCodigoOcorrencia = "Abatimento cancelado"
            Case "14"
                GetCodigoOcorrencia = "Vencimento alterado"
            Case "15"
                GetCodigoOcorrencia = "Liquidação em cartório"
            Case "16"
                GetCodigoOcorrencia = "Título pago em cheque – vinculado"
            Case "17"
                GetCodigoOcorrencia = "Liquidação após baixa ou título não registrado"
            Case "18"
                GetCodigoOcorrencia = "Acerto de depositária"
            Case "19"
                GetCodigoOcorrencia = "Confirmação receb. inst. de protesto"
            Case "20"
                GetCodigoOcorrencia = "Confirmação recebimento instrução sustação de protesto"
            Case "21"
                GetCodigoOcorrencia = "Acerto do Controle do Participante"
            Case "22"
                GetCodigoOcorrencia = "Título Com Pagamento Cancelado"
            Case "23"
                GetCodigoOcorrencia = "Entrada do Título em Cartório"
            Case "24"
                GetCodigoOcorrencia = "Entrada rejeitada por CEP Irregular (verificar motivo posição 319 a 328)"
            Case "25"
                GetCodigoOcorrencia = "Confirmação Receb. Inst. de Protesto Falimentar (verificar posição 295 a 295)"
            Case "27"
                GetCodigoOcorrencia = "Baixa Rejeitada (verificar motivo posição 319 a 328)"
            Case "28"
                GetCodigoOcorrencia = "Débito de tarifas/custas (verificar motivo na posição 319 a 328)"
            Case "29"
                GetCodigoOcorrencia = "Ocorrências do Sacado"
            Case "30"
                GetCodigoOcorrencia = "Alteração de Outros Dados Rejeitados (verificar motivo posição 319 a 328)"
            Case "32"
                GetCodigoOcorrencia = "Instrução Rejeitada (verificar motivo posição 319 a 328)"
            Case "33"
                GetCodigoOcorrencia = "Confirmação Pedido Alteração Outros Dados"
            Case "34"
                GetCodigoOcorrencia = "Retirado de Cartório e Manutenção Carteira"
            Case "35"
                GetCodigoOcorrencia = "Desagendamento do débito automático (verificar motivos posição 319 a 328)"
            Case "40"
                GetCodigoOcorrencia = "Estorno de pagamento"
            Case "55"
                GetCodigoOcorrencia = "Sustado judicial"
            Case "68"
                GetCodigoOcorrencia = "Acerto dos dados do rateio de Crédito (verificar motivo posição de status do registro tipo 3)"
            Case "69"
                GetCodigoOcorrencia = "Cancelamento dos dados do rateio (verificar motivo posição de status do registro tipo 3)"
            Case Else
                GetCodigoOcorrencia = "Ocorrência não tratada"
        End Select

    End Function

    ''' <summary>
    ''' Returns the same key layout written at positions 038-062 of the detail record: codigo_ons,
    ''' 6-digit fatura, 2-digit parcela, then sub_parcela. If several rows share the nosso número,
    ''' the current row is used.
    ''' </summary>
    Public Function GetIdentificacaoBoleto(ByVal pNossoNumero As String) As String
        Dim strSql As String = ""
        Dim rstAux As New ADODB.Recordset
        Dim resConsulta As String = ""

        strSql = "SELECT c.codigo_ons, p.id_fatura, p.id_parcela, p.id_sub_parcela "
        strSql = strSql & "FROM " & strTabelaClientes & " c, faturas f, faturas_det p "
        strSql = strSql & "WHERE c.codigo_ons = f.codigo_ons "
        strSql = strSql & "AND f.id_fatura = p.id_fatura "
        strSql = strSql & "AND p.nosso_numero = '" & SqlTexto(pNossoNumero) & "' "

        resConsulta = Consultar(strSql, rstAux)

        ' "" means rows were found and "-1" means none. Any other text is an error, which is shown
        ' and also yields an empty string.
        Select Case resConsulta
            Case ""
                'Dados foram buscados corretamente
                GetIdentificacaoBoleto = rstAux.Fields("codigo_ons").Value & _
                Format(rstAux.Fields("id_fatura").Value, "000000") & _
                Format(rstAux.Fields("id_parcela").Value, "00") & _
                rstAux.Fields("id_sub_parcela").Value
            Case "-1"
                'Nenhum dado foi buscado
                GetIdentificacaoBoleto = ""
            Case Else
                'Erro ao buscar dados
                MsgBox("Ocorreu um erro ao buscar a identificação do boleto " & pNossoNumero & "!" & vbNewLine & vbNewLine & resConsulta, MsgBoxStyle.Exclamation)
                GetIdentificacaoBoleto = ""
        End Select
        If rstAux.State = ADODB.ObjectStateEnum.adStateOpen Then rstAux.Close()


    End Function

End Module
