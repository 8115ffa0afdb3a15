<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIntegracaoContabilidadeLancto
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIntegracaoContabilidadeLancto))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbArrecadacao = New System.Windows.Forms.RadioButton
        Me.rbFaturamento = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtFinal = New System.Windows.Forms.DateTimePicker
        Me.lblAteh = New System.Windows.Forms.Label
        Me.dtInicial = New System.Windows.Forms.DateTimePicker
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.llMarcarNenhum = New System.Windows.Forms.LinkLabel
        Me.llMarcarTodos = New System.Windows.Forms.LinkLabel
        Me.Label4 = New System.Windows.Forms.Label
        Me.listLanctos = New System.Windows.Forms.ListView
        Me.colCodCliente = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colNomeCliente = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colCodFatura = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colParcela = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colSubParcela = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colValor = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colDtPagto = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colTipoFatura = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.auxAvcNumero = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.auxAvcData = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.auxIdConcessao = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.auxLote = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.auxValorCofins = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.auxValorPis = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lbExportarResumoXls = New System.Windows.Forms.LinkLabel
        Me.lbExportarResumoCsv = New System.Windows.Forms.LinkLabel
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtTotalCredito = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTotalDebito = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.listTotaisPorConta = New System.Windows.Forms.ListView
        Me.colConta = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colValorConta = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.colDebCred = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.dtpCompetencia = New System.Windows.Forms.DateTimePicker
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtCodigoConcessao = New System.Windows.Forms.TextBox
        Me.cbContratoConcessao = New System.Windows.Forms.ComboBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.txtTotalLiquido = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtTotalBruto = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.lvLancamentosExportados = New System.Windows.Forms.ListView
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.Label5 = New System.Windows.Forms.Label
        Me.tsMenuPrincipal = New FatTransmissão.NET.ToolStripEx
        Me.btAnalisar = New System.Windows.Forms.ToolStripButton
        Me.btExportar = New System.Windows.Forms.ToolStripButton
        Me.separador2 = New System.Windows.Forms.ToolStripSeparator
        Me.btFechar = New System.Windows.Forms.ToolStripButton
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.pgb = New FatTransmissão.NET.ProgressBarEx
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.tsMenuPrincipal.SuspendLayout()
        CType(Me.pgb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbArrecadacao)
        Me.GroupBox1.Controls.Add(Me.rbFaturamento)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(167, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox1.Size = New System.Drawing.Size(290, 55)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parâmetros"
        '
        'rbArrecadacao
        '
        Me.rbArrecadacao.AutoSize = True
        Me.rbArrecadacao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbArrecadacao.Location = New System.Drawing.Point(177, 23)
        Me.rbArrecadacao.Name = "rbArrecadacao"
        Me.rbArrecadacao.Size = New System.Drawing.Size(95, 19)
        Me.rbArrecadacao.TabIndex = 2
        Me.rbArrecadacao.TabStop = True
        Me.rbArrecadacao.Text = "Recebimento"
        Me.rbArrecadacao.UseVisualStyleBackColor = True
        '
        'rbFaturamento
        '
        Me.rbFaturamento.AutoSize = True
        Me.rbFaturamento.Checked = True
        Me.rbFaturamento.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFaturamento.Location = New System.Drawing.Point(68, 23)
        Me.rbFaturamento.Name = "rbFaturamento"
        Me.rbFaturamento.Size = New System.Drawing.Size(93, 19)
        Me.rbFaturamento.TabIndex = 1
        Me.rbFaturamento.TabStop = True
        Me.rbFaturamento.Text = "Faturamento"
        Me.rbFaturamento.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tipo:"
        '
        'dtFinal
        '
        Me.dtFinal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFinal.Location = New System.Drawing.Point(168, 22)
        Me.dtFinal.Name = "dtFinal"
        Me.dtFinal.Size = New System.Drawing.Size(95, 23)
        Me.dtFinal.TabIndex = 3
        Me.dtFinal.Visible = False
        '
        'lblAteh
        '
        Me.lblAteh.AutoSize = True
        Me.lblAteh.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAteh.Location = New System.Drawing.Point(129, 25)
        Me.lblAteh.Name = "lblAteh"
        Me.lblAteh.Size = New System.Drawing.Size(23, 15)
        Me.lblAteh.TabIndex = 2
        Me.lblAteh.Text = "até"
        Me.lblAteh.Visible = False
        '
        'dtInicial
        '
        Me.dtInicial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtInicial.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtInicial.Location = New System.Drawing.Point(18, 22)
        Me.dtInicial.Name = "dtInicial"
        Me.dtInicial.Size = New System.Drawing.Size(95, 23)
        Me.dtInicial.TabIndex = 1
        Me.dtInicial.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.pgb)
        Me.GroupBox2.Controls.Add(Me.llMarcarNenhum)
        Me.GroupBox2.Controls.Add(Me.llMarcarTodos)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.listLanctos)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox2.Size = New System.Drawing.Size(732, 269)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Lançamentos"
        '
        'llMarcarNenhum
        '
        Me.llMarcarNenhum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.llMarcarNenhum.AutoSize = True
        Me.llMarcarNenhum.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llMarcarNenhum.Location = New System.Drawing.Point(117, 239)
        Me.llMarcarNenhum.Name = "llMarcarNenhum"
        Me.llMarcarNenhum.Size = New System.Drawing.Size(54, 15)
        Me.llMarcarNenhum.TabIndex = 3
        Me.llMarcarNenhum.TabStop = True
        Me.llMarcarNenhum.Text = "Nenhum"
        '
        'llMarcarTodos
        '
        Me.llMarcarTodos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.llMarcarTodos.AutoSize = True
        Me.llMarcarTodos.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llMarcarTodos.Location = New System.Drawing.Point(71, 239)
        Me.llMarcarTodos.Name = "llMarcarTodos"
        Me.llMarcarTodos.Size = New System.Drawing.Size(39, 15)
        Me.llMarcarTodos.TabIndex = 2
        Me.llMarcarTodos.TabStop = True
        Me.llMarcarTodos.Text = "Todos"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(18, 239)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 15)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Marcar:"
        '
        'listLanctos
        '
        Me.listLanctos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.listLanctos.CheckBoxes = True
        Me.listLanctos.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCodCliente, Me.colNomeCliente, Me.colCodFatura, Me.colParcela, Me.colSubParcela, Me.colValor, Me.colDtPagto, Me.colTipoFatura, Me.auxAvcNumero, Me.auxAvcData, Me.auxIdConcessao, Me.auxLote, Me.auxValorCofins, Me.auxValorPis})
        Me.listLanctos.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listLanctos.FullRowSelect = True
        Me.listLanctos.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.listLanctos.HideSelection = False
        Me.listLanctos.Location = New System.Drawing.Point(18, 22)
        Me.listLanctos.MultiSelect = False
        Me.listLanctos.Name = "listLanctos"
        Me.listLanctos.Size = New System.Drawing.Size(696, 208)
        Me.listLanctos.TabIndex = 0
        Me.listLanctos.UseCompatibleStateImageBehavior = False
        Me.listLanctos.View = System.Windows.Forms.View.Details
        '
        'colCodCliente
        '
        Me.colCodCliente.Text = "Código"
        '
        'colNomeCliente
        '
        Me.colNomeCliente.Text = "Cliente"
        Me.colNomeCliente.Width = 190
        '
        'colCodFatura
        '
        Me.colCodFatura.Text = "Fatura"
        Me.colCodFatura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colCodFatura.Width = 50
        '
        'colParcela
        '
        Me.colParcela.Text = "Parcela"
        Me.colParcela.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colParcela.Width = 55
        '
        'colSubParcela
        '
        Me.colSubParcela.Text = "Sub-Parcela"
        Me.colSubParcela.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colSubParcela.Width = 80
        '
        'colValor
        '
        Me.colValor.Text = "Valor (R$)"
        Me.colValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colValor.Width = 100
        '
        'colDtPagto
        '
        Me.colDtPagto.Text = "Pagamento"
        Me.colDtPagto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colDtPagto.Width = 80
        '
        'colTipoFatura
        '
        Me.colTipoFatura.Text = "Tipo"
        '
        'auxAvcNumero
        '
        Me.auxAvcNumero.Text = "Número AVC"
        Me.auxAvcNumero.Width = 0
        '
        'auxAvcData
        '
        Me.auxAvcData.Text = "Data do AVC"
        Me.auxAvcData.Width = 0
        '
        'auxIdConcessao
        '
        Me.auxIdConcessao.Text = "Código da Concessão"
        Me.auxIdConcessao.Width = 0
        '
        'auxLote
        '
        Me.auxLote.Text = "Lote"
        Me.auxLote.Width = 0
        '
        'auxValorCofins
        '
        Me.auxValorCofins.Text = "Valor Cofins"
        Me.auxValorCofins.Width = 0
        '
        'auxValorPis
        '
        Me.auxValorPis.Text = "Valor PIS"
        Me.auxValorPis.Width = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lbExportarResumoXls)
        Me.GroupBox3.Controls.Add(Me.lbExportarResumoCsv)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtTotalCredito)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.txtTotalDebito)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.listTotaisPorConta)
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(6, 281)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox3.Size = New System.Drawing.Size(732, 197)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Totais por Conta no Período"
        '
        'lbExportarResumoXls
        '
        Me.lbExportarResumoXls.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbExportarResumoXls.AutoSize = True
        Me.lbExportarResumoXls.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbExportarResumoXls.Location = New System.Drawing.Point(107, 167)
        Me.lbExportarResumoXls.Name = "lbExportarResumoXls"
        Me.lbExportarResumoXls.Size = New System.Drawing.Size(23, 15)
        Me.lbExportarResumoXls.TabIndex = 3
        Me.lbExportarResumoXls.TabStop = True
        Me.lbExportarResumoXls.Text = ".xls"
        '
        'lbExportarResumoCsv
        '
        Me.lbExportarResumoCsv.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbExportarResumoCsv.AutoSize = True
        Me.lbExportarResumoCsv.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbExportarResumoCsv.Location = New System.Drawing.Point(74, 167)
        Me.lbExportarResumoCsv.Name = "lbExportarResumoCsv"
        Me.lbExportarResumoCsv.Size = New System.Drawing.Size(27, 15)
        Me.lbExportarResumoCsv.TabIndex = 2
        Me.lbExportarResumoCsv.TabStop = True
        Me.lbExportarResumoCsv.Text = ".csv"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(15, 167)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 15)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Exportar:"
        '
        'txtTotalCredito
        '
        Me.txtTotalCredito.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalCredito.BackColor = System.Drawing.Color.White
        Me.txtTotalCredito.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalCredito.ForeColor = System.Drawing.Color.Blue
        Me.txtTotalCredito.Location = New System.Drawing.Point(589, 164)
        Me.txtTotalCredito.Name = "txtTotalCredito"
        Me.txtTotalCredito.ReadOnly = True
        Me.txtTotalCredito.Size = New System.Drawing.Size(125, 23)
        Me.txtTotalCredito.TabIndex = 7
        Me.txtTotalCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(285, 167)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Débito (R$):"
        '
        'txtTotalDebito
        '
        Me.txtTotalDebito.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalDebito.BackColor = System.Drawing.Color.White
        Me.txtTotalDebito.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalDebito.ForeColor = System.Drawing.Color.Red
        Me.txtTotalDebito.Location = New System.Drawing.Point(365, 164)
        Me.txtTotalDebito.Name = "txtTotalDebito"
        Me.txtTotalDebito.ReadOnly = True
        Me.txtTotalDebito.Size = New System.Drawing.Size(125, 23)
        Me.txtTotalDebito.TabIndex = 5
        Me.txtTotalDebito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(506, 167)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 15)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Crédito (R$):"
        '
        'listTotaisPorConta
        '
        Me.listTotaisPorConta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.listTotaisPorConta.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colConta, Me.colValorConta, Me.colDebCred})
        Me.listTotaisPorConta.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.listTotaisPorConta.FullRowSelect = True
        Me.listTotaisPorConta.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.listTotaisPorConta.HideSelection = False
        Me.listTotaisPorConta.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6})
        Me.listTotaisPorConta.Location = New System.Drawing.Point(18, 22)
        Me.listTotaisPorConta.MultiSelect = False
        Me.listTotaisPorConta.Name = "listTotaisPorConta"
        Me.listTotaisPorConta.Size = New System.Drawing.Size(696, 136)
        Me.listTotaisPorConta.TabIndex = 0
        Me.listTotaisPorConta.UseCompatibleStateImageBehavior = False
        Me.listTotaisPorConta.View = System.Windows.Forms.View.Details
        '
        'colConta
        '
        Me.colConta.Text = "Conta"
        Me.colConta.Width = 510
        '
        'colValorConta
        '
        Me.colValorConta.Text = "Valor (R$)"
        Me.colValorConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colValorConta.Width = 125
        '
        'colDebCred
        '
        Me.colDebCred.Text = "D/C"
        Me.colDebCred.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.colDebCred.Width = 40
        '
        'dtpCompetencia
        '
        Me.dtpCompetencia.CustomFormat = "MM/yyyy"
        Me.dtpCompetencia.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpCompetencia.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCompetencia.Location = New System.Drawing.Point(18, 22)
        Me.dtpCompetencia.Name = "dtpCompetencia"
        Me.dtpCompetencia.ShowUpDown = True
        Me.dtpCompetencia.Size = New System.Drawing.Size(63, 23)
        Me.dtpCompetencia.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.dtFinal)
        Me.GroupBox4.Controls.Add(Me.lblAteh)
        Me.GroupBox4.Controls.Add(Me.dtpCompetencia)
        Me.GroupBox4.Controls.Add(Me.dtInicial)
        Me.GroupBox4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(463, 57)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox4.Size = New System.Drawing.Size(281, 55)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Período"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtCodigoConcessao)
        Me.GroupBox5.Controls.Add(Me.cbContratoConcessao)
        Me.GroupBox5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox5.Size = New System.Drawing.Size(149, 55)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Concessão"
        '
        'txtCodigoConcessao
        '
        Me.txtCodigoConcessao.Enabled = False
        Me.txtCodigoConcessao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoConcessao.Location = New System.Drawing.Point(49, 32)
        Me.txtCodigoConcessao.Name = "txtCodigoConcessao"
        Me.txtCodigoConcessao.Size = New System.Drawing.Size(100, 23)
        Me.txtCodigoConcessao.TabIndex = 1
        Me.txtCodigoConcessao.Visible = False
        '
        'cbContratoConcessao
        '
        Me.cbContratoConcessao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbContratoConcessao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbContratoConcessao.FormattingEnabled = True
        Me.cbContratoConcessao.Location = New System.Drawing.Point(18, 22)
        Me.cbContratoConcessao.Name = "cbContratoConcessao"
        Me.cbContratoConcessao.Size = New System.Drawing.Size(113, 23)
        Me.cbContratoConcessao.TabIndex = 0
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(12, 118)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(752, 512)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(744, 484)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Larçamentos Pendentes"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Location = New System.Drawing.Point(4, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(744, 484)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Lançamentos Exportados no Período"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.txtTotalLiquido)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.txtTotalBruto)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.lvLancamentosExportados)
        Me.GroupBox6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox6.Size = New System.Drawing.Size(732, 472)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Lançamentos"
        '
        'txtTotalLiquido
        '
        Me.txtTotalLiquido.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalLiquido.BackColor = System.Drawing.Color.White
        Me.txtTotalLiquido.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalLiquido.ForeColor = System.Drawing.Color.Blue
        Me.txtTotalLiquido.Location = New System.Drawing.Point(589, 439)
        Me.txtTotalLiquido.Name = "txtTotalLiquido"
        Me.txtTotalLiquido.ReadOnly = True
        Me.txtTotalLiquido.Size = New System.Drawing.Size(125, 23)
        Me.txtTotalLiquido.TabIndex = 4
        Me.txtTotalLiquido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(230, 442)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(98, 15)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Total Bruto (R$):"
        '
        'txtTotalBruto
        '
        Me.txtTotalBruto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotalBruto.BackColor = System.Drawing.Color.White
        Me.txtTotalBruto.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalBruto.ForeColor = System.Drawing.Color.Red
        Me.txtTotalBruto.Location = New System.Drawing.Point(335, 439)
        Me.txtTotalBruto.Name = "txtTotalBruto"
        Me.txtTotalBruto.ReadOnly = True
        Me.txtTotalBruto.Size = New System.Drawing.Size(125, 23)
        Me.txtTotalBruto.TabIndex = 2
        Me.txtTotalBruto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(476, 442)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(106, 15)
        Me.Label7.TabIndex = 3
        Me.Label7.Text = "Total Líquido (R$):"
        '
        'lvLancamentosExportados
        '
        Me.lvLancamentosExportados.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvLancamentosExportados.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16})
        Me.lvLancamentosExportados.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvLancamentosExportados.FullRowSelect = True
        Me.lvLancamentosExportados.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvLancamentosExportados.HideSelection = False
        Me.lvLancamentosExportados.Location = New System.Drawing.Point(18, 22)
        Me.lvLancamentosExportados.MultiSelect = False
        Me.lvLancamentosExportados.Name = "lvLancamentosExportados"
        Me.lvLancamentosExportados.Size = New System.Drawing.Size(696, 411)
        Me.lvLancamentosExportados.TabIndex = 0
        Me.lvLancamentosExportados.UseCompatibleStateImageBehavior = False
        Me.lvLancamentosExportados.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Código"
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Cliente"
        Me.ColumnHeader10.Width = 190
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Fatura"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader11.Width = 50
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Parcela"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader12.Width = 55
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Sub-Parcela"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader13.Width = 80
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Valor (R$)"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader14.Width = 100
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Pagamento"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader15.Width = 80
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Tipo"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(117, 249)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(54, 15)
        Me.LinkLabel1.TabIndex = 3
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Nenhum"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel2.Location = New System.Drawing.Point(71, 249)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(40, 15)
        Me.LinkLabel2.TabIndex = 2
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "Todos"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(18, 249)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 15)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Marcar:"
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btAnalisar, Me.btExportar, Me.separador2, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(776, 54)
        Me.tsMenuPrincipal.TabIndex = 3
        Me.tsMenuPrincipal.Text = "ToolStrip1"
        '
        'btAnalisar
        '
        Me.btAnalisar.Image = CType(resources.GetObject("btAnalisar.Image"), System.Drawing.Image)
        Me.btAnalisar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btAnalisar.Name = "btAnalisar"
        Me.btAnalisar.Size = New System.Drawing.Size(53, 51)
        Me.btAnalisar.Text = "Analisar"
        Me.btAnalisar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btAnalisar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btExportar
        '
        Me.btExportar.Image = CType(resources.GetObject("btExportar.Image"), System.Drawing.Image)
        Me.btExportar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btExportar.Name = "btExportar"
        Me.btExportar.Size = New System.Drawing.Size(54, 51)
        Me.btExportar.Text = "Exportar"
        Me.btExportar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btExportar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'separador2
        '
        Me.separador2.Name = "separador2"
        Me.separador2.Size = New System.Drawing.Size(6, 54)
        '
        'btFechar
        '
        Me.btFechar.Image = CType(resources.GetObject("btFechar.Image"), System.Drawing.Image)
        Me.btFechar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(46, 51)
        Me.btFechar.Text = "Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'pgb
        '
        Me.pgb.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.pgb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pgb.Location = New System.Drawing.Point(177, 236)
        Me.pgb.Name = "pgb"
        Me.pgb.Size = New System.Drawing.Size(537, 23)
        Me.pgb.TabIndex = 4
        Me.pgb.TabStop = False
        '
        'frmIntegracaoContabilidadeLancto
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(776, 642)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmIntegracaoContabilidadeLancto"
        Me.Text = "Contabilização (Lançamento)"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        CType(Me.pgb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbArrecadacao As System.Windows.Forms.RadioButton
    Friend WithEvents rbFaturamento As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblAteh As System.Windows.Forms.Label
    Friend WithEvents dtInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents listLanctos As System.Windows.Forms.ListView
    Friend WithEvents colCodCliente As System.Windows.Forms.ColumnHeader
    Friend WithEvents colNomeCliente As System.Windows.Forms.ColumnHeader
    Friend WithEvents colCodFatura As System.Windows.Forms.ColumnHeader
    Friend WithEvents colParcela As System.Windows.Forms.ColumnHeader
    Friend WithEvents colValor As System.Windows.Forms.ColumnHeader
    Friend WithEvents listTotaisPorConta As System.Windows.Forms.ListView
    Friend WithEvents colConta As System.Windows.Forms.ColumnHeader
    Friend WithEvents colValorConta As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDebCred As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDtPagto As System.Windows.Forms.ColumnHeader
    Friend WithEvents dtpCompetencia As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents colSubParcela As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cbContratoConcessao As System.Windows.Forms.ComboBox
    Friend WithEvents txtCodigoConcessao As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTotalDebito As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtTotalCredito As System.Windows.Forms.TextBox
    Friend WithEvents colTipoFatura As System.Windows.Forms.ColumnHeader
    Friend WithEvents tsMenuPrincipal As FatTransmissão.NET.ToolStripEx
    Friend WithEvents btAnalisar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btExportar As System.Windows.Forms.ToolStripButton
    Friend WithEvents separador2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents llMarcarNenhum As System.Windows.Forms.LinkLabel
    Friend WithEvents llMarcarTodos As System.Windows.Forms.LinkLabel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTotalLiquido As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtTotalBruto As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lvLancamentosExportados As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents auxAvcNumero As System.Windows.Forms.ColumnHeader
    Friend WithEvents auxAvcData As System.Windows.Forms.ColumnHeader
    Friend WithEvents auxIdConcessao As System.Windows.Forms.ColumnHeader
    Friend WithEvents auxLote As System.Windows.Forms.ColumnHeader
    Friend WithEvents auxValorCofins As System.Windows.Forms.ColumnHeader
    Friend WithEvents auxValorPis As System.Windows.Forms.ColumnHeader
    Friend WithEvents lbExportarResumoXls As System.Windows.Forms.LinkLabel
    Friend WithEvents lbExportarResumoCsv As System.Windows.Forms.LinkLabel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents pgb As FatTransmissão.NET.ProgressBarEx
End Class
