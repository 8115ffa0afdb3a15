''' <summary>
''' Creates, loads and edits invoices whose tipo_fatura is 'avulsa' or 'cct', storing the header in
''' faturas and the installments in faturas_det. Calcular turns the base value, the competence month
''' and the PIS/COFINS option into tax amounts, a total and one or three installments in lvParcelas.
''' Salvar writes the header with one SET list used for both insert and update, then deletes and
''' re-inserts an installment row for each list item. LocalizarFatura and LocalizarCliente fill the
''' controls from stored rows; both are Public, and their names are the method names the search
''' buttons hand to frmPesquisaSimples. Control events chain into each other: checkbox changes and
''' leaving txtValor click btCalcular, and choosing a contract loads the id into txtCodigoConcessao,
''' which Salvar writes; the four month/year fields hold the competence picker's previous and
''' current values between ValueChanged events.
''' </summary>
Public Class frmCadastroFaturasAvulsasCct

    ''' <summary>
    ''' Previous and current year and month of dtpCompetencia, shifted on every ValueChanged so the
    ''' handler can tell a month-12-to-1 step from a normal one; they start at today so the first
    ''' assignment in Load finds no wrap.
    ''' </summary>
    Private anoAtual As Integer = Now.Year
    Private anoAnterior As Integer = Now.Year
    Private mesAtual As Integer = Now.Month
    Private mesAnterior As Integer = Now.Month

    ''' <summary>
    ''' Shifts current into previous before reading the new value, so mesAnterior is the month shown
    ''' just before this change.
    ''' </summary>
    Private Sub dtpCompetencia_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpCompetencia.ValueChanged
        mesAnterior = mesAtual
        mesAtual = dtpCompetencia.Value.Month
        anoAnterior = anoAtual
        anoAtual = dtpCompetencia.Value.Year
        ' The up-down picker wraps the month field without changing the year, so a step from
        ' December to January or back moves the year by one here. The test compares months only,
        ' so code that sets Value sets mesAtual to the new month first and is left as it is.
        ' Setting Value runs this handler again, where the months now match and nothing more
        ' happens.
        If dtpCompetencia.Value.Month = 1 And mesAnterior = 12 Then
            ' Example: the picker shows month 12 of some year Y and is stepped up; it then shows
            ' month 1 of Y, and this line moves it to month 1 of Y+1.
            dtpCompetencia.Value = DateSerial(anoAnterior + 1, 1, 1)
        ElseIf dtpCompetencia.Value.Month = 12 And mesAnterior = 1 Then
            dtpCompetencia.Value = DateSerial(anoAnterior - 1, 12, 1)
        End If
    End Sub

    Private Sub btNova_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNova.Click
        ' LimparCampos runs first, so its own control changes, which may raise change events,
        ' happen before the buttons are enabled again.
        LimparCampos()
        btSalvar.Enabled = True
        btCalcular.Enabled = True
    End Sub

    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Salvar()
    End Sub

    Private Sub btCalcular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCalcular.Click
        ' Calcular converts txtValor with CDbl, so an empty box would make it throw; this test
        ' skips the calculation instead.
        If txtValor.Text <> "" Then Calcular()
    End Sub

    Private Sub btLocalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLocalizar.Click
        Dim colunas(,), colunasLista(), colunasFiltro() As String
        ' Each row of colunas is a column heading with a one-letter code, in the same order as the
        ' expressions in colunasLista and colunasFiltro.
        colunas = New String(,) _
            {{"Fatura", "D"}, _
             {"Código ONS", "D"}, _
             {"Mês/Ano", "C"}, _
             {"Tipo", "E"}, _
             {"Data Emissão", "C"}, _
             {"Valor Total (R$)", "D"}}
        ' The SQL formats values for display: the id is left-padded to five digits, month and year
        ' become MM/yyyy, and valor_total goes from FORMAT's 1,234.56 to 1.234,56 by swapping '.'
        ' and ',' through a temporary '|'.
        colunasLista = New String() _
            {"CONVERT(LPAD(id_fatura, 5, '00000') USING utf8)", _
             "codigo_ons", _
             "CONVERT(CONCAT(LPAD(mes_fatura, 2, '0'), '/', ano_fatura) USING utf8) AS `mes_ano`", _
             "UCASE(`tipo_fatura`)", _
             "DATE_FORMAT(`data_emissao`, '%d/%m/%Y')", _
             "REPLACE(REPLACE(REPLACE(FORMAT(valor_total, 2), '.', '|'), ',', '.'), '|', ',')"}
        ' The filter list repeats the display expressions without aliases, so a typed filter
        ' matches the text the user sees, such as 01.234,56.
        colunasFiltro = New String() _
            {"id_fatura", _
             "codigo_ons", _
             "CONVERT(CONCAT(LPAD(mes_fatura, 2, '0'), '/', ano_fatura) USING utf8)", _
             "tipo_fatura", _
             "DATE_FORMAT(`data_emissao`, '%d/%m/%Y')", _
             "REPLACE(REPLACE(REPLACE(FORMAT(valor_total, 2), '.', '|'), ',', '.'), '|', ',')"}
        Dim frm As New frmPesquisaSimples
        frm.p1FormOrigem = Me
        ' The search form receives this form and a method name; LocalizarFatura is Public and
        ' takes an invoice id, which matches this name.
        frm.p2MetodoOrigem = "LocalizarFatura"
        frm.p3Tabela = "faturas"
        ' Restricts the search to the two invoice types this form handles and hides cancelled
        ' invoices; Salvar always writes flag_cancelada as 'N'.
        frm.p4CriterioOpcional = "tipo_fatura IN ('avulsa', 'cct') AND flag_cancelada = 'N'"
        frm.p5OrdemListagem = "id_fatura"
        frm.p6Colunas = colunas
        frm.p7ColunasLista = colunasLista
        frm.p8ColunasFiltro = colunasFiltro
        frm.Show(Me)
    End Sub

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the tax, total and installment controls from txtValor, dtpCompetencia and the two
    ''' checkboxes, and rebuilds lvParcelas; Salvar later reads every figure back from these
    ''' controls, not from local variables.
    ''' </summary>
    Private Sub Calcular()
        Dim dataVencimento1, dataVencimento2, dataVencimento3 As Date
        Dim aliquotaPis, aliquotaCofins, valorPis, valorCofins As Double
        Dim valorFraction1, valorFraction2, valorFraction3 As Double

        valorFraction1 = 0
        valorFraction2 = 0
        valorFraction3 = 0
        aliquotaPis = 0.0
        aliquotaCofins = 0.0
        valorPis = 0.0
        valorCofins = 0.0

        If chkIncluirPisCofins.Checked Then
            ' Both rates are fetched before either amount because GetPisCofins takes the PIS and
            ' COFINS rates together; the rates are looked up by the competence month as MM/yyyy
            ' text.
            aliquotaCofins = modPrincipal.GetAliquotaPisCofins("COFINS", Format$(dtpCompetencia.Value, "MM/yyyy"))
            aliquotaPis = modPrincipal.GetAliquotaPisCofins("PIS", Format$(dtpCompetencia.Value, "MM/yyyy"))
            valorCofins = modPrincipal.GetPisCofins(CDbl(txtValor.Text), aliquotaPis, aliquotaCofins, "COFINS")
            valorPis = modPrincipal.GetPisCofins(CDbl(txtValor.Text), aliquotaPis, aliquotaCofins, "PIS")
        End If

        ' With the checkbox cleared the rates and amounts stay 0, so the boxes show 0 and Salvar
        ' stores zero taxes.
        txtAliquotaCofins.Text = aliquotaCofins
        txtAliquotaPis.Text = aliquotaPis
        labelAliqCofins.Text = "COFINS (" & aliquotaCofins & "%):"
        labelAliqPis.Text = "PIS (" & aliquotaPis & "%):"
        txtValorCofins.Text = Format$(valorCofins, "Standard")
        txtValorPis.Text = Format$(valorPis, "Standard")
        ' The total adds the base value to the taxes rounded to cents, the same precision the tax
        ' boxes show through the Standard format.
        txtValorTotal.Text = Format$(CDbl(txtValor.Text) + Math.Round(valorCofins, 2) + Math.Round(valorPis, 2), "Standard")

        If chkParcelaUnica.Checked Then
            ' DateSerial rolls over months past 12, so competence month 12 gives month 13, which
            ' becomes day 25 of January of the next year.
            dataVencimento1 = DateSerial(dtpCompetencia.Value.Year, dtpCompetencia.Value.Month + 1, 25)
        Else
            ' Three installments fall on days 15 and 25 of the next month and day 5 of the month
            ' after; with month 11, month+2 = 13 rolls over to January of the next year.
            dataVencimento1 = DateSerial(dtpCompetencia.Value.Year, dtpCompetencia.Value.Month + 1, 15)
            dataVencimento2 = DateSerial(dtpCompetencia.Value.Year, dtpCompetencia.Value.Month + 1, 25)
            dataVencimento3 = DateSerial(dtpCompetencia.Value.Year, dtpCompetencia.Value.Month + 2, 5)
        End If

        If chkParcelaUnica.Checked Then
            ' The total is parsed back from its formatted text, so the installments use the
            ' two-decimal figure that is on screen.
            valorFraction1 = CDbl(txtValorTotal.Text)
        Else
            ' Example: a total of 100,00 gives 33,33 for each installment.
            valorFraction1 = Math.Round(CDbl(txtValorTotal.Text) / 3, 2)
            valorFraction2 = valorFraction1
            valorFraction3 = valorFraction2
            ' The sum is rounded before the comparison so that binary noise in 33,33 + 33,33 +
            ' 33,33 does not count as a difference of its own.
            If Math.Round(valorFraction1 + valorFraction2 + valorFraction3, 2) <> CDbl(txtValorTotal.Text) Then
                ' The third installment absorbs the rounding gap: 100,00 gives 33,33 + 33,33 +
                ' 33,34, and 100,01 gives 33,34 + 33,34 + 33,33, so the correction can also be
                ' negative.
                valorFraction3 = Math.Round(valorFraction3 + (CDbl(txtValorTotal.Text) - (valorFraction1 + valorFraction2 + valorFraction3)), 2)
            End If
        End If

        ' The list is rebuilt on every calculation, so due dates edited by double-clicking are
        ' replaced by the computed ones.
        lvParcelas.Items.Clear()

        If chkParcelaUnica.Checked Then
            lvParcelas.Items.Add("01")
            ' The columns are installment number, sub-installment (always 1 here), due date and
            ' value; Salvar reads them by these same positions.
            lvParcelas.Items(lvParcelas.Items.Count - 1).SubItems.Add("1")
            ' The Date is added as text in the current culture's format, and Salvar turns it back
            ' into a date with CDate.
            lvParcelas.Items(lvParcelas.Items.Count - 1).SubItems.Add(dataVencimento1)
            lvParcelas.Items(lvParcelas.Items.Count - 1).SubItems.Add(Format$(valorFraction1, "Standard"))
        Else
            lvParcelas.Items.Add("01")
            lvParcelas.Items(lvParcelas.Items.Count - 1).SubItems.Add("1")
            lvParcelas.Items(lvParcelas.Items.Count - 1).SubItems.Add(dataVencimento1)
            lvParcelas.Items(lvParcelas.Items.Count - 1).SubItems.Add(Format$(valorFraction1, "Standard"))
            lvParcelas.Items.Add("02")
            lvParcelas.Items(lvParcelas.Items.Count - 1).SubItems.Add("1")
            lvParcelas.Items(lvParcelas.Items.Count - 1).SubItems.Add(dataVencimento2)
            lvParcelas.Items(lvParcelas.Items.Count - 1).SubItems.Add(Format$(valorFraction2, "Standard"))
            lvParcelas.Items.Add("03")
            lvParcelas.Items(lvParcelas.Items.Count - 1).SubItems.Add("1")
            lvParcelas.Items(lvParcelas.Items.Count - 1).SubItems.Add(dataVencimento3)
            lvParcelas.Items(lvParcelas.Items.Count - 1).SubItems.Add(Format$(valorFraction3, "Standard"))
        End If
    End Sub

    Private Sub cbContratoConcessao_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbContratoConcessao.SelectedIndexChanged
        ' SelectedIndex is -1 when the selection is cleared, as LimparCampos does, and then the
        ' concession id is not looked up.
        If cbContratoConcessao.SelectedIndex > -1 Then
            GetDadosConcessao(cbContratoConcessao.SelectedItem)
        End If
    End Sub

    Private Sub frmCadastroFaturasAvulsasCct_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Brings the owning form forward before this one is disposed.
        Me.Owner.BringToFront()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Ctrl+N, Ctrl+S and Ctrl+L click New, Save and Locate; F3 also locates, and Esc closes.
    ''' SuppressKeyPress keeps the key from reaching the focused control.
    ''' </summary>
    Private Sub frmCadastroFaturasAvulsasCct_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control Then
            Select Case e.KeyCode
                Case Keys.N
                    e.SuppressKeyPress = True
                    btNova.PerformClick()
                Case Keys.S
                    e.SuppressKeyPress = True
                    btSalvar.PerformClick()
                Case Keys.L
                    e.SuppressKeyPress = True
                    btLocalizar.PerformClick()
            End Select
        Else
            Select Case e.KeyCode
                Case Keys.F3
                    e.SuppressKeyPress = True
                    btLocalizar.PerformClick()
                Case Keys.Escape
                    e.SuppressKeyPress = True
                    btFechar.PerformClick()
            End Select
        End If
    End Sub

    Private Sub frmCadastroFaturasAvulsasCct_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.ShowInTaskbar = GetConfig("sistema.forms.showInTaskbar", True, False)
        Me.BringToFront()

        ' Calls the Windows SetWindowTheme API with the "explorer" theme so the installment list
        ' is drawn in the Explorer style.
        SetWindowTheme(lvParcelas.Handle, "explorer", vbNullString)
        ' The competence is always the first day of a month, so DateSerial month arithmetic in
        ' Calcular never has to handle days 29 to 31.
        dtpCompetencia.Value = DateSerial(Now.Year, Now.Month, 1)
        dtpDataEmissao.Value = Now
        FillComboConcessoes(cbContratoConcessao, False)
    End Sub

    ''' <summary>
    ''' Turns the contract text chosen in cbContratoConcessao into the concession id in
    ''' txtCodigoConcessao, which Salvar writes as id_concessao.
    ''' </summary>
    Private Sub GetDadosConcessao(ByVal pContrato As String)
        Dim sql As String = ""
        Dim rst As New ADODB.Recordset
        Dim dbErr As String = ""

        ' Single quotes in the contract text are doubled so the text stays inside the SQL string
        ' literal.
        sql = "SELECT `id` FROM `concessoes` WHERE `contrato` = '" & Replace(pContrato, "'", "''") & "' "
        dbErr = Consultar(sql, rst)

        ' An empty result from Consultar reads the id, "-1" clears the box, and any other text is
        ' shown as the error.
        If dbErr = "" Then
            txtCodigoConcessao.Text = rst("id").Value
        ElseIf dbErr = "-1" Then
            txtCodigoConcessao.Clear()
        Else
            MsgBox("Ocorre um erro ao pesquisar as informações da concessão!" & vbCrLf & vbCrLf & dbErr, MsgBoxStyle.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Resets the form to a new invoice. The order matters, because several assignments below raise
    ''' change events that read other controls.
    ''' </summary>
    Private Sub LimparCampos()
        txtId.Clear()
        txtIdFatura.Clear()
        ' Without this, clearing a form whose competence was month 12 in a January would make the
        ' ValueChanged handler see a step from 12 to 1 and add a year.
        mesAtual = Now.Month
        dtpCompetencia.Value = DateSerial(Now.Year, Now.Month, 1)
        dtpDataEmissao.Value = Now
        ' txtValor is emptied before chkParcelaUnica is set, so that checkbox's CheckedChanged
        ' handler finds no value and does not recalculate.
        txtValor.Clear()
        ' When there is only one contract it is preselected, and its SelectedIndexChanged handler
        ' fills txtCodigoConcessao.
        If cbContratoConcessao.Items.Count = 1 Then
            cbContratoConcessao.SelectedIndex = 0
        Else
            cbContratoConcessao.SelectedIndex = -1
        End If
        rbTipoAvulsa.Checked = True
        rbTipoCct.Checked = False
        chkParcelaUnica.Checked = True
        txtCodigoOns.Clear()
        txtRazaoSocial.Clear()
        lvParcelas.Items.Clear()
        txtAliquotaCofins.Clear()
        txtAliquotaPis.Clear()
        labelAliqCofins.Text = "COFINS (%):"
        labelAliqPis.Text = "PIS (%):"
        txtValorCofins.Text = "0,00"
        txtValorPis.Text = "0,00"
        txtValorTotal.Text = "0,00"
        txtIdFatura.Select()
    End Sub

    ''' <summary>
    ''' Shows the company name for a client code from the table named in strTabelaClientes; the
    ''' search form and the code box both call it.
    ''' </summary>
    Public Sub LocalizarCliente(ByVal pCodigoOns As Integer)
        Dim sql As String = ""
        Dim rst As New ADODB.Recordset
        Dim dbErr As String = ""

        sql = "SELECT `razao_social` "
        sql = sql & "FROM " & strTabelaClientes & " "
        sql = sql & "WHERE `codigo_ons` = " & pCodigoOns & " "
        dbErr = Consultar(sql, rst)

        ' An empty result fills both boxes, "-1" clears them and reports the client as not found,
        ' and other text is shown as the error; appending "" turns a null name into empty text.
        If dbErr = "" Then
            txtCodigoOns.Text = pCodigoOns
            txtRazaoSocial.Text = rst("razao_social").Value & ""
        ElseIf dbErr = "-1" Then
            txtCodigoOns.Text = ""
            txtRazaoSocial.Text = ""
            MsgBox("O cliente especificado não foi encontrado!", MsgBoxStyle.Exclamation)
        Else
            MsgBox("Ocorreu um erro ao localizar os dados dao cliente especificado!" & vbCrLf & vbCrLf & dbErr, MsgBoxStyle.Exclamation)
        End If
        txtCodigoOns.SelectAll()
    End Sub

    ''' <summary>
    ''' Loads a stored avulsa or cct invoice into the form, then its installments, and enables or
    ''' disables editing according to IsFaturaBloqueada.
    ''' </summary>
    Public Sub LocalizarFatura(ByVal pIdFatura As Integer)
        Dim sql As String = ""
        Dim rst, rstParc As New ADODB.Recordset
        Dim dbErr As String = ""

        ' Clears the list first so the previous invoice's installments do not remain when the
        ' lookup fails.
        lvParcelas.Items.Clear()

        sql = "SELECT * "
        sql = sql & "FROM `faturas` "
        sql = sql & "WHERE `id_fatura` = " & pIdFatura & " "
        sql = sql & "AND `tipo_fatura` IN ('cct', 'avulsa') "
        dbErr = Consultar(sql, rst)

        If dbErr = "" Then
            txtId.Text = pIdFatura
            txtIdFatura.Text = pIdFatura

            ' mesAtual is set before Value so the ValueChanged handler does not take a jump
            ' between months 12 and 1 for a year wrap.
            mesAtual = rst("mes_fatura").Value
            dtpCompetencia.Value = DateSerial(rst("ano_fatura").Value, rst("mes_fatura").Value, 1)
            dtpDataEmissao.Value = rst("data_emissao").Value
            txtValor.Text = Format$(rst("valor_rede_basica").Value, "Standard")
            ' Finds the contract text for the stored concession id; FindStringExact returns -1
            ' when no item matches, which leaves nothing selected.
            cbContratoConcessao.SelectedIndex = cbContratoConcessao.FindStringExact(GetContratoConcessao(rst("id_concessao").Value))
            rbTipoAvulsa.Checked = IIf(rst("tipo_fatura").Value = "avulsa", True, False)
            rbTipoCct.Checked = Not rbTipoAvulsa.Checked
            chkIncluirPisCofins.Checked = IIf(rst("flag_pis_cofins").Value = "S", True, False)
            ' Setting these checkboxes can raise CheckedChanged, which recalculates with the value
            ' just loaded; the stored figures below then overwrite the computed ones.
            chkParcelaUnica.Checked = IIf(rst("qtde_parcelas").Value = 1, True, False)

            txtCodigoOns.Text = rst("codigo_ons").Value
            ' The code box text is converted to the Integer parameter, and LocalizarCliente fills
            ' the company name.
            LocalizarCliente(txtCodigoOns.Text)

            ' The stored rates and amounts are shown as saved, not recalculated, so a change of
            ' rate in a later period does not alter an existing invoice on screen.
            txtAliquotaCofins.Text = rst("aliquota_cofins").Value
            txtAliquotaPis.Text = rst("aliquota_pis").Value
            txtValorCofins.Text = Format$(rst("valor_cofins").Value, "Standard")
            txtValorPis.Text = Format$(rst("valor_pis").Value, "Standard")
            txtValorTotal.Text = Format$(rst("valor_total").Value, "Standard")
            labelAliqCofins.Text = "COFINS (" & rst("aliquota_cofins").Value & "%):"
            labelAliqPis.Text = "PIS (" & rst("aliquota_pis").Value & "%):"

            sql = "SELECT * "
            sql = sql & "FROM `faturas_det` "
            sql = sql & "WHERE `id_fatura` = " & pIdFatura & " "
            dbErr = Consultar(sql, rstParc)

            If dbErr = "" Then
                ' Cleared again because the CheckedChanged handlers above may have run Calcular
                ' and filled the list with computed installments.
                lvParcelas.Items.Clear()
                Do While Not rstParc.EOF
                    lvParcelas.Items.Add(Format$(rstParc("id_parcela").Value, "00"))
                    lvParcelas.Items(lvParcelas.Items.Count - 1).SubItems.Add(rstParc("id_sub_parcela").Value)
                    lvParcelas.Items(lvParcelas.Items.Count - 1).SubItems.Add(rstParc("data_vencimento").Value)
                    ' Installments with an amount paid are marked "(QUITADA) " before their value.
                    lvParcelas.Items(lvParcelas.Items.Count - 1).SubItems.Add(IIf(rstParc("valor_pago").Value > 0, "(QUITADA) ", "") & Format$(rstParc("valor_parcela").Value, "Standard"))
                    rstParc.MoveNext()
                Loop
                ' Widens the value column to fit its heading.
                lvParcelas.Columns(3).AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            ElseIf dbErr = "-1" Then

            Else
                MsgBox("Ocorreu um erro ao carregar as parcelas da fatura especificada!" & vbCrLf & vbCrLf & dbErr, MsgBoxStyle.Exclamation)
            End If

            ' A non-empty result lists the reasons the invoice is locked; Save and Calculate are
            ' disabled until another invoice or a new one is loaded.
            dbErr = IsFaturaBloqueada(pIdFatura)

            If dbErr <> "" Then
                MsgBox("A fatura especificada não pode sofrer alterações pelo(s) seguinte(s) motivo(s): " & vbCrLf & vbCrLf & dbErr, MsgBoxStyle.Exclamation)
                btSalvar.Enabled = False
                btCalcular.Enabled = False
            Else
                btSalvar.Enabled = True
                btCalcular.Enabled = True
            End If
        ElseIf dbErr = "-1" Then
            MsgBox("A fatura especificada não existe ou não é uma fatura avulsa/CCT!", MsgBoxStyle.Exclamation)
            LimparCampos()
        Else
            MsgBox("Ocorreu um erro ao localizar a fatura especificada!" & vbCrLf & vbCrLf & dbErr, MsgBoxStyle.Exclamation)
        End If

        txtIdFatura.SelectAll()
    End Sub

    ''' <summary>
    ''' Checks for a concession, a client and computed installments, then writes the header and
    ''' replaces all of its installment rows. An empty txtId means a new invoice.
    ''' </summary>
    Private Sub Salvar()
        Dim sql, dbErr As String
        Dim rst As New ADODB.Recordset

        sql = ""

        If cbContratoConcessao.SelectedIndex = -1 Then
            MsgBox("Por favor, selecione uma concessão!", MsgBoxStyle.Exclamation)
            cbContratoConcessao.Select()
            Exit Sub
        End If

        If txtCodigoOns.Text = "" Then
            MsgBox("Por favor, informe o cliente!", MsgBoxStyle.Exclamation)
            txtCodigoOns.Select()
            Exit Sub
        End If

        If lvParcelas.Items.Count = 0 Then
            MsgBox("As parcelas não foram calculadas!" & vbCrLf & vbCrLf & "Preencha as informações corretamente e clique no botão `Calcular`.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        ' INSERT and UPDATE share the same MySQL "SET col = value" list below; only the WHERE
        ' clause that follows it differs.
        If txtId.Text <> "" Then
            sql = "UPDATE `faturas` SET "
        Else
            sql = "INSERT INTO `faturas` SET "
        End If

        sql = sql & "id_concessao = " & txtCodigoConcessao.Text & ", "
        sql = sql & "codigo_ons = " & CInt(txtCodigoOns.Text) & ", "
        sql = sql & "avc_numero = 0, "
        sql = sql & "avc_data = '" & Format$(dtpDataEmissao.Value, "yyyy-MM-dd") & "', "
        sql = sql & "mes_fatura = " & dtpCompetencia.Value.Month & ", "
        sql = sql & "ano_fatura = " & dtpCompetencia.Value.Year & ", "
        ' CDbl then string conversion yields the number in the current culture, and the comma is
        ' replaced so the SQL gets a dot decimal: "1.234,56" becomes 1234.56.
        sql = sql & "valor_rede_basica = " & Replace(CDbl(txtValor.Text), ",", ".") & ", "
        sql = sql & "aliquota_pis = " & Replace(CDbl(txtAliquotaPis.Text), ",", ".") & ", "
        sql = sql & "valor_pis = " & Replace(CDbl(txtValorPis.Text), ",", ".") & ", "
        sql = sql & "aliquota_cofins = " & Replace(CDbl(txtAliquotaCofins.Text), ",", ".") & ", "
        sql = sql & "valor_cofins = " & Replace(CDbl(txtValorCofins.Text), ",", ".") & ", "
        sql = sql & "valor_total = " & Replace(CDbl(txtValorTotal.Text), ",", ".") & ", "
        ' The count follows the same checkbox that made Calcular build one or three installments.
        sql = sql & "qtde_parcelas = " & IIf(chkParcelaUnica.Checked, "1", "3") & ", "
        sql = sql & "data_emissao = '" & Format$(dtpDataEmissao.Value, "yyyy-MM-dd") & "', "
        sql = sql & "tipo_fatura = '" & IIf(rbTipoCct.Checked, "cct", "avulsa") & "', "
        sql = sql & "flag_pis_cofins = '" & IIf(chkIncluirPisCofins.Checked, "S", "N") & "', "
        sql = sql & "flag_cancelada = 'N', "
        sql = sql & "`id_usuario` = " & usuario.id & ", "
        sql = sql & "`data_hora_usuario` = '" & Format$(Now, "yyyy-MM-dd HH:mm:ss") & "' "

        ' Without the WHERE clause the same SET list is an insert.
        If txtId.Text <> "" Then
            sql = sql & "WHERE `id_fatura` = " & txtId.Text & " "
        End If

        dbErr = Executar(sql)

        If dbErr = "" Then
            If txtId.Text = "" Then
                ' A new invoice takes the id just generated, padded to five digits, so the
                ' installment inserts below and later saves use it and later saves become updates.
                txtId.Text = Format$(GetLastInsertID("faturas"), "00000")
            End If
            txtIdFatura.Text = txtId.Text
            ' Deletes the existing installments so the list, including edited due dates, becomes
            ' the full set of rows for this invoice.
            Executar("DELETE FROM faturas_det WHERE id_fatura = " & txtId.Text & " ")
            For Each lvItem As ListViewItem In lvParcelas.Items
                sql = "INSERT INTO faturas_det SET "
                sql = sql & "id_fatura = " & txtId.Text & ", "
                ' SubItems(0) is the item text, such as "01", which SQL reads as the number 1.
                sql = sql & "id_parcela = " & lvItem.SubItems(0).Text & ", "
                sql = sql & "id_sub_parcela = " & lvItem.SubItems(1).Text & ", "
                sql = sql & "valor_parcela = " & Replace(CDbl(lvItem.SubItems(3).Text), ",", ".") & ", "
                ' The due-date text is parsed with CDate in the current culture and written as
                ' yyyy-MM-dd.
                sql = sql & "data_vencimento = '" & Format$(CDate(lvItem.SubItems(2).Text), "yyyy-MM-dd") & "', "
                sql = sql & "data_criacao = '" & Format$(Now, "yyyy-MM-dd") & "', "
                sql = sql & "`id_usuario` = " & usuario.id & ", "
                sql = sql & "`data_hora_usuario` = '" & Format$(Now, "yyyy-MM-dd HH:mm:ss") & "' "
                dbErr = Executar(sql)
                If dbErr = "" Then
                Else
                    MsgBox("Ocorreu um erro ao gravar as parcelas da fatura " & txtId.Text & "!" & vbCrLf & vbCrLf & dbErr, MsgBoxStyle.Exclamation)
                End If
            Next
            ' A failed installment insert shows its own message, and the loop goes on with the
            ' next one before this message.
            MsgBox("Fatura gravada com sucesso!", MsgBoxStyle.Information)
        Else
            MsgBox("Ocorreu um erro ao gravar os dados da fatura!" & vbCrLf & vbCrLf & dbErr, MsgBoxStyle.Exclamation)
        End If

        txtIdFatura.Select()
        txtIdFatura.SelectAll()
    End Sub

    Private Sub txtCodigoOns_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoOns.GotFocus
        txtCodigoOns.SelectAll()
    End Sub

    Private Sub txtCodigoOns_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoOns.KeyDown
        ' Enter with a code looks up the client at once; SuppressKeyPress keeps the key from
        ' reaching the text box.
        If txtCodigoOns.Text <> "" And e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            LocalizarCliente(txtCodigoOns.Text)
        End If
    End Sub

    Private Sub txtCodigoOns_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCodigoOns.KeyPress
        SomenteInteger(e.KeyChar, txtCodigoOns, False)
    End Sub

    Private Sub txtValor_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.GotFocus
        txtValor.SelectAll()
    End Sub

    Private Sub txtValor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtValor.KeyPress
        SomenteDouble(e.KeyChar, txtValor, False)
    End Sub

    Private Sub txtIdFatura_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtIdFatura.GotFocus
        txtIdFatura.SelectAll()
    End Sub

    Private Sub txtIdFatura_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtIdFatura.KeyDown
        ' Enter loads the typed id only when the box has text, while F3 below opens the search
        ' form whether it is empty or not.
        If txtIdFatura.Text <> "" Then
            If e.KeyCode = Keys.Enter Then
                e.SuppressKeyPress = True
                LocalizarFatura(txtIdFatura.Text)
            End If
        End If
        If e.KeyCode = Keys.F3 Then
            e.SuppressKeyPress = True
            btLocalizar.PerformClick()
        End If
    End Sub

    Private Sub txtIdFatura_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtIdFatura.KeyPress
        SomenteInteger(e.KeyChar, txtIdFatura, False)
    End Sub

    Private Sub chkParcelaUnica_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkParcelaUnica.CheckedChanged
        ' Changing between one and three installments recalculates at once when a value is
        ' present.
        If txtValor.Text <> "" Then btCalcular.PerformClick()
    End Sub

    Private Sub txtValor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValor.LostFocus
        If txtValor.Text <> "" Then
            ' Reformats the value with two decimals and thousands separators, then recalculates;
            ' CDbl reads the text in the current culture.
            txtValor.Text = Format$(CDbl(txtValor.Text), "Standard")
            btCalcular.PerformClick()
        Else
            ' With no value there is nothing to divide, so the installments are cleared, and
            ' Salvar will refuse to save.
            lvParcelas.Items.Clear()
        End If
    End Sub

    Private Sub btPesqCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqCliente.Click
        Dim colunas(,), colunasLista(), colunasFiltro() As String
        colunas = New String(,) _
            {{"Código ONS", "D"}, _
             {"Código SAMP", "D"}, _
             {"CUST", "D"}, _
             {"Sigla", "E"}, _
             {"Razão Social", "E"}, _
             {"CNPJ", "E"}, _
             {"Inscrição Estadual", "E"}, _
             {"Inscrição Municipal", "E"}, _
             {"Endereço", "E"}, _
             {"Número", "D"}, _
             {"CEP", "E"}, _
             {"Complemento", "E"}, _
             {"Bairro", "E"}, _
             {"Cidade", "E"}, _
             {"UF", "C"}}
        colunasLista = New String() _
            {"codigo_ons", _
             "codigo_samp", _
             "cust", _
             "sigla", _
             "razao_social", _
             "cnpj", _
             "inscricao_estadual", _
             "inscricao_municipal", _
             "endereco", _
             "numero", _
             "cep", _
             "complemento", _
             "bairro", _
             "cidade", _
             "uf"}
        colunasFiltro = New String() _
            {"codigo_ons", _
             "codigo_samp", _
             "cust", _
             "sigla", _
             "razao_social", _
             "cnpj", _
             "inscricao_estadual", _
             "inscricao_municipal", _
             "endereco", _
             "numero", _
             "cep", _
             "complemento", _
             "bairro", _
             "cidade", _
             "uf"}
        Dim frm As New frmPesquisaSimples
        frm.p1FormOrigem = Me
        ' LocalizarCliente is Public and takes the client code, matching the method name handed to
        ' the search form.
        frm.p2MetodoOrigem = "LocalizarCliente"
        frm.p3Tabela = strTabelaClientes
        frm.p4CriterioOpcional = ""
        frm.p5OrdemListagem = "`codigo_ons`"
        frm.p6Colunas = colunas
        frm.p7ColunasLista = colunasLista
        frm.p8ColunasFiltro = colunasFiltro
        frm.Show(Me)
    End Sub

    ''' <summary>
    ''' Runs when focus leaves a validated code box: an empty code only clears the name, any other
    ''' code is looked up again.
    ''' </summary>
    Private Sub txtCodigoOns_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoOns.Validated
        If txtCodigoOns.Text = "" Then
            txtRazaoSocial.Clear()
        Else
            LocalizarCliente(txtCodigoOns.Text)
        End If
    End Sub

    Private Sub lvParcelas_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvParcelas.DoubleClick
        ' Opens an inline editor for the chosen row's due date. The rest of the form is disabled
        ' so the selection cannot change before btConfirmaData writes the date back.
        If lvParcelas.SelectedItems.Count = 1 Then
            lvParcelas.Enabled = False
            ToolStripEx1.Enabled = False
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
            GroupBox4.Enabled = False
            GroupBox5.Enabled = False

            ' The cell text is converted back to a date for the picker; the cell is then blanked
            ' so the picker seems to replace it.
            dtpDataVencimento.Value = lvParcelas.SelectedItems(0).SubItems(2).Text
            lvParcelas.SelectedItems(0).SubItems(2).Text = ""
            ' Places the picker over the third column: the first two column widths plus the list's
            ' left edge, with a 3-pixel offset, and the confirm button 2 pixels to its right.
            dtpDataVencimento.Left = ColumnHeader1.Width + ColumnHeader2.Width + lvParcelas.Location.X + 3
            dtpDataVencimento.Top = lvParcelas.SelectedItems(0).Position.Y + lvParcelas.Location.Y
            btConfirmaData.Left = ColumnHeader1.Width + ColumnHeader2.Width + lvParcelas.Location.X + 3 + dtpDataVencimento.Width + 2
            btConfirmaData.Top = lvParcelas.SelectedItems(0).Position.Y + lvParcelas.Location.Y - 1

            dtpDataVencimento.Enabled = True
            dtpDataVencimento.Visible = True
            btConfirmaData.Enabled = True
            btConfirmaData.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Closes the inline date editor: enables the form again and writes the picker's text into the
    ''' row still selected.
    ''' </summary>
    Private Sub btConfirmaData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConfirmaData.Click
        lvParcelas.Enabled = True
        ToolStripEx1.Enabled = True
        GroupBox1.Enabled = True
        GroupBox2.Enabled = True
        GroupBox3.Enabled = True
        GroupBox4.Enabled = True
        GroupBox5.Enabled = True

        ' The date is written as the picker's displayed text, which Salvar later parses with
        ' CDate; a later Calcular replaces it with the computed date.
        lvParcelas.SelectedItems(0).SubItems(2).Text = dtpDataVencimento.Text
        dtpDataVencimento.Enabled = False
        dtpDataVencimento.Visible = False
        btConfirmaData.Enabled = False
        btConfirmaData.Visible = False
        lvParcelas.Select()
    End Sub

    ''' <summary>
    ''' Switching PIS/COFINS on or off recalculates taxes, total and installments when a value is
    ''' present.
    ''' </summary>
    Private Sub chkIncluirPisCofins_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIncluirPisCofins.CheckedChanged
        If txtValor.Text <> "" Then btCalcular.PerformClick()
    End Sub
End Class
