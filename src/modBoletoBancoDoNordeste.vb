''' <summary>
''' Builds the pieces of the bank's payment slip workflow: a fixed-width remittance text from a
''' recordset of installments, the barcode and its typeable line, the nosso número with its check
''' digit, and readable texts for return-file occurrence codes and error flags. GetFatorVencimento
''' supplies the due-date factor that callers pass to both GetCodigoBarras and GetLinhaDigitavel.
''' GetLinhaDigitavel slices the string GetCodigoBarras returns and recomputes its field digits with
''' GetDvModulo10. Cedente data, bank code and wallet come from GetConfig. The remittance sequence
''' counter is read when a file starts and written back only after the file is fully built.
''' </summary>
Module modBoletoBancoDoNordeste


  Public Function GetArquivoRemessa(rst As ADODB.Recordset, pServico As Integer) As String
    Dim strSQL As String = ""
    Dim strLinha As String = ""
    ' The next sequence value is persisted only at the end, so an exception while building the
    ' file leaves the stored counter unchanged.
    Dim intSequencial As Integer = GetConfig("boleto.sequencialRemessa", Nothing, False) + 1
    Dim intNumeroRegistro As Integer = 1
    Dim rstEmpresa As New ADODB.Recordset
    ' Only the first row of the company table is read, for the header name.
    Consultar("SELECT * FROM `empresa` ", rstEmpresa)
    Dim rstCliente As New ADODB.Recordset

    'Cabeçalho
    strLinha = strLinha & "0" 'Identificação do registro
    strLinha = strLinha & "1" 'Identificação do arquivo
    strLinha = strLinha & "REMESSA" 'Identificação por extenso do tipo de movimento
    strLinha = strLinha & "01" 'Identificação do tipo de serviço
    strLinha = strLinha & "COBRANCA".PadRight(15, " ") 'Identificação por extenso do tipo de serviço
    strLinha = strLinha & GetConfig("boleto.cedente.agencia", Nothing, False) 'Código da cedente
    strLinha = strLinha & "00" 'Zeros
    strLinha = strLinha & GetConfig("boleto.cedente.contaCorrente", Nothing, False)
    strLinha = strLinha & GetConfig("boleto.cedente.contaCorrenteDigito", Nothing, False)
    strLinha = strLinha & Space(6) 'Branco
    ' Padding to 30 and then taking Left 30 gives exactly 30 characters: a 12-character name gets
    ' 18 trailing spaces, and a 45-character name is cut to 30.
    strLinha = strLinha & RemoveSpecialChar(Left(rstEmpresa.Fields("razao_social").Value.PadRight(30, " "), 30), False, False)
    strLinha = strLinha & GetConfig("boleto.numeroBanco", Nothing, False)
    strLinha = strLinha & "B. DO NORDESTE".PadRight(15, " ")
    strLinha = strLinha & Format(Now(), "ddMMyy")
    strLinha = strLinha & GetConfig("boleto.codigoUsuario", Nothing, False)
    ' Config values are appended without padding, so they must already have their fixed widths for
    ' the trailing blanks and the record number to land in place.
    strLinha = strLinha & Space(291) 'Branco
    strLinha = strLinha & Format(intNumeroRegistro, "000000")
    strLinha = strLinha & vbNewLine
    intNumeroRegistro += 1
    rstEmpresa.Close()

    'Transação
    Do While Not rst.EOF
      ' For each record, from the recordset's current position until EOF, the payer data is
      ' fetched by joining client, invoice and installment on the record's three ids. The ids are
      ' concatenated directly into the SQL text. The loop consumes rst, leaving it at EOF.
      strSQL = "SELECT `c`.`codigo_ons`, `c`.`cnpj`, `c`.`razao_social`, `c`.`endereco`, `c`.`numero`, `c`.`complemento`, `c`.`cep`, `c`.`cidade`, `c`.`uf` "
      strSQL = strSQL + "FROM " + strTabelaClientes + " `c`, `faturas` `f`, `faturas_det` `p` "
      strSQL = strSQL + "WHERE `c`.`codigo_ons` = `f`.`codigo_ons` "
      strSQL = strSQL + "AND `f`.`id_fatura` = `p`.`id_fatura` "
      strSQL = strSQL + "AND `p`.`id_fatura` = " & rst.Fields("id_fatura").Value & " "
      strSQL = strSQL + "AND `p`.`id_parcela` = " & rst.Fields("id_parcela").Value & " "
      strSQL = strSQL + "AND `p`.`id_sub_parcela` = " & rst.Fields("id_sub_parcela").Value & " "
      Consultar(strSQL, rstCliente)
      strLinha = strLinha & "1" 'Identificação do registro
      strLinha = strLinha & Space(16)
      strLinha = strLinha & GetConfig("boleto.cedente.agencia", Nothing, False) 'Código da cedente
      strLinha = strLinha & "00" 'Zeros
      strLinha = strLinha & GetConfig("boleto.cedente.contaCorrente", Nothing, False)
      strLinha = strLinha & GetConfig("boleto.cedente.contaCorrenteDigito", Nothing, False)
      strLinha = strLinha & "00" 'Zeros
      strLinha = strLinha & Space(4)
      ' The seu número is the client code + invoice as 6 digits + installment as 2 digits +
      ' sub-installment, padded to 25. For example, "AB12", 345, 2, 1 gives "AB12000345021" plus
      ' 12 spaces. PadRight never truncates, so a longer value would shift every later field.
      strLinha = strLinha & (rstCliente.Fields("codigo_ons").Value & Format(rst.Fields("id_fatura").Value, "000000") & Format(rst.Fields("id_parcela").Value, "00") & rst.Fields("id_sub_parcela").Value).PadRight(25, " ")
      strLinha = strLinha & Left(rst.Fields("nosso_numero").Value, 7) 'Posições 117 até 123
      strLinha = strLinha & Right(rst.Fields("nosso_numero").Value, 1) 'Posição 124 (DAC)
      strLinha = strLinha & "0000000000" 'Zeros
      strLinha = strLinha & "000000" 'Zeros
      strLinha = strLinha & "0000000000000" 'Zeros
      strLinha = strLinha & Space(8)
      strLinha = strLinha & GetConfig("boleto.carteira", Nothing, False)
      ' The service code is written as two digits, so 1 becomes "01".
      strLinha = strLinha & Format(pServico, "00")
      ' The same ids without the client code, padded to 10. For example, 345, 2, 1 gives
      ' "0003450211", exactly 10 characters.
      strLinha = strLinha & String.Concat(Format(rst.Fields("id_fatura").Value, "000000"), Format(rst.Fields("id_parcela").Value, "00"), rst.Fields("id_sub_parcela").Value).PadRight(10, " ")
      strLinha = strLinha & Format(rst.Fields("data_vencimento").Value, "ddMMyy")
      ' The amount is written in cents, left-padded with zeros. For example, 150.5 becomes "15050"
      ' and then "0000000015050". This relies on the amount having at most two decimals, so the
      ' product prints without a fraction.
      strLinha = strLinha & CStr(rst.Fields("valor_documento").Value * 100).PadLeft(13, "0")
      strLinha = strLinha & "000"
      strLinha = strLinha & "0000"
      strLinha = strLinha & Space(1)
      strLinha = strLinha & "01"
      strLinha = strLinha & "N"
      strLinha = strLinha & Format(rst.Fields("data_emissao").Value, "ddMMyy")
      strLinha = strLinha & "0000"
      strLinha = strLinha & "0000000000000"
      strLinha = strLinha & "000000"
      strLinha = strLinha & "0000000000000"
      strLinha = strLinha & "0000000000000"
      strLinha = strLinha & "0000000000000"
      strLinha = strLinha & "02" 'Código da Inscrição
      ' Strips CNPJ punctuation. For example, "12.345.678/0001-90" becomes "12345678000190".
      strLinha = strLinha & Replace(Replace(Replace(rstCliente.Fields("cnpj").Value, ".", ""), "/", ""), "-", "").Trim
      strLinha = strLinha & RemoveSpecialChar(Left(rstCliente.Fields("razao_social").Value.PadRight(40, " "), 40), False, False)
      ' Street and number are joined as "street, number" before being fixed to 40 characters.
      strLinha = strLinha & RemoveSpecialChar(Left(String.Concat(rstCliente.Fields("endereco").Value, ", ", rstCliente.Fields("numero").Value).PadRight(40, " "), 40), False, False)
      strLinha = strLinha & RemoveSpecialChar(Left(rstCliente.Fields("complemento").Value.PadRight(12, " "), 12), False, False)
      strLinha = strLinha & Replace(rstCliente.Fields("cep").Value, "-", "")
      strLinha = strLinha & RemoveSpecialChar(Left(rstCliente.Fields("cidade").Value.PadRight(15, " "), 15), False, False)
      strLinha = strLinha & rstCliente.Fields("uf").Value
      strLinha = strLinha & Space(40) 'Branco
      strLinha = strLinha & "99"
      strLinha = strLinha & "0"
      strLinha = strLinha & Format(intNumeroRegistro, "000000")
      strLinha = strLinha & vbNewLine
      intNumeroRegistro += 1
      ' The shared rstCliente is closed on every pass, so the next iteration's Consultar can
      ' reopen it.
      rst.MoveNext()
      rstCliente.Close()
    Loop

    'Trailler
    strLinha = strLinha & "9" 'Identificação de final de arquivo
    ' The trailer is 1 + 393 + 6 = 400 characters. Its record number is one more than the last
    ' detail, because header and details each incremented the counter. Unlike the other lines, no
    ' line break follows it.
    strLinha = strLinha & Space(393)
    strLinha = strLinha & Format(intNumeroRegistro, "000000")

    SetConfig("boleto.sequencialRemessa", "Número Inteiro", intSequencial, "", "", 0)

    Return strLinha
  End Function

  ''' <summary>
  ''' Assembles bank code + currency digit + check digit + free field. The free field is due factor,
  ''' value in cents (10 digits), agency, account, account digit, nosso número (7 characters + its
  ''' last character), a wallet code, and "000". The return type is undeclared, so the string comes
  ''' back as Object.
  ''' </summary>
  Public Function GetCodigoBarras(pFatorVencimento As String, pValorDocumento As Double, pNossoNumero As String)
    Dim strCodigoBarras As String = ""
    Dim strCampoLivre As String = ""

    strCodigoBarras = strCodigoBarras & GetConfig("boleto.numeroBanco", Nothing, False)
    strCodigoBarras = strCodigoBarras & "9" 'Código da moeda (real)
    strCampoLivre = strCampoLivre & pFatorVencimento 'Posição de 06 à 09 = Fator Vencimento
    strCampoLivre = strCampoLivre & CStr(pValorDocumento * 100).PadLeft(10, "0") 'Posição de 10 à 19 = Valor do documento
    strCampoLivre = strCampoLivre & GetConfig("boleto.cedente.agencia", Nothing, False) 'Posição de 20 à 22 = Agência
    strCampoLivre = strCampoLivre & GetConfig("boleto.cedente.contaCorrente", Nothing, False) 'Posição de 23 à 24 = Conta Corrente
    strCampoLivre = strCampoLivre & GetConfig("boleto.cedente.contaCorrenteDigito", Nothing, False) 'Posição 25 = DAC da conta
    strCampoLivre = strCampoLivre & Left(pNossoNumero, 7) 'Posição de 26 à 32 = Nosso número (7 posições)
    strCampoLivre = strCampoLivre & Right(pNossoNumero, 1) 'Posição 33 = DAC nosso número
    ' Maps the configured wallet to its two-digit barcode code. Any value not listed appends
    ' nothing, which makes the barcode two characters shorter.
    Select Case GetConfig("boleto.carteira", Nothing, False)
      Case "1" : strCampoLivre = strCampoLivre & "21" 'Posiçãoo de 34 à 35 = Carteira
      Case "2" : strCampoLivre = strCampoLivre & "41" 'Posiçãoo de 34 à 35 = Carteira
      Case "3" : strCampoLivre = strCampoLivre & "31" 'Posiçãoo de 34 à 35 = Carteira
      Case "4" : strCampoLivre = strCampoLivre & "21" 'Posiçãoo de 34 à 35 = Carteira
      Case "5" : strCampoLivre = strCampoLivre & "41" 'Posiçãoo de 34 à 35 = Carteira
      Case "6" : strCampoLivre = strCampoLivre & "31" 'Posiçãoo de 34 à 35 = Carteira
      Case "7" : strCampoLivre = strCampoLivre & "11" 'Posiçãoo de 34 à 35 = Carteira
      Case "I" : strCampoLivre = strCampoLivre & "51" 'Posiçãoo de 34 à 35 = Carteira
    End Select
    ' Alterado em 20110818
    ' De acordo com o novo manual do Banco do Nordeste, este campo é somente para documentos de cobrança vinculada mediante convênio (BNB).
    strCampoLivre = strCampoLivre & "000" 'Campo só existe para Cobrança Vinculada (Cobrança Convênio c/ Emissão por Cliente - BNB)

    'Calcular o Módulo 11 do Código de Barras
    Dim intTotal As Integer = 0
    Dim intSequencia As Integer = 2
    Dim intResto As Integer = 0
    Dim strResultado As String = ""
    ' Modulo 11 over bank code + currency + free field, from the rightmost digit, with weights 2
    ' to 9 repeating. Every character must be a digit, or CInt fails.
    For intIndex As Integer = (strCodigoBarras & strCampoLivre).Length To 1 Step -1
      intTotal = intTotal + (CInt(Mid(strCodigoBarras & strCampoLivre, intIndex, 1)) * intSequencia)
      If intSequencia < 9 Then
        intSequencia = intSequencia + 1
      Else
        intSequencia = 2
      End If
    Next
    ' The check digit is 11 minus the remainder, but remainders 0, 1 and 10 give "1". For example,
    ' a total of 105 leaves 6, giving "5". A total of 100 leaves 1, giving "1".
    intResto = intTotal Mod 11
    strResultado = 11 - intResto
    Select Case intResto
      Case 0, 1, 10 : strResultado = "1"
    End Select

    ' Retorno
    Return strCodigoBarras & strResultado & strCampoLivre
  End Function

  ''' <summary>
  ''' Modulo 10 over the field, from the rightmost digit, with weights 2 and 1 alternating. A
  ''' product of 10 or more is reduced by 9. For example, "12" gives 2×2 + 1×1 = 5, so the digit is
  ''' 10 − 5 = "5". A total that is a multiple of 10 gives "0".
  ''' </summary>
  Private Function GetDvModulo10(pConteudo As String) As String
    Dim intSoma = 0
    Dim intTotal = 0
    Dim intFator = 2
    Dim intResto = 0
    Dim strResultado = ""

    'Calcular o Módulo 10 Recursivo
    For intIndex As Integer = pConteudo.Length To 1 Step -1
      intSoma = CInt(Mid(pConteudo, intIndex, 1)) * intFator
      If intSoma >= 10 Then intSoma = intSoma - 9
      intTotal += intSoma
      intSoma = 0
      If intFator = 2 Then intFator = 1 Else intFator = 2
    Next
    intResto = intTotal Mod 10

    'Verificar Resultado
    If Not intResto = 0 Then
      strResultado = 10 - intResto
    Else
      strResultado = "0"
    End If

    'Retorno
    Return strResultado

  End Function

  Public Function GetFatorVencimento(pDataVencimento As Date) As Integer
    Dim lngDias As Integer
    ' Days from the fixed base date to the due date. Due dates before the base give negative
    ' values.
    lngDias = DateDiff(DateInterval.Day, DateSerial(1997, 10, 7), pDataVencimento)
    ' Past 9999 (22/02/2025 on) the factor starts again at 1000 so it stays within four digits.
    If lngDias < 9999 Then
      ' At exactly 9999 both branches agree: (9999 − 1000) Mod 9000 + 1000 = 9999. At 10000 the
      ' result is 9000 Mod 9000 + 1000 = 1000.
      Return lngDias
    Else
      Return (lngDias - 1000) Mod 9000 + 1000
    End If
  End Function

  ''' <summary>
  ''' Each of the first three fields takes a slice of the barcode and appends its Modulo 10 digit.
  ''' The barcode's own check digit is passed in rather than recomputed. The last field repeats the
  ''' due factor and the value in cents.
  ''' </summary>
  Public Function GetLinhaDigitavel(pNossoNumero As String, pCodigoBarras As String, pDvCodigoBarras As String, pFatorVencimento As String, pValorDocumento As Double) As String
    Dim strLinhaDigitavel As String = ""

    Dim strCampo1 As String = ""
    Dim strCampo2 As String = ""
    Dim strCampo3 As String = ""
    Dim strCampo4 As String = ""
    Dim strCampo5 As String = ""

    'Tratar o primeiro campo
    strCampo1 = strCampo1 & GetConfig("boleto.numeroBanco", Nothing, False)
    strCampo1 = strCampo1 & "9"
    ' Characters 20 to 24 follow bank code, currency, check digit, factor and value, when the bank
    ' code is 3 characters. The field then totals 10 characters before its check digit is added.
    strCampo1 = strCampo1 & Mid(pCodigoBarras, 20, 5)
    strCampo1 = strCampo1 & GetDvModulo10(strCampo1)
    ' Splits the 10 characters as 5.5. For example, "0049123456" becomes "00491.23456".
    strCampo1 = Left(strCampo1, 5) & "." & Right(strCampo1, 5)
    'Tratar o segundo campo
    strCampo2 = strCampo2 & Mid(pCodigoBarras, 25, 10)
    strCampo2 = strCampo2 & GetDvModulo10(strCampo2)
    ' Fields two and three have 11 characters after their check digit, so they are split 5.6.
    strCampo2 = Left(strCampo2, 5) & "." & Right(strCampo2, 6)
    'Tratar o terceiro campo
    strCampo3 = strCampo3 & Mid(pCodigoBarras, 35, 10)
    strCampo3 = strCampo3 & GetDvModulo10(strCampo3)
    strCampo3 = Left(strCampo3, 5) & "." & Right(strCampo3, 6)
    'Tratar o quarto campo
    strCampo4 = strCampo4 & pDvCodigoBarras
    'Tratar o quinta campo
    strCampo5 = strCampo5 & pFatorVencimento
    strCampo5 = strCampo5 & CStr(pValorDocumento * 100).PadLeft(10, "0") 'Valor do documento

    'Retorno
    Return strCampo1 & " " & strCampo2 & " " & strCampo3 & " " & strCampo4 & " " & strCampo5
  End Function

  Public Function GetNossoNumero(pIdentificacao As Long) As String
    Dim strNossoNumero As String = ""
    ' Zero-pads the identifier to 7 digits. Values above 7 digits stay longer, and the weights
    ' then repeat.
    strNossoNumero = Format(pIdentificacao, "0000000")
    'Calcular o Módulo 11 do Nosso Número
    Dim intTotal As Integer = 0
    Dim intSequencia As Integer = 2
    Dim intResto As Integer = 0
    Dim strResultado As String = ""
    ' Modulo 11 with weights 2 to 8 from the rightmost digit. For 7 digits, each weight is used
    ' exactly once.
    For intIndex As Integer = strNossoNumero.Length To 1 Step -1
      intTotal = intTotal + (CInt(Mid(strNossoNumero, intIndex, 1)) * intSequencia)
      If intSequencia < 8 Then
        intSequencia = intSequencia + 1
      Else
        intSequencia = 2
      End If
    Next
    intResto = intTotal Mod 11
    ' Remainders 0 and 1 give "0", and any other remainder gives 11 minus it. For example,
    ' identifier 1 is "0000001": its total is 2, so the result is "00000019".
    Select Case intResto
      Case 0, 1 : strResultado = "0"
      Case Else : strResultado = 11 - intResto
    End Select
    'Retornar o valor
    Return strNossoNumero + strResultado
  End Function

  Public Function GetOcorrencia(pCodOcorrencia As String) As String
    ' Codes must match exactly as two characters. "2" without its leading zero falls to the
    ' generic text.
    Select Case pCodOcorrencia
      'Retorno
      Case "02" : Return "Entrada confirmada"
      Case "04" : Return "Alteração"
      Case "06" : Return "Liquidação normal"
      Case "07" : Return "Pagamento por conta"
      Case "08" : Return "Pagamento por cartório"
      Case "09" : Return "Baixa simples"
      Case "10" : Return "Devolvido / Protestado"
      Case "11" : Return "Em ser"
      Case "12" : Return "Abatimento concedido"
      Case "13" : Return "Abatimento cancelado"
      Case "14" : Return "Vencimento alterado"
      Case "15" : Return "Baixa (automática)"
      Case "18" : Return "Alteração depositária"
      Case "19" : Return "Confirmação de protesto"
      Case "20" : Return "Confirmação de sustar protesto"
      Case "21" : Return "Alteração informações de controle da empresa"
      Case "22" : Return "Alteração seu número"
      Case "51" : Return "Entrada rejeitada"
      Case Else : Return "Ocorrência não tratada"
    End Select
  End Function

  Public Function GetMensagemErro(pTabelaErros As String) As String
    Dim strRetorno As String = ""
    ' Each "1" at 1-based position i in the flag string adds a bulleted line with the text for
    ' position i. For example, "0101" lists the texts for 02 and 04. An empty or all-zero string
    ' returns "".
    For intIndex As Integer = 1 To pTabelaErros.Length
      If Mid(pTabelaErros, intIndex, 1) = "1" Then
        ' Positions with no text in the table still add a bullet with an empty message.
        strRetorno += " ● " & GetMensagemPosicao(intIndex) & vbNewLine
      End If
    Next
    Return strRetorno
  End Function

  Private Function GetMensagemPosicao(pPosicao As Integer) As String
    ' Formatting to two digits makes position 1 match "01". Position 100 formats as "100" and
    ' falls to the empty text.
    Select Case Format(pPosicao, "00")
      Case "01" : Return "Falta valor do IOC."
      Case "02" : Return "Não permite desconto/ abatimento."
      Case "03" : Return "Código do serviço inválido."
      Case "04" : Return "Novo vencimento igual/menor que o da entrada."
      Case "05" : Return "Novo vencimento igual ao do Título."
      Case "06" : Return "Espécie Documento Inválida."
      Case "07" : Return "Espécie Documento Inexistente."
      Case "08" : Return "Tipo Operação Inválida."
      Case "09" : Return "Tipo Operação Inexistente."
      Case "10" : Return "Contrato Proibido para esta Carteira."
      Case "11" : Return "Falta Número do Contrato."
      Case "12" : Return "Proibido Informar Tipo de Conta."
      Case "13" : Return "Tipo de Conta do Contrato Inexistente."
      Case "14" : Return "Dígito de Contrato não confere."
      Case "15" : Return "Contrato Inexistente."
      Case "16" : Return "Data de Emissão Inválida."
      Case "17" : Return "Falta Valor do Título."
      Case "18" : Return "Vencimento Inválido."
      Case "19" : Return "Data Vencimento Anterior a Emissão."
      Case "20" : Return "Falta Vencimento Desconto."
      Case "21" : Return "Data Desconto Inválida."
      Case "22" : Return "Data Desconto Posterior ao Vencimento."
      Case "23" : Return "Falta Valor Desconto."
      Case "24" : Return "Falta Mora-1-Dia."
      Case "25" : Return "Banco/Agência Cobrador Inexistente."
      Case "26" : Return "BCO/AGE Cobrador não Cadastrado."
      Case "27" : Return "Código Pessoa Inválido."
      Case "28" : Return "Falta CEP, Banco e Agência Cobrador."
      Case "29" : Return "Falta Nome Sacado."
      Case "30" : Return "Falta Endereço."
      Case "31" : Return "Falta Cidade."
      Case "32" : Return "Falta Estado."
      Case "33" : Return "Estado Inválido."
      Case "34" : Return "Falta CPF/ CGC do Sacado."
      Case "35" : Return "Falta numeração - Bloquete emitido."
      Case "36" : Return "Título Pré-Numerado já Existente."
      Case "37" : Return "Dígito do Título Não Confere."
      Case "38" : Return "Proibido Protestar."
      Case "39" : Return "Proibido título pré-numerado p/ Correspondente."
      Case "40" : Return "Dígito Cliente/ Contrato com Erro."
      Case "41" : Return "Dígito Nosso Número com Erro."
      Case "42" : Return "Título Inexistente."
      Case "43" : Return "Título Liquidado."
      Case "44" : Return "Título Não Pode Ser Baixado."
      Case "45" : Return "Valor Nominal Incorreto."
      Case "46" : Return "Proibido Taxa – Multa p/ Correspondente."
      Case "47" : Return "Falta Tipo de Conta do Contrato."
      Case "48" : Return "Tipo de Conta Inexistente."
      Case "49" : Return "Dígito Contrato Não Confere."
      Case "50" : Return "Dígito do Título Não Confere."
      Case "51" : Return "Título Inexistente ou Liquidado."
      Case "52" : Return "Valor Abatimento Inválido."
      Case "53" : Return "Data Vencimento Inválida."
      Case "54" : Return "Estado Inválido."
      Case "55" : Return "Falta Tipo de Pessoa P/ Alteração de CGC/ CPF."
      Case "56" : Return "CPF/ CGC com Erro."
      Case "57" : Return "Data Emissão Inválida."
      Case "58" : Return "Data Vencimento Desconto Inválida."
      Case "59" : Return "Aceite Inválido para Espécie Documento."
      Case "60" : Return "Não Aceite Inválido para Espécie Documento."
      Case "61" : Return "Banco/ Agência Cobrador Inválido."
      Case "62" : Return "Limite Operacional Não Cadastrado."
      Case "63" : Return "Título já em situação de protesto."
      Case "64" : Return "Proibido alterar vencimento título descontado."
      Case "65" : Return "Proibido informar nosso número p/ cod. carteira."
      Case "66" : Return "Falta vencimento desconto-2."
      Case "67" : Return "Data desconto-2 inválida."
      Case "68" : Return "Data desconto-2 posterior ao vencimento."
      Case "69" : Return "Falta valor desconto-2."
      Case "70" : Return "Data vencimento desconto-2 inválida."
      Case "71" : Return "IOC maior que valor do título."
      Case "72" : Return "CEP não pertence ao Estado."
      Case "73" : Return "Seu número já existente."
      Case "74" : Return "Moeda Inválida para o tipo de Operação."
      Case "75" : Return "Moeda inexistente."
      Case "76" : Return "Nosso número/ dígito com erro."
      Case "77" : Return "Dias vencidos superior ao prazo de devolução."
      Case Else : Return ""
    End Select
  End Function

End Module
