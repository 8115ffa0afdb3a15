<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNFeGerenciarNumeracao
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
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNFeGerenciarNumeracao))
        Me.lvNroNFeUtilizada = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemoverNumeroDeNFeDaFaturaSelecionadaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelarNúmeroDeNFeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lvNroNFeCancelada = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cbContratoConcessao = New System.Windows.Forms.ComboBox()
        Me.txtCodigoConcessao = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.dtpCompetencia = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkCompetencia = New System.Windows.Forms.CheckBox()
        Me.ToolStripEx1 = New FatTransmissão.NET.ToolStripEx()
        Me.btListar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.ToolStripEx1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvNroNFeUtilizada
        '
        Me.lvNroNFeUtilizada.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvNroNFeUtilizada.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8})
        Me.lvNroNFeUtilizada.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvNroNFeUtilizada.FullRowSelect = True
        Me.lvNroNFeUtilizada.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvNroNFeUtilizada.HideSelection = False
        Me.lvNroNFeUtilizada.Location = New System.Drawing.Point(18, 22)
        Me.lvNroNFeUtilizada.MultiSelect = False
        Me.lvNroNFeUtilizada.Name = "lvNroNFeUtilizada"
        Me.lvNroNFeUtilizada.Size = New System.Drawing.Size(498, 425)
        Me.lvNroNFeUtilizada.TabIndex = 0
        Me.lvNroNFeUtilizada.UseCompatibleStateImageBehavior = False
        Me.lvNroNFeUtilizada.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Nº NF-e"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Fatura"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Tipo"
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Mês/Ano"
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Data Emissão"
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Status"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoverNumeroDeNFeDaFaturaSelecionadaToolStripMenuItem, Me.CancelarNúmeroDeNFeToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(327, 48)
        '
        'RemoverNumeroDeNFeDaFaturaSelecionadaToolStripMenuItem
        '
        Me.RemoverNumeroDeNFeDaFaturaSelecionadaToolStripMenuItem.Image = CType(resources.GetObject("RemoverNumeroDeNFeDaFaturaSelecionadaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RemoverNumeroDeNFeDaFaturaSelecionadaToolStripMenuItem.Name = "RemoverNumeroDeNFeDaFaturaSelecionadaToolStripMenuItem"
        Me.RemoverNumeroDeNFeDaFaturaSelecionadaToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.RemoverNumeroDeNFeDaFaturaSelecionadaToolStripMenuItem.Text = "Remover número de NF-e da fatura selecionada"
        '
        'CancelarNúmeroDeNFeToolStripMenuItem
        '
        Me.CancelarNúmeroDeNFeToolStripMenuItem.Image = CType(resources.GetObject("CancelarNúmeroDeNFeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CancelarNúmeroDeNFeToolStripMenuItem.Name = "CancelarNúmeroDeNFeToolStripMenuItem"
        Me.CancelarNúmeroDeNFeToolStripMenuItem.Size = New System.Drawing.Size(326, 22)
        Me.CancelarNúmeroDeNFeToolStripMenuItem.Text = "Cancelar número de NF-e"
        '
        'lvNroNFeCancelada
        '
        Me.lvNroNFeCancelada.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvNroNFeCancelada.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvNroNFeCancelada.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvNroNFeCancelada.FullRowSelect = True
        Me.lvNroNFeCancelada.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvNroNFeCancelada.HideSelection = False
        Me.lvNroNFeCancelada.Location = New System.Drawing.Point(18, 22)
        Me.lvNroNFeCancelada.MultiSelect = False
        Me.lvNroNFeCancelada.Name = "lvNroNFeCancelada"
        Me.lvNroNFeCancelada.Size = New System.Drawing.Size(299, 425)
        Me.lvNroNFeCancelada.TabIndex = 0
        Me.lvNroNFeCancelada.UseCompatibleStateImageBehavior = False
        Me.lvNroNFeCancelada.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Nº NF-e"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Data Cancelamento"
        Me.ColumnHeader3.Width = 119
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(196, 26)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Image = CType(resources.GetObject("ToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(195, 22)
        Me.ToolStripMenuItem2.Text = "Estornar cancelamento"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lvNroNFeUtilizada)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox1.Size = New System.Drawing.Size(534, 457)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Numeração Utilizada"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lvNroNFeCancelada)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox2.Size = New System.Drawing.Size(335, 457)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Numeração Cancelada"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(12, 118)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Size = New System.Drawing.Size(873, 457)
        Me.SplitContainer1.SplitterDistance = 534
        Me.SplitContainer1.TabIndex = 7
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cbContratoConcessao)
        Me.GroupBox5.Controls.Add(Me.txtCodigoConcessao)
        Me.GroupBox5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox5.Size = New System.Drawing.Size(149, 55)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Concessão"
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.dtpCompetencia)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(167, 57)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox3.Size = New System.Drawing.Size(164, 55)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "      Competência"
        '
        'dtpCompetencia
        '
        Me.dtpCompetencia.CustomFormat = "MM/yyyy"
        Me.dtpCompetencia.Enabled = False
        Me.dtpCompetencia.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpCompetencia.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCompetencia.Location = New System.Drawing.Point(83, 22)
        Me.dtpCompetencia.Name = "dtpCompetencia"
        Me.dtpCompetencia.ShowUpDown = True
        Me.dtpCompetencia.Size = New System.Drawing.Size(63, 23)
        Me.dtpCompetencia.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Mês/Ano:"
        '
        'chkCompetencia
        '
        Me.chkCompetencia.AutoSize = True
        Me.chkCompetencia.Location = New System.Drawing.Point(176, 58)
        Me.chkCompetencia.Name = "chkCompetencia"
        Me.chkCompetencia.Size = New System.Drawing.Size(15, 14)
        Me.chkCompetencia.TabIndex = 2
        Me.chkCompetencia.UseVisualStyleBackColor = True
        '
        'ToolStripEx1
        '
        Me.ToolStripEx1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStripEx1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btListar, Me.ToolStripSeparator1, Me.btFechar})
        Me.ToolStripEx1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripEx1.Name = "ToolStripEx1"
        Me.ToolStripEx1.Size = New System.Drawing.Size(897, 54)
        Me.ToolStripEx1.TabIndex = 2
        Me.ToolStripEx1.Text = "ToolStripEx1"
        '
        'btListar
        '
        Me.btListar.Image = CType(resources.GetObject("btListar.Image"), System.Drawing.Image)
        Me.btListar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btListar.Name = "btListar"
        Me.btListar.Size = New System.Drawing.Size(39, 51)
        Me.btListar.Text = "Listar"
        Me.btListar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        'frmNFeGerenciarNumeracao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(897, 587)
        Me.Controls.Add(Me.chkCompetencia)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStripEx1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "frmNFeGerenciarNumeracao"
        Me.Text = "Gerenciar Numeração de NF-e"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ToolStripEx1.ResumeLayout(False)
        Me.ToolStripEx1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvNroNFeUtilizada As ListView
    Friend WithEvents lvNroNFeCancelada As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents ColumnHeader5 As ColumnHeader
    Friend WithEvents ColumnHeader6 As ColumnHeader
    Friend WithEvents ColumnHeader7 As ColumnHeader
    Friend WithEvents ColumnHeader8 As ColumnHeader
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents ToolStripEx1 As ToolStripEx
    Friend WithEvents btListar As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btFechar As ToolStripButton
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents RemoverNumeroDeNFeDaFaturaSelecionadaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CancelarNúmeroDeNFeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents cbContratoConcessao As ComboBox
    Friend WithEvents txtCodigoConcessao As TextBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents dtpCompetencia As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents chkCompetencia As CheckBox
End Class
