<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCancelamentoBaixasLote
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCancelamentoBaixasLote))
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.pBar = New System.Windows.Forms.ProgressBar()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtMotivo = New System.Windows.Forms.TextBox()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btSelNone = New System.Windows.Forms.Button()
        Me.btSelAll = New System.Windows.Forms.Button()
        Me.lvResultado = New System.Windows.Forms.ListView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btProcurarCliente = New System.Windows.Forms.Button()
        Me.txtCodigoCliente = New System.Windows.Forms.TextBox()
        Me.txtRazaoSocial = New System.Windows.Forms.TextBox()
        Me.rbPorCliente = New System.Windows.Forms.RadioButton()
        Me.dtpVencimento = New System.Windows.Forms.DateTimePicker()
        Me.dtFinal = New System.Windows.Forms.DateTimePicker()
        Me.lblAteh = New System.Windows.Forms.Label()
        Me.dtInicial = New System.Windows.Forms.DateTimePicker()
        Me.rbPorVencimento = New System.Windows.Forms.RadioButton()
        Me.rbPorDataBaixa = New System.Windows.Forms.RadioButton()
        Me.tsMenuPrincipal = New FatTransmissão.NET.ToolStripEx()
        Me.btAnalisar = New System.Windows.Forms.ToolStripButton()
        Me.btCancelar = New System.Windows.Forms.ToolStripButton()
        Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Sub-Parcela"
        Me.ColumnHeader3.Width = 85
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Parcela"
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Fatura"
        Me.ColumnHeader1.Width = 79
        '
        'pBar
        '
        Me.pBar.Location = New System.Drawing.Point(172, 336)
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(570, 21)
        Me.pBar.Step = 1
        Me.pBar.TabIndex = 2
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Vencimento"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader5.Width = 85
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Pagamento"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 85
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtMotivo)
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(12, 176)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox3.Size = New System.Drawing.Size(760, 55)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Motivo do Cancelamento"
        '
        'txtMotivo
        '
        Me.txtMotivo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMotivo.Location = New System.Drawing.Point(18, 22)
        Me.txtMotivo.Name = "txtMotivo"
        Me.txtMotivo.Size = New System.Drawing.Size(724, 23)
        Me.txtMotivo.TabIndex = 0
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Situação"
        Me.ColumnHeader8.Width = 119
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Valor Pago"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader6.Width = 95
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Valor Parcela"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 95
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pBar)
        Me.GroupBox1.Controls.Add(Me.btSelNone)
        Me.GroupBox1.Controls.Add(Me.btSelAll)
        Me.GroupBox1.Controls.Add(Me.lvResultado)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 237)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox1.Size = New System.Drawing.Size(760, 368)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Resultado da Análise"
        '
        'btSelNone
        '
        Me.btSelNone.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSelNone.Location = New System.Drawing.Point(91, 335)
        Me.btSelNone.Name = "btSelNone"
        Me.btSelNone.Size = New System.Drawing.Size(75, 23)
        Me.btSelNone.TabIndex = 1
        Me.btSelNone.Text = "Nenhuma"
        Me.btSelNone.UseVisualStyleBackColor = True
        '
        'btSelAll
        '
        Me.btSelAll.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSelAll.Location = New System.Drawing.Point(17, 335)
        Me.btSelAll.Name = "btSelAll"
        Me.btSelAll.Size = New System.Drawing.Size(75, 23)
        Me.btSelAll.TabIndex = 0
        Me.btSelAll.Text = "Todas"
        Me.btSelAll.UseVisualStyleBackColor = True
        '
        'lvResultado
        '
        Me.lvResultado.CheckBoxes = True
        Me.lvResultado.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8})
        Me.lvResultado.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvResultado.FullRowSelect = True
        Me.lvResultado.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvResultado.Location = New System.Drawing.Point(18, 22)
        Me.lvResultado.MultiSelect = False
        Me.lvResultado.Name = "lvResultado"
        Me.lvResultado.Size = New System.Drawing.Size(724, 313)
        Me.lvResultado.TabIndex = 0
        Me.lvResultado.UseCompatibleStateImageBehavior = False
        Me.lvResultado.View = System.Windows.Forms.View.Details
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btProcurarCliente)
        Me.GroupBox2.Controls.Add(Me.txtCodigoCliente)
        Me.GroupBox2.Controls.Add(Me.txtRazaoSocial)
        Me.GroupBox2.Controls.Add(Me.rbPorCliente)
        Me.GroupBox2.Controls.Add(Me.dtpVencimento)
        Me.GroupBox2.Controls.Add(Me.dtFinal)
        Me.GroupBox2.Controls.Add(Me.lblAteh)
        Me.GroupBox2.Controls.Add(Me.dtInicial)
        Me.GroupBox2.Controls.Add(Me.rbPorVencimento)
        Me.GroupBox2.Controls.Add(Me.rbPorDataBaixa)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox2.Size = New System.Drawing.Size(760, 113)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Opções de Cancelamento"
        '
        'btProcurarCliente
        '
        Me.btProcurarCliente.Enabled = False
        Me.btProcurarCliente.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btProcurarCliente.Image = CType(resources.GetObject("btProcurarCliente.Image"), System.Drawing.Image)
        Me.btProcurarCliente.Location = New System.Drawing.Point(178, 79)
        Me.btProcurarCliente.Name = "btProcurarCliente"
        Me.btProcurarCliente.Size = New System.Drawing.Size(25, 25)
        Me.btProcurarCliente.TabIndex = 8
        Me.btProcurarCliente.UseVisualStyleBackColor = True
        '
        'txtCodigoCliente
        '
        Me.txtCodigoCliente.Enabled = False
        Me.txtCodigoCliente.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoCliente.Location = New System.Drawing.Point(122, 80)
        Me.txtCodigoCliente.Name = "txtCodigoCliente"
        Me.txtCodigoCliente.Size = New System.Drawing.Size(50, 23)
        Me.txtCodigoCliente.TabIndex = 7
        '
        'txtRazaoSocial
        '
        Me.txtRazaoSocial.Enabled = False
        Me.txtRazaoSocial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRazaoSocial.Location = New System.Drawing.Point(209, 80)
        Me.txtRazaoSocial.Name = "txtRazaoSocial"
        Me.txtRazaoSocial.ReadOnly = True
        Me.txtRazaoSocial.Size = New System.Drawing.Size(533, 23)
        Me.txtRazaoSocial.TabIndex = 9
        '
        'rbPorCliente
        '
        Me.rbPorCliente.AutoSize = True
        Me.rbPorCliente.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPorCliente.Location = New System.Drawing.Point(18, 81)
        Me.rbPorCliente.Name = "rbPorCliente"
        Me.rbPorCliente.Size = New System.Drawing.Size(65, 19)
        Me.rbPorCliente.TabIndex = 6
        Me.rbPorCliente.Text = "Cliente:"
        Me.rbPorCliente.UseVisualStyleBackColor = True
        '
        'dtpVencimento
        '
        Me.dtpVencimento.Enabled = False
        Me.dtpVencimento.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpVencimento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpVencimento.Location = New System.Drawing.Point(122, 51)
        Me.dtpVencimento.Name = "dtpVencimento"
        Me.dtpVencimento.Size = New System.Drawing.Size(95, 23)
        Me.dtpVencimento.TabIndex = 5
        '
        'dtFinal
        '
        Me.dtFinal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtFinal.Location = New System.Drawing.Point(272, 22)
        Me.dtFinal.Name = "dtFinal"
        Me.dtFinal.Size = New System.Drawing.Size(95, 23)
        Me.dtFinal.TabIndex = 3
        '
        'lblAteh
        '
        Me.lblAteh.AutoSize = True
        Me.lblAteh.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAteh.Location = New System.Drawing.Point(233, 25)
        Me.lblAteh.Name = "lblAteh"
        Me.lblAteh.Size = New System.Drawing.Size(23, 15)
        Me.lblAteh.TabIndex = 2
        Me.lblAteh.Text = "até"
        '
        'dtInicial
        '
        Me.dtInicial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtInicial.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtInicial.Location = New System.Drawing.Point(122, 22)
        Me.dtInicial.Name = "dtInicial"
        Me.dtInicial.Size = New System.Drawing.Size(95, 23)
        Me.dtInicial.TabIndex = 1
        '
        'rbPorVencimento
        '
        Me.rbPorVencimento.AutoSize = True
        Me.rbPorVencimento.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPorVencimento.Location = New System.Drawing.Point(18, 52)
        Me.rbPorVencimento.Name = "rbPorVencimento"
        Me.rbPorVencimento.Size = New System.Drawing.Size(92, 19)
        Me.rbPorVencimento.TabIndex = 4
        Me.rbPorVencimento.Text = "Vencimento:"
        Me.rbPorVencimento.UseVisualStyleBackColor = True
        '
        'rbPorDataBaixa
        '
        Me.rbPorDataBaixa.AutoSize = True
        Me.rbPorDataBaixa.Checked = True
        Me.rbPorDataBaixa.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPorDataBaixa.Location = New System.Drawing.Point(18, 23)
        Me.rbPorDataBaixa.Name = "rbPorDataBaixa"
        Me.rbPorDataBaixa.Size = New System.Drawing.Size(98, 19)
        Me.rbPorDataBaixa.TabIndex = 0
        Me.rbPorDataBaixa.TabStop = True
        Me.rbPorDataBaixa.Text = "Data da Baixa:"
        Me.rbPorDataBaixa.UseVisualStyleBackColor = True
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btAnalisar, Me.btCancelar, Me.separador1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(784, 54)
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
        'btCancelar
        '
        Me.btCancelar.Image = CType(resources.GetObject("btCancelar.Image"), System.Drawing.Image)
        Me.btCancelar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btCancelar.Name = "btCancelar"
        Me.btCancelar.Size = New System.Drawing.Size(57, 51)
        Me.btCancelar.Text = "Cancelar"
        Me.btCancelar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'separador1
        '
        Me.separador1.Name = "separador1"
        Me.separador1.Size = New System.Drawing.Size(6, 54)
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
        'frmCancelamentoBaixasLote
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 617)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmCancelamentoBaixasLote"
        Me.Text = "Cancelamento de Baixas em Lote"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pBar As System.Windows.Forms.ProgressBar
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMotivo As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btSelNone As System.Windows.Forms.Button
    Friend WithEvents btSelAll As System.Windows.Forms.Button
    Friend WithEvents lvResultado As System.Windows.Forms.ListView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbPorVencimento As System.Windows.Forms.RadioButton
    Friend WithEvents rbPorDataBaixa As System.Windows.Forms.RadioButton
    Friend WithEvents dtFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblAteh As System.Windows.Forms.Label
    Friend WithEvents dtInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpVencimento As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtCodigoCliente As System.Windows.Forms.TextBox
    Friend WithEvents txtRazaoSocial As System.Windows.Forms.TextBox
    Friend WithEvents rbPorCliente As System.Windows.Forms.RadioButton
    Friend WithEvents btProcurarCliente As System.Windows.Forms.Button
    Friend WithEvents tsMenuPrincipal As ToolStripEx
    Friend WithEvents btAnalisar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
End Class
