''' <summary>
''' Both procedures build and open a frmPesquisaSimples search dialog preset for one MySQL table,
''' one for concessoes and one for faturas. Each call creates its own dialog and passes the caller's
''' form, method name and optional criterion through unchanged, so no state is shared between calls.
''' The title, table, sort column and three parallel column arrays are all set before Show, which
''' always comes last. p9RetornarResultado is always True and p10GroupBy is always empty here.
''' </summary>
Module modPesquisa

    ''' <summary>
    ''' Show with an owner opens a modeless dialog that stays above the calling form.
    ''' </summary>
    Public Sub PesquisarConcessao(ByVal pFormOrigem As Form, _
                                  ByVal pMetodoOrigem As String, _
                                  Optional ByVal pCriterioOpcional As String = "")

        ' A new instance is made per call, so two searches opened at once keep separate settings.
        Dim frmPesquisa As frmPesquisaSimples = New frmPesquisaSimples

        frmPesquisa.p0TituloJanelaPesquisa = "Pesquisar Concessões"
        frmPesquisa.p1FormOrigem = pFormOrigem
        frmPesquisa.p2MetodoOrigem = pMetodoOrigem
        ' Backticks quote the identifier for MySQL, and the same quoting is used for the sort
        ' column and every column name below.
        frmPesquisa.p3Tabela = "`concessoes`"
        frmPesquisa.p4CriterioOpcional = pCriterioOpcional
        frmPesquisa.p5OrdemListagem = "`codigo_ons`"

        ' Each row lines up with the same index in p7ColunasLista and p8ColunasFiltro. Keep the
        ' three arrays in the same order and length.
        frmPesquisa.p6Colunas = New String(,) {{"Código", "D"}, _
                                               {"Contrato", "C"}, _
                                               {"Código ONS", "D"}, _
                                               {"Descrição", "E"}}

        ' LPAD shows id 42 as "00042". The filter repeats this expression so typed text matches
        ' what is shown.
        frmPesquisa.p7ColunasLista = New String() {"CONVERT(LPAD(`id`, 5, '0') USING utf8) AS `id`", _
                                                   "`contrato`", _
                                                   "`codigo_ons`", _
                                                   "`descricao`"}

        ' Filter entries repeat the list expressions without aliases, because MySQL does not
        ' accept column aliases in WHERE.
        frmPesquisa.p8ColunasFiltro = New String() {"CONVERT(LPAD(`id`, 5, '0') USING utf8)", _
                                                    "`contrato`", _
                                                    "`codigo_ons`", _
                                                    "`descricao`"}

        frmPesquisa.p9RetornarResultado = True
        frmPesquisa.p10GroupBy = ""

        frmPesquisa.Show(pFormOrigem)

    End Sub

    ''' <summary>
    ''' Follows the same steps as PesquisarConcessao, with six columns over the faturas table sorted
    ''' by id_fatura.
    ''' </summary>
    Public Sub PesquisarFaturasJuros(ByVal pFormOrigem As Form, _
                                     ByVal pMetodoOrigem As String, _
                                     Optional ByVal pCriterioOpcional As String = "")

        Dim frmPesquisa As frmPesquisaSimples = New frmPesquisaSimples

        frmPesquisa.p0TituloJanelaPesquisa = "Pesquisar Faturas de Juros"
        frmPesquisa.p1FormOrigem = pFormOrigem
        frmPesquisa.p2MetodoOrigem = pMetodoOrigem
        frmPesquisa.p3Tabela = "`faturas`"
        ' When the caller omits the criterion it arrives as an empty string and is handed on as
        ' given.
        frmPesquisa.p4CriterioOpcional = pCriterioOpcional
        frmPesquisa.p5OrdemListagem = "`id_fatura`"

        frmPesquisa.p6Colunas = New String(,) {{"Fatura", "D"}, _
                                               {"Código ONS", "D"}, _
                                               {"Mês/Ano", "C"}, _
                                               {"Tipo", "E"}, _
                                               {"Data Emissão", "C"}, _
                                               {"Valor Total (R$)", "D"}}

        ' Month 3 shows as "03/" followed by the year.
        frmPesquisa.p7ColunasLista = New String() {"CONVERT(LPAD(`id_fatura`, 5, '0') USING utf8) AS `id_fatura`", _
                                                   "`codigo_ons`", _
                                                   "CONVERT(CONCAT(LPAD(`mes_fatura`, 2, '0'), '/', `ano_fatura`) USING utf8) AS `mes_ano`", _
                                                   "UCASE(`tipo_fatura`) AS `tipo_fatura`", _
                                                   "DATE_FORMAT(`data_emissao`, '%d/%m/%Y')", _
                                                   "REPLACE(REPLACE(REPLACE(FORMAT(`valor_total`, 2), '.', '|'), ',', '.'), '|', ',') AS `valor_total`"}

        ' Each list expression is turned into a Brazilian-style amount, and the filter repeats it.
        ' For example, FORMAT(1234.5, 2) gives "1,234.50". Then "." becomes "|", "," becomes ".",
        ' and "|" becomes ",", which yields "1.234,50".
        frmPesquisa.p8ColunasFiltro = New String() {"CONVERT(LPAD(`id_fatura`, 5, '0') USING utf8)", _
                                                    "`codigo_ons`", _
                                                    "CONVERT(CONCAT(LPAD(`mes_fatura`, 2, '0'), '/', `ano_fatura`) USING utf8)", _
                                                    "UCASE(`tipo_fatura`)", _
                                                    "DATE_FORMAT(`data_emissao`, '%d/%m/%Y')", _
                                                    "REPLACE(REPLACE(REPLACE(FORMAT(`valor_total`, 2), '.', '|'), ',', '.'), '|', ',')"}

        frmPesquisa.p9RetornarResultado = True
        frmPesquisa.p10GroupBy = ""

        ' Show returns at once, so this procedure ends before the user picks a row.
        frmPesquisa.Show(pFormOrigem)

    End Sub

End Module
