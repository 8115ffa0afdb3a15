<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBoletosCancelamento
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBoletosCancelamento))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pBar = New System.Windows.Forms.ProgressBar()
        Me.btSelNone = New System.Windows.Forms.Button()
        Me.btSelAll = New System.Windows.Forms.Button()
        Me.lvResultado = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbPorCompetencia = New System.Windows.Forms.RadioButton()
        Me.labelAte = New System.Windows.Forms.Label()
        Me.rbPorFatura = New System.Windows.Forms.RadioButton()
        Me.txtFaixaFinal = New System.Windows.Forms.TextBox()
        Me.txtFaixaInicial = New System.Windows.Forms.TextBox()
        Me.dtpCompetencia = New System.Windows.Forms.DateTimePicker()
        Me.txtFatura = New System.Windows.Forms.TextBox()
        Me.rbPorFaixaFatura = New System.Windows.Forms.RadioButton()
        Me.ToolStripEx1 = New FatTransmissão.NET.ToolStripEx()
        Me.btAnalisar = New System.Windows.Forms.ToolStripButton()
        Me.btCancelar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStripEx1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pBar)
        Me.GroupBox1.Controls.Add(Me.btSelNone)
        Me.GroupBox1.Controls.Add(Me.btSelAll)
        Me.GroupBox1.Controls.Add(Me.lvResultado)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 242)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox1.Size = New System.Drawing.Size(760, 368)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Resultado da Análise"
        '
        'pBar
        '
        Me.pBar.Location = New System.Drawing.Point(172, 336)
        Me.pBar.Name = "pBar"
        Me.pBar.Size = New System.Drawing.Size(570, 21)
        Me.pBar.Step = 1
        Me.pBar.TabIndex = 3
        '
        'btSelNone
        '
        Me.btSelNone.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSelNone.Location = New System.Drawing.Point(91, 335)
        Me.btSelNone.Name = "btSelNone"
        Me.btSelNone.Size = New System.Drawing.Size(75, 23)
        Me.btSelNone.TabIndex = 2
        Me.btSelNone.Text = "Nenhuma"
        Me.btSelNone.UseVisualStyleBackColor = True
        '
        'btSelAll
        '
        Me.btSelAll.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btSelAll.Location = New System.Drawing.Point(17, 335)
        Me.btSelAll.Name = "btSelAll"
        Me.btSelAll.Size = New System.Drawing.Size(75, 23)
        Me.btSelAll.TabIndex = 1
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
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Fatura"
        Me.ColumnHeader1.Width = 79
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Parcela"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Sub-Parcela"
        Me.ColumnHeader3.Width = 85
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Valor Parcela"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 95
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Vencimento"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader5.Width = 85
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Valor Pago"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader6.Width = 95
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Pagamento"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader7.Width = 85
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Situação"
        Me.ColumnHeader8.Width = 119
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbPorCompetencia)
        Me.GroupBox2.Controls.Add(Me.labelAte)
        Me.GroupBox2.Controls.Add(Me.rbPorFatura)
        Me.GroupBox2.Controls.Add(Me.txtFaixaFinal)
        Me.GroupBox2.Controls.Add(Me.txtFaixaInicial)
        Me.GroupBox2.Controls.Add(Me.dtpCompetencia)
        Me.GroupBox2.Controls.Add(Me.txtFatura)
        Me.GroupBox2.Controls.Add(Me.rbPorFaixaFatura)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 64)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox2.Size = New System.Drawing.Size(602, 55)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Localizar Faturas"
        '
        'rbPorCompetencia
        '
        Me.rbPorCompetencia.AutoSize = True
        Me.rbPorCompetencia.Checked = True
        Me.rbPorCompetencia.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPorCompetencia.Location = New System.Drawing.Point(18, 23)
        Me.rbPorCompetencia.Name = "rbPorCompetencia"
        Me.rbPorCompetencia.Size = New System.Drawing.Size(99, 19)
        Me.rbPorCompetencia.TabIndex = 0
        Me.rbPorCompetencia.TabStop = True
        Me.rbPorCompetencia.Text = "Competência:"
        Me.rbPorCompetencia.UseVisualStyleBackColor = True
        '
        'labelAte
        '
        Me.labelAte.AutoSize = True
        Me.labelAte.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelAte.Location = New System.Drawing.Point(505, 25)
        Me.labelAte.Name = "labelAte"
        Me.labelAte.Size = New System.Drawing.Size(23, 15)
        Me.labelAte.TabIndex = 6
        Me.labelAte.Text = "até"
        '
        'rbPorFatura
        '
        Me.rbPorFatura.AutoSize = True
        Me.rbPorFatura.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPorFatura.Location = New System.Drawing.Point(204, 23)
        Me.rbPorFatura.Name = "rbPorFatura"
        Me.rbPorFatura.Size = New System.Drawing.Size(61, 19)
        Me.rbPorFatura.TabIndex = 2
        Me.rbPorFatura.Text = "Fatura:"
        Me.rbPorFatura.UseVisualStyleBackColor = True
        '
        'txtFaixaFinal
        '
        Me.txtFaixaFinal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaixaFinal.Location = New System.Drawing.Point(534, 22)
        Me.txtFaixaFinal.Name = "txtFaixaFinal"
        Me.txtFaixaFinal.Size = New System.Drawing.Size(50, 23)
        Me.txtFaixaFinal.TabIndex = 7
        Me.txtFaixaFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFaixaInicial
        '
        Me.txtFaixaInicial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFaixaInicial.Location = New System.Drawing.Point(449, 22)
        Me.txtFaixaInicial.Name = "txtFaixaInicial"
        Me.txtFaixaInicial.Size = New System.Drawing.Size(50, 23)
        Me.txtFaixaInicial.TabIndex = 5
        Me.txtFaixaInicial.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'dtpCompetencia
        '
        Me.dtpCompetencia.Checked = False
        Me.dtpCompetencia.CustomFormat = "MM/yyyy"
        Me.dtpCompetencia.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpCompetencia.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCompetencia.Location = New System.Drawing.Point(124, 22)
        Me.dtpCompetencia.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.dtpCompetencia.Name = "dtpCompetencia"
        Me.dtpCompetencia.ShowUpDown = True
        Me.dtpCompetencia.Size = New System.Drawing.Size(63, 23)
        Me.dtpCompetencia.TabIndex = 1
        '
        'txtFatura
        '
        Me.txtFatura.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFatura.Location = New System.Drawing.Point(271, 22)
        Me.txtFatura.Name = "txtFatura"
        Me.txtFatura.Size = New System.Drawing.Size(50, 23)
        Me.txtFatura.TabIndex = 3
        Me.txtFatura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'rbPorFaixaFatura
        '
        Me.rbPorFaixaFatura.AutoSize = True
        Me.rbPorFaixaFatura.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbPorFaixaFatura.Location = New System.Drawing.Point(337, 23)
        Me.rbPorFaixaFatura.Name = "rbPorFaixaFatura"
        Me.rbPorFaixaFatura.Size = New System.Drawing.Size(106, 19)
        Me.rbPorFaixaFatura.TabIndex = 4
        Me.rbPorFaixaFatura.Text = "Faixa de Fatura:"
        Me.rbPorFaixaFatura.UseVisualStyleBackColor = True
        '
        'ToolStripEx1
        '
        Me.ToolStripEx1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStripEx1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btAnalisar, Me.btCancelar, Me.ToolStripSeparator1, Me.btFechar})
        Me.ToolStripEx1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripEx1.Name = "ToolStripEx1"
        Me.ToolStripEx1.Size = New System.Drawing.Size(784, 54)
        Me.ToolStripEx1.TabIndex = 11
        Me.ToolStripEx1.Text = "ToolStripEx1"
        '
        'btAnalisar
        '
        Me.btAnalisar.Image = CType(resources.GetObject("btAnalisar.Image"), System.Drawing.Image)
        Me.btAnalisar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btAnalisar.Name = "btAnalisar"
        Me.btAnalisar.Size = New System.Drawing.Size(53, 51)
        Me.btAnalisar.Text = "Analisar"
        Me.btAnalisar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btCancelar
        '
        Me.btCancelar.Enabled = False
        Me.btCancelar.Image = CType(resources.GetObject("btCancelar.Image"), System.Drawing.Image)
        Me.btCancelar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCancelar.Name = "btCancelar"
        Me.btCancelar.Size = New System.Drawing.Size(57, 51)
        Me.btCancelar.Text = "Cancelar"
        Me.btCancelar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
        '
        'btFechar
        '
        Me.btFechar.Image = CType(resources.GetObject("btFechar.Image"), System.Drawing.Image)
        Me.btFechar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(46, 51)
        Me.btFechar.Text = "Fechar"
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'frmBoletosCancelamento
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 622)
        Me.Controls.Add(Me.ToolStripEx1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmBoletosCancelamento"
        Me.Text = "Cancelamento de Boletos"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ToolStripEx1.ResumeLayout(False)
        Me.ToolStripEx1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pBar As System.Windows.Forms.ProgressBar
    Friend WithEvents btSelNone As System.Windows.Forms.Button
    Friend WithEvents btSelAll As System.Windows.Forms.Button
    Friend WithEvents lvResultado As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbPorCompetencia As System.Windows.Forms.RadioButton
    Friend WithEvents labelAte As System.Windows.Forms.Label
    Friend WithEvents rbPorFatura As System.Windows.Forms.RadioButton
    Friend WithEvents txtFaixaFinal As System.Windows.Forms.TextBox
    Friend WithEvents txtFaixaInicial As System.Windows.Forms.TextBox
    Friend WithEvents dtpCompetencia As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtFatura As System.Windows.Forms.TextBox
    Friend WithEvents rbPorFaixaFatura As System.Windows.Forms.RadioButton
    Friend WithEvents ToolStripEx1 As FatTransmissão.NET.ToolStripEx
    Friend WithEvents btAnalisar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btCancelar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
End Class
