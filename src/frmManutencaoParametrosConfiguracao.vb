' Builds a fixed catalogue of configuration parameters in a list view and, on request, syncs it
' into the `configuracoes` table. Loading the form sizes the window to the screen and fills
' lvConfig through CarregaParametros, which calls SplitAndAddParam once per parameter to lay out a
' row of name, type, default (twice), description and access level. btExecutar then walks those
' rows, looks up each name, inserts the missing ones and only refreshes the access level of the
' ones that exist, logging every outcome to ListBox1. The list view's column order is the contract
' between the loader and the sync, so both sides must change together.
Imports ADODB

''' <summary>
''' Keeps no state of its own beyond its controls: the parameter catalogue lives only in lvConfig's
''' rows, which are rebuilt on every load.
''' </summary>
Public Class frmManutencaoParametrosConfiguracao

#Region "Eventos do Form"

    ''' <summary>
    ''' Runs after the form has closed. It raises the owner so the window that opened this one comes
    ''' back to the front, which requires the form to have been shown with an Owner set. It then
    ''' releases the form's resources so a closed instance is not reused.
    ''' </summary>
    Private Sub frmManutencaoParametrosConfiguracao_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Owner.BringToFront()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Handles keyboard shortcuts at form level. With Control held, no key has an action. Otherwise
    ''' only Escape acts, and it goes through the Close button, so closing by key and closing by
    ''' click share one path.
    ''' </summary>
    Private Sub frmManutencaoParametrosConfiguracao_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        If e.Control = True Then

            Select Case e.KeyCode

                Case Else

            End Select

        Else

            Select Case e.KeyCode
                Case Keys.Escape
                    ' Marks the key as handled so the focused control does not also receive the
                    ' Escape press.
                    e.SuppressKeyPress = True
                    btFechar.PerformClick()

                Case Else

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Prepares the window and then fills the catalogue. The list is populated last, after the
    ''' window geometry and the list view styling are set.
    ''' </summary>
    Private Sub frmManutencaoParametrosConfiguracao_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Taskbar visibility follows the stored configuration instead of the designer setting.
        Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)

        Me.BringToFront()
        ' The window is inset 10 pixels from each edge of the working area. For example, a working
        ' area at (0,0) of 1920x1040 gives Left 10, Top 10, Width 1900 and Height 1020, leaving
        ' the taskbar uncovered.
        Me.Left = My.Computer.Screen.WorkingArea.X + 10
        Me.Top = My.Computer.Screen.WorkingArea.Y + 10
        Me.Width = My.Computer.Screen.WorkingArea.Width - 20
        Me.Height = My.Computer.Screen.WorkingArea.Height - 20

        ' Applies the explorer theme to the list view's native window through its handle.
        SetWindowTheme(lvConfig.Handle, "explorer", vbNullString)

        CarregaParametros()

    End Sub

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Rebuilds the whole catalogue from the literal calls below. Row order in lvConfig follows
    ''' call order, and btExecutar later processes the rows in that same order. Clearing first means
    ''' a second call yields one row per parameter, not duplicates. Adding or changing a parameter
    ''' means editing or adding one SplitAndAddParam call here.
    ''' </summary>
    Private Sub CarregaParametros()

        lvConfig.Items.Clear()

        ' Real-number defaults use a comma as the decimal separator, as in "1,2" and "0,65". They
        ' are kept and later inserted as text exactly as written, with no parsing here.
        SplitAndAddParam("aliquota.retencao.cofins", "Número Real", "3", "", 0)
        SplitAndAddParam("aliquota.retencao.csll", "Número Real", "1", "", 0)
        SplitAndAddParam("aliquota.retencao.irrf", "Número Real", "1,2", "", 0)
        SplitAndAddParam("aliquota.retencao.irrfDif", "Número Real", "4,8", "", 0)
        SplitAndAddParam("aliquota.retencao.pis", "Número Real", "0,65", "", 0)

        ' Visual Basic strings do not treat backslashes as escapes, so the doubled backslashes
        ' reach the SQL literal unchanged; EscapaSql only doubles quotes. Under MySQL's default
        ' string escaping, each pair is read back as a single backslash.
        SplitAndAddParam("AutoUpdate.RemotePath", "String", "C:\\SELTEZA\\Fat-T\\Update\\", "Caminho da pasta que contém as atualizaçoes do sistema", 1)

        SplitAndAddParam("contab.bancoDados", "String", "contabw", "Nome do banco de dados do sistema contábil SELTEZA", 0)

        ' Empty defaults are still inserted as empty strings, so the row exists in the table
        ' before anyone fills it in.
        SplitAndAddParam("boleto.arquivoRpt", "String", "", "Arquivo RPT do boleto.", 0)
        SplitAndAddParam("boleto.arquivoRptExportacao", "String", "", "Arquivo RPT do boleto (exportação; evita problemas com o código de barras).", 0)
        SplitAndAddParam("boleto.ativo", "Boolean", "False", "Indica se a empresa utiliza boleto bancário ou não.", 0)
        SplitAndAddParam("boleto.caminhoArquivoRemessa", "String", "", "Caminho onde o arquivo de remessa será gravado.", 0)
        SplitAndAddParam("boleto.caminhoBoletos", "String", "", "Caminho onde os boletos serão linkados na fatura.", 1)
        SplitAndAddParam("boleto.carteira", "String", "", "", 0)
        SplitAndAddParam("boleto.cedente.agencia", "String", "", "", 0)
        SplitAndAddParam("boleto.cedente.agenciaDigito", "String", "", "", 0)
        SplitAndAddParam("boleto.cedente.codigo", "String", "", "", 0)
        SplitAndAddParam("boleto.cedente.codigoDigito", "String", "", "", 0)
        SplitAndAddParam("boleto.cedente.codigoTransmissao", "String", "", "Código de Transmissão (Santander)", 0)
        SplitAndAddParam("boleto.cedente.contaCobranca", "String", "", "", 0)
        SplitAndAddParam("boleto.cedente.contaCobrancaDigito", "String", "", "", 0)
        SplitAndAddParam("boleto.cedente.contaCorrente", "String", "", "", 0)
        SplitAndAddParam("boleto.cedente.contaCorrenteDigito", "String", "", "", 0)
        SplitAndAddParam("boleto.codigoEmpresa", "String", "", "", 0)
        SplitAndAddParam("boleto.codigoUsuario", "String", "", "Código de 3 dígitos fornecido pelo Banco do Nordeste", 0)
        ' The final argument is only stored in `acesso`. It is also the single column btExecutar
        ' rewrites on rows that already exist, so changing it here takes effect on the next run
        ' even for old parameters.
        SplitAndAddParam("boleto.criarLinkFaturas", "Boolean", "True", "Indica se devem ser criados links para os boletos nas faturas.", 1)
        SplitAndAddParam("boleto.nossoNumero", "String", "0", "", 0)
        SplitAndAddParam("boleto.numeroBanco", "String", "", "Banco do Brasil: 001 / Banco do Nordeste: 004 / Santander: 033 / Bradesco: 237", 0)
        ' Counter-like values such as this sequence start at "0" on insert. Existing rows keep
        ' their `valor`, so re-running the sync never resets them.
        SplitAndAddParam("boleto.sequencialRemessa", "Número Inteiro", "0", "Número sequencial do arquivo de remessa", 0)
        SplitAndAddParam("boleto.tipoCobranca", "String", "", "Layout de Arquivo Padrão 240 Santander - Nota 5: TIPO DE COBRANÇA", 0)

        ' Bracketed tokens such as [id_fatura] are stored verbatim as part of the text; nothing in
        ' this form fills them in.
        SplitAndAddParam("contabilizacao.arrecadacao.mensagemArredondamentoLucro", "String", "Ganho por arredondamento, pelo pagto a maior da parcela [id_parcela]-[id_sub_parcela] da fatura nro. [id_fatura], no banco [nome] em [data_pagamento]", "", 0)
        SplitAndAddParam("contabilizacao.arrecadacao.mensagemArredondamentoPrejuizo", "String", "Prejuizo por arredondamento, pelo pagto a menor da parcela [id_parcela]-[id_sub_parcela] da fatura nro. [id_fatura], no banco [nome] em [data_pagamento]", "", 0)
        SplitAndAddParam("contabilizacao.arrecadacao.mensagemDevolucao", "String", "Provisão para devolução de valor pago a maior da parcela [id_parcela]-[id_sub_parcela] da fatura nro. [id_fatura], recebida no banco [nome] em [data_pagamento]. Cliente: [razao_social]", "", 0)
        SplitAndAddParam("contabilizacao.arrecadacao.mensagemFaturaAvc", "String", "Parcela [id_parcela]-[id_sub_parcela] da fatura nro. [id_fatura] recebido no [nome] na data [data_pagamento]. Cliente: [razao_social]", "", 0)
        SplitAndAddParam("contabilizacao.arrecadacao.mensagemFaturaAvulsa", "String", "Parcela [id_parcela]-[id_sub_parcela] da fatura avulsa nro. [id_fatura], recebido no banco [nome] em [data_pagamento]. Cliente: [razao_social]", "", 0)
        SplitAndAddParam("contabilizacao.arrecadacao.mensagemFaturaCct", "String", "Parcela [id_parcela]-[id_sub_parcela] da fatura de CCT nro. [id_fatura] recebido no [nome] na data [data_pagamento]. Cliente: [razao_social]", "", 0)
        SplitAndAddParam("contabilizacao.arrecadacao.mensagemFaturaJuros", "String", "Parcela [id_parcela]-[id_sub_parcela] da fatura de acréscimo moratório nro. [id_fatura], recebido no banco [nome] em [data_pagamento]. Cliente: [razao_social]", "", 0)
        SplitAndAddParam("contabilizacao.contabilizarPisCofins", "Boolean", "True", "Indica se os valores de PIS e COFINS sobre a receita devem ser contabilizados.", 0)
        SplitAndAddParam("contabilizacao.faturamento.mensagemFaturaAvc", "String", "Fatura nro. [id_fatura] referente receita rede básica conforme aviso de crédito do ONS, AVC [avc_numero] de [avc_data]. Cliente: [codigo_ons_usuaria] - [razao_social_usuaria]", "", 0)
        SplitAndAddParam("contabilizacao.faturamento.mensagemFaturaAvulsa", "String", "Fatura nro. [id_fatura] referente faturamento avulso. Cliente: [codigo_ons_usuaria] - [razao_social_usuaria]", "", 0)
        SplitAndAddParam("contabilizacao.faturamento.mensagemFaturaCct", "String", "Fatura nro. [id_fatura] referente ao pagamento da taxa de conservação do Contrato de Conexão ao Sistema de Transmissão (CCT). Cliente: [codigo_ons_usuaria] - [razao_social_usuaria]", "", 0)
        SplitAndAddParam("contabilizacao.faturamento.mensagemFaturaJuros", "String", "Fatura nro. [id_fatura] referente acréscimo moratório sobre a fatura nro. [juros_id_fatura_ref]-[juros_id_parcela_ref]-[juros_id_sub_parcela_ref]. Cliente: [codigo_ons_usuaria] - [razao_social_usuaria]", "", 0)
        SplitAndAddParam("contabilizacao.faturamento.mensagemImpostoCofins", "String", "Valor de COFINS sobre o valor da receita da fatura [id_fatura]", "", 0)
        SplitAndAddParam("contabilizacao.faturamento.mensagemImpostoPis", "String", "Valor de PIS sobre o valor da receita da fatura [id_fatura]", "", 0)

        SplitAndAddParam("contabilizacao.rm", "Boolean", "True", "", 0)
        SplitAndAddParam("contabilizacao.rm.anoQuatroDigitos", "Boolean", "True", "Define a quantidade de dígitos para o ano nos campos de data.", 0)
        SplitAndAddParam("contabilizacao.rm.centroCusto", "String", "0000000000", "", 0)
        SplitAndAddParam("contabilizacao.rm.codigoColigada", "String", "0000", "", 0)
        SplitAndAddParam("contabilizacao.rm.codigoHistorico", "String", "00000000", "", 0)
        SplitAndAddParam("contabilizacao.rm.filialLancamento", "String", "000", "", 0)
        SplitAndAddParam("contabilizacao.rm.numeroLote", "String", "000000", "", 0)
        SplitAndAddParam("contabilizacao.rm.tamanhoCampoCentroCusto", "Número Inteiro", "25", "Define o tamanho do campo Centro de Custo.", 0)
        SplitAndAddParam("contabilizacao.rm.tamanhoCampoCodigoFilial", "Número Inteiro", "3", "Define o tamanho do campo Código da Filial.", 0)
        SplitAndAddParam("contabilizacao.rm.tamanhoCampoCodigoLoteOrigem", "Número Inteiro", "6", "Define o tamanho do campo Código do Lote de Origem.", 0)
        SplitAndAddParam("contabilizacao.rm.tamanhoCampoComplementoHistorico", "Número Inteiro", "250", "Define o tamanho do campo Complemento de Histórico.", 0)
        SplitAndAddParam("contabilizacao.rm.tamanhoCampoConta", "Número Inteiro", "40", "Define o tamanho do campo Conta Contábil.", 0)
        SplitAndAddParam("contabilizacao.rm.tamanhoCampoNumeroDocumento", "Número Inteiro", "8", "Define o tamanho do campo Número do Documento.", 0)

        ' The six payment-detail lines repeat for each invoice kind (avc, avulsa, cct, juros)
        ' under separate keys, so each kind is configured independently. The defaults are
        ' placeholder text.
        SplitAndAddParam("fatura.avc.dadosPagamento.linha1", "String", "EFETUAR DEPÓSITO EM NOME DE:", "", 1)
        SplitAndAddParam("fatura.avc.dadosPagamento.linha2", "String", "Nome da Empresa - SIGLA", "", 1)
        SplitAndAddParam("fatura.avc.dadosPagamento.linha3", "String", "CNPJ: 00.000.000/0000-00", "", 1)
        SplitAndAddParam("fatura.avc.dadosPagamento.linha4", "String", "Nome do Banco (000)", "", 1)
        SplitAndAddParam("fatura.avc.dadosPagamento.linha5", "String", "Agência: 0000-0", "", 1)
        SplitAndAddParam("fatura.avc.dadosPagamento.linha6", "String", "Conta Corrente: 00.000-0", "", 1)
        SplitAndAddParam("fatura.avc.historicoFaturamento", "String", " - ENCARGOS DE USO DO SISTEMA DE TRANSMISSÃO, CONFORME CONTRATO DE CONCESSÃO NÚMERO [contrato]. AVC [avc_numero] DE [avc_data] NO PERÍODO DE [mes_fatura]/[ano_fatura].", "", 1)
        SplitAndAddParam("fatura.avc.historicoFaturamento.notaFiscal", "String", "", "", 1)
        SplitAndAddParam("fatura.avc.historicoFaturamento.pisCofins", "String", " - FATURA ACRESCIDA DO VALOR REFERENTE A PIS/COFINS SOBRE O VALOR DO AVC, CONFORME DETERMINA O OFÍCIO CIRCULAR Nº 061/2008 - SRT/ANEEL DE 24/03/2008.", "", 1)

        SplitAndAddParam("fatura.avulsa.dadosPagamento.linha1", "String", "EFETUAR DEPÓSITO EM NOME DE:", "", 1)
        SplitAndAddParam("fatura.avulsa.dadosPagamento.linha2", "String", "Nome da Empresa - SIGLA", "", 1)
        SplitAndAddParam("fatura.avulsa.dadosPagamento.linha3", "String", "CNPJ: 00.000.000/0000-00", "", 1)
        SplitAndAddParam("fatura.avulsa.dadosPagamento.linha4", "String", "Nome do Banco (000)", "", 1)
        SplitAndAddParam("fatura.avulsa.dadosPagamento.linha5", "String", "Agência: 0000-0", "", 1)
        SplitAndAddParam("fatura.avulsa.dadosPagamento.linha6", "String", "Conta Corrente: 00.000-0", "", 1)
        SplitAndAddParam("fatura.avulsa.historicoFaturamento", "String", " - FATURA REFERENTE AO FATURAMENTO AVULSO, CONFORME DETERMINAÇÃO DO ONS.", "", 1)

        SplitAndAddParam("fatura.cct.dadosPagamento.linha1", "String", "EFETUAR DEPÓSITO EM NOME DE:", "", 1)
        SplitAndAddParam("fatura.cct.dadosPagamento.linha2", "String", "Nome da Empresa - SIGLA", "", 1)
        SplitAndAddParam("fatura.cct.dadosPagamento.linha3", "String", "CNPJ: 00.000.000/0000-00", "", 1)
        SplitAndAddParam("fatura.cct.dadosPagamento.linha4", "String", "Nome do Banco (000)", "", 1)
        SplitAndAddParam("fatura.cct.dadosPagamento.linha5", "String", "Agência: 0000-0", "", 1)
        SplitAndAddParam("fatura.cct.dadosPagamento.linha6", "String", "Conta Corrente: 00.000-0", "", 1)
        SplitAndAddParam("fatura.cct.historicoFaturamento", "String", " - CCT No PX - SP - 6000 - CO - 0003/08 - DESPACHO DA ANEEL No 1179 DE 09/09/2005.", "", 1)

        SplitAndAddParam("fatura.gerarCnpjTxt", "Boolean", "False", "Indica se o sistema deve gerar o arquivo CNPJ.TXT", 0)
        SplitAndAddParam("fatura.gerarFaturaTxt", "Boolean", "True", "Indica se o sistema deve gerar o arquivo FATURAS.TXT", 0)
        SplitAndAddParam("fatura.html.caminhoExportacao", "String", "C:\\Faturas\\", "", 1)

        SplitAndAddParam("fatura.juros.dadosPagamento.linha1", "String", "EFETUAR DEPÓSITO EM NOME DE:", "", 1)
        SplitAndAddParam("fatura.juros.dadosPagamento.linha2", "String", "Nome da Empresa - SIGLA", "", 1)
        SplitAndAddParam("fatura.juros.dadosPagamento.linha3", "String", "CNPJ: 00.000.000/0000-00", "", 1)
        SplitAndAddParam("fatura.juros.dadosPagamento.linha4", "String", "Nome do Banco (000)", "", 1)
        SplitAndAddParam("fatura.juros.dadosPagamento.linha5", "String", "Agência: 0000-0", "", 1)
        SplitAndAddParam("fatura.juros.dadosPagamento.linha6", "String", "Conta Corrente: 00.000-0", "", 1)
        SplitAndAddParam("fatura.juros.historicoFaturamento", "String", " - JUROS MORATÓRIOS SOBRE FATURA Nº [juros_id_fatura_ref] PARCELA [juros_id_parcela_ref]-[juros_id_sub_parcela_ref] POR ATRASO DE PAGAMENTO.", "", 1)

        SplitAndAddParam("fatura.pisCofins", "Boolean", "False", "", 0)
        SplitAndAddParam("fatura.pisCofins.aliquotasFixas", "Boolean", "True", "", 0)
        ' This is a real number with a comma decimal separator. Like every other value, it becomes
        ' a quoted string in the INSERT.
        SplitAndAddParam("fatura.toleranciaArredondamento", "Número Real", "0,99", "", 0)
        SplitAndAddParam("fatura.urlLogotipo", "String", "C:\\logo_empresa.gif", "", 1)

        ' Column letters are plain strings. Two-letter columns such as "AA" further down are
        ' accepted, since nothing here limits their length.
        SplitAndAddParam("importacao.avc.colunaCnpj", "String", "C", "", 0)
        SplitAndAddParam("importacao.avc.colunaCodigo", "String", "A", "", 0)
        SplitAndAddParam("importacao.avc.colunaParcela1", "String", "J", "", 0)
        SplitAndAddParam("importacao.avc.colunaParcela2", "String", "K", "", 0)
        SplitAndAddParam("importacao.avc.colunaParcela3", "String", "L", "", 0)
        SplitAndAddParam("importacao.avc.colunaQuotaCccSistInterligado", "String", "G", "", 0)
        SplitAndAddParam("importacao.avc.colunaQuotaCccSistIsolado", "String", "H", "", 0)
        SplitAndAddParam("importacao.avc.colunaQuotaCde", "String", "I", "", 0)
        SplitAndAddParam("importacao.avc.colunaQuotaProinfa", "String", "F", "", 0)
        SplitAndAddParam("importacao.avc.colunaRedeBasica", "String", "D", "", 0)
        SplitAndAddParam("importacao.avc.colunaTotal", "String", "M", "", 0)
        SplitAndAddParam("importacao.avc.colunaTotalDeFronteira", "String", "E", "", 0)
        SplitAndAddParam("importacao.avc.colunaUsuarias", "String", "B", "", 0)

        SplitAndAddParam("importacao.avcBaixa.colunaBanco1", "String", "N", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaBanco2", "String", "T", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaBanco3", "String", "Z", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaData1", "String", "O", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaData2", "String", "U", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaData3", "String", "AA", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaDiferenca1", "String", "M", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaDiferenca2", "String", "S", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaDiferenca3", "String", "Y", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaPago1", "String", "K", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaPago2", "String", "Q", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaPago3", "String", "W", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaParcela1", "String", "J", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaParcela2", "String", "P", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaParcela3", "String", "V", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaRetencao1", "String", "L", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaRetencao2", "String", "R", "", 0)
        SplitAndAddParam("importacao.avcBaixa.colunaRetencao3", "String", "X", "", 0)

        SplitAndAddParam("integracao.financeiro", "Boolean", "False", "", 0)
        SplitAndAddParam("integracao.financeiro.rm", "Boolean", "False", "", 0)
        SplitAndAddParam("integracao.financeiro.rm.codigoContaCaixa", "String", "", "", 0)

        SplitAndAddParam("sistema.backup.backupAutomatico", "Boolean", "False", "Indica se o sistema deverá fazer back-ups automáticos ou não.", 0)
        SplitAndAddParam("sistema.backup.caminho", "String", "", "Caminho onde serão gravados os back-ups automáticos.", 0)

        SplitAndAddParam("sistema.cadastroUnicoClientesContatos", "Boolean", "False", "Indica se o sistema deve utilizar as tabelas compartilhadas de clientes e contatos.", 1)

        SplitAndAddParam("sistema.email.anexarBoletos", "Boolean", "False", "Indica se os boletos deverão ser anexados às faturas.", 1)
        SplitAndAddParam("sistema.email.anexarXmlNfe", "Boolean", "False", "Indica se o XMLs das NF-e deverão ser anexados às faturas.", 1)
        SplitAndAddParam("sistema.email.confirmacaoLeitura", "Boolean", "True", "Indica se o sistema deve ou não pedir confirmação de leitura dos e-mails das faturas.", 1)
        SplitAndAddParam("sistema.email.emailRemetente", "String", "faturamento@empresa.com.br", "Endereço de e-mail do remetente.", 1)
        SplitAndAddParam("sistema.email.embedLogoEmpresa", "Boolean", "False", "Indica se a imagem deve ser agregada ao código HTML codificada em BASE64.", 1)
        SplitAndAddParam("sistema.email.enableSsl", "Boolean", "False", "Indica se o SSL deve ser utilizado para conectar ao servidor SMTP.", 1)
        SplitAndAddParam("sistema.email.mensagemCorpo", "String", "Prezado cliente,<BR><BR>Estamos encaminhando em anexo uma cópia da fatura do mês [periodo].", "", 1)
        SplitAndAddParam("sistema.email.nomeRemetente", "String", "Faturamento Empresa", "Nome do remetente.", 1)
        ' The default is empty. As with every parameter, this value is only inserted when the row
        ' is missing; afterwards it is changed in the table, not here.
        SplitAndAddParam("sistema.email.senha", "String", "", "Senha da conta de e-mail utilizada para envio de faturas e mensagens.", 1)
        SplitAndAddParam("sistema.email.servidorSmtp", "String", "smtp.empresa.com.br", "Endereço IP ou host do servidor SMTP.", 1)
        SplitAndAddParam("sistema.email.portaSmtp", "String", "587", "Porta do servidor SMTP.", 1)
        SplitAndAddParam("sistema.email.usuario", "String", "faturamento@empresa.com.br", "Nome de usuário da conta de e-mail utilizada para envio de faturas e mensagens.", 1)

        SplitAndAddParam("sistema.forms.showInTaskBar", "Boolean", "True", "Indica se os Forms deverão ser exibidos na barra de tarefas do Windows.", 1)

        SplitAndAddParam("sistema.nfe.ativa", "Boolean", "False", "Indica se a empresa faz emissão de NF-e ou não", 0)
        SplitAndAddParam("sistema.nfe.caminhoRepositorio", "String", "", "Caminho para o repositório de NF-e.", 1)
        SplitAndAddParam("sistema.nfe.descricaoServicoFaturaAvc1", "String", "Industrializacao Corresp. Proc. Indl. Trans. de Energia Eletrica Seguintes Pontos de Conexao: Ponto1 - Ponto2", "", 1)
        SplitAndAddParam("sistema.nfe.exibirDadosBancariosDanfe", "Boolean", "True", "Indica se os dados bancários deverão ser exibidos na DANFE.", 0)
        SplitAndAddParam("sistema.nfe.exibirParcelasDanfe", "Boolean", "True", "Indica se as parcelas (duplicatas) deverão ser exportadas para a DANFE e exibidas no campo de informações complementares.", 0)
        SplitAndAddParam("sistema.nfe.exportarParcelas", "Boolean", "True", "Indica se as parcelas (duplicatas) serão exportadas para a NF-e.", 0)
        SplitAndAddParam("sistema.nfe.gerarNfeTxt", "Boolean", "False", "Indica se o sistema deve gerar o arquivo NFE.TXT", 0)
        SplitAndAddParam("sistema.nfe.identificacaoAmbiente", "Número Inteiro", "1", "Identificação do ambiente (1 produção / 2 homologação)", 0)
        SplitAndAddParam("sistema.nfe.mensagemIcmsDentroEstado", "String", "ICMS a ser lançado e pago pelo substituto tributário nos termos do disposto no artigo 425 e nos artigos 5º e 6º do Anexo XVIII, todos do RICMS - Emitida nos termos do artigo 8º da Portaria CAT-61/2010 - mês de referência [mes_fatura]/[ano_fatura].", "", 1)
        SplitAndAddParam("sistema.nfe.mensagemIcmsForaEstado", "String", "ICMS a ser lançado e pago pelo substituto tributário nos termos da legislação do Estado de destino - Emitida nos termos do artigo 8º da Portaria CAT-61/2010 - mês de referência [mes_fatura]/[ano_fatura].", "", 1)
        SplitAndAddParam("sistema.nfe.regimeTributario", "Número Inteiro", "3", "Regime tributário do emitente", 1)
        SplitAndAddParam("sistema.nfe.serieDocumentoFiscal", "Número Inteiro", "1", "Série do documento fiscal.", 1)
        SplitAndAddParam("sistema.nfe.versao", "String", "0.00", "Versão da  NF-e.", 0)
        SplitAndAddParam("sistema.nfe.versaoEmissor", "String", "0.0.0", "Versão do Emissor de Nota Fiscal Eletrônica.", 0)

        ' Runs once, after the last row has been added, so it works on the complete list.
        SetListViewColumnWidth(lvConfig)

    End Sub

    ''' <summary>
    ''' Appends one row and fills its columns by position. The item text is the name (column 0),
    ''' followed by type (1), the default twice (2 and 3), description (4) and access (5).
    ''' btExecutar reads columns 0, 1, 3, 4 and 5 by these indexes, so inserting or reordering a
    ''' SubItems.Add here shifts what gets written to the database. Each later line finds the new
    ''' row as Items.Count - 1, which holds only because rows are appended one at a time.
    ''' </summary>
    Private Sub SplitAndAddParam(ByVal pNome As String, ByVal pTipo As String, ByVal pValorPadrao As String, ByVal pDescricao As String, ByVal pAcesso As Integer)
        lvConfig.Items.Add(pNome)
        lvConfig.Items(lvConfig.Items.Count - 1).SubItems.Add(pTipo)
        lvConfig.Items(lvConfig.Items.Count - 1).SubItems.Add(pValorPadrao)
        ' Column 3 starts equal to the default. It is the column inserted as both `valor` and
        ' `valor_padrao`.
        lvConfig.Items(lvConfig.Items.Count - 1).SubItems.Add(pValorPadrao)
        lvConfig.Items(lvConfig.Items.Count - 1).SubItems.Add(pDescricao)
        ' The access level is kept as its decimal text, so 1 becomes "1". btExecutar places this
        ' text unquoted into SQL as a number.
        lvConfig.Items(lvConfig.Items.Count - 1).SubItems.Add(CStr(pAcesso))
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a single-quoted SQL literal. For
    ''' example, d'água becomes d''água, and the database reads it back as d'água. Backslashes are
    ''' left unchanged.
    ''' </summary>
    Private Function EscapaSql(ByVal pValor As String) As String
        Return Replace(pValor, "'", "''")
    End Function

#End Region

    ''' <summary>
    ''' Syncs each listed parameter into `configuracoes` one at a time; a failure on one row is
    ''' logged and the loop moves on to the next. New rows get every column. Rows already present
    ''' only have `acesso` rewritten, so their `valor`, `tipo` and `descricao` stay as they are in
    ''' the table.
    ''' </summary>
    Private Sub btExecutar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExecutar.Click

        Dim sSql As String = ""
        ' A single recordset is reused for every lookup. The found branch closes it before the
        ' next iteration's query opens it again.
        Dim rsParametro As New ADODB.Recordset
        Dim sRetorno As String = ""

        ' The log is cleared so it shows only the results of this run.
        ListBox1.Items.Clear()

        For Each item As ListViewItem In lvConfig.Items

            sSql = "SELECT `nome` "
            sSql = sSql & "FROM `configuracoes` "
            ' Looks up the exact name. The name goes through EscapaSql because it is placed inside
            ' a quoted literal.
            sSql = sSql & "WHERE `nome` = '" & EscapaSql(item.SubItems.Item(0).Text) & "' "

            ' Consultar's return value picks the branch below: "" is handled as found, "-1" as not
            ' found, and any other text is logged as the error message.
            sRetorno = Consultar(sSql, rsParametro)

            Select Case sRetorno

                Case "" ' parâmetro já existe no BD

                    ListBox1.Items.Add("O parâmetro `" & item.SubItems.Item(0).Text & "` já existe!")
                    ' A failed UPDATE of `acesso` is logged after the "já existe" line.
                    sRetorno = Executar("UPDATE `configuracoes` SET `acesso` = " & item.SubItems.Item(5).Text & " WHERE `nome` = '" & EscapaSql(item.SubItems.Item(0).Text) & "' ")
                    If sRetorno <> "" Then ListBox1.Items.Add("Erro ao atualizar o acesso do parâmetro `" & item.SubItems.Item(0).Text & "`! Erro: " & sRetorno)
                    rsParametro.Close()

                Case "-1"

                    ' The INSERT ... SET form names each column explicitly, so the column order of
                    ' the table does not matter.
                    sSql = "INSERT INTO `configuracoes` SET "
                    sSql = sSql & "`nome` = '" & EscapaSql(item.SubItems.Item(0).Text) & "', "
                    sSql = sSql & "`tipo` = '" & EscapaSql(item.SubItems.Item(1).Text) & "', "
                    ' Both `valor` and `valor_padrao` come from column 3, so a new parameter
                    ' starts with its current value equal to its default.
                    sSql = sSql & "`valor` = '" & EscapaSql(item.SubItems.Item(3).Text) & "', "
                    sSql = sSql & "`valor_padrao` = '" & EscapaSql(item.SubItems.Item(3).Text) & "', "
                    sSql = sSql & "`descricao` = '" & EscapaSql(item.SubItems.Item(4).Text) & "', "
                    ' `acesso` goes in as a bare number. Its text is the CStr of the Integer that
                    ' SplitAndAddParam stored.
                    sSql = sSql & "`acesso` = " & item.SubItems.Item(5).Text & " "

                    ' An insert counts as successful only when Executar returns an empty string;
                    ' any other text is logged as the error.
                    sRetorno = Executar(sSql)

                    Select Case sRetorno

                        Case "" ' OK

                            ListBox1.Items.Add("Parâmetro `" & item.SubItems.Item(0).Text & "` adicionado com sucesso!")

                        Case Else ' erro ao tentar incluir parâmetro.

                            ListBox1.Items.Add("Erro ao adicionar o parâmetro `" & item.SubItems.Item(0).Text & "`! Erro: " & sRetorno)

                    End Select

                    rsParametro.Close()

                Case Else

                    ' The lookup result was neither found nor missing, so it is logged as an error
                    ' and the parameter is neither inserted nor updated.
                    ListBox1.Items.Add("Erro ao consultar o parâmetro `" & item.SubItems.Item(0).Text & "`! Erro: " & sRetorno)

            End Select

        Next

    End Sub

    ''' <summary>
    ''' Escape also reaches this handler through PerformClick. Closing then triggers FormClosed,
    ''' which raises the owner and disposes the form.
    ''' </summary>
    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub
End Class
