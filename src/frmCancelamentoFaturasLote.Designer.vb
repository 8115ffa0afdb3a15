<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCancelamentoFaturasLote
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCancelamentoFaturasLote))
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.txtFaixaFinal = New System.Windows.Forms.TextBox()
		Me.txtFaixaInicial = New System.Windows.Forms.TextBox()
		Me.rbPorFaixaFatura = New System.Windows.Forms.RadioButton()
		Me.cbAvc = New System.Windows.Forms.ComboBox()
		Me.rbPorAvc = New System.Windows.Forms.RadioButton()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.llMarcarNenhum = New System.Windows.Forms.LinkLabel()
		Me.llMarcarTodos = New System.Windows.Forms.LinkLabel()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.lvResultado = New System.Windows.Forms.ListView()
		Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.pBar = New System.Windows.Forms.ProgressBar()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.txtMotivo = New System.Windows.Forms.TextBox()
		Me.tsMenuPrincipal = New FatTransmissão.NET.ToolStripEx()
		Me.btAnalisar = New System.Windows.Forms.ToolStripButton()
		Me.btCancelar = New System.Windows.Forms.ToolStripButton()
		Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btFechar = New System.Windows.Forms.ToolStripButton()
		Me.btAtualizarAvcs = New System.Windows.Forms.Button()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.tsMenuPrincipal.SuspendLayout()
		Me.SuspendLayout()
		'
		'GroupBox2
		'
		Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox2.Controls.Add(Me.btAtualizarAvcs)
		Me.GroupBox2.Controls.Add(Me.Label1)
		Me.GroupBox2.Controls.Add(Me.txtFaixaFinal)
		Me.GroupBox2.Controls.Add(Me.txtFaixaInicial)
		Me.GroupBox2.Controls.Add(Me.rbPorFaixaFatura)
		Me.GroupBox2.Controls.Add(Me.cbAvc)
		Me.GroupBox2.Controls.Add(Me.rbPorAvc)
		Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(12, 57)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
		Me.GroupBox2.Size = New System.Drawing.Size(760, 55)
		Me.GroupBox2.TabIndex = 0
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Opções de Cancelamento"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(359, 25)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(23, 15)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "até"
		'
		'txtFaixaFinal
		'
		Me.txtFaixaFinal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFaixaFinal.Location = New System.Drawing.Point(388, 22)
		Me.txtFaixaFinal.Name = "txtFaixaFinal"
		Me.txtFaixaFinal.Size = New System.Drawing.Size(63, 23)
		Me.txtFaixaFinal.TabIndex = 6
		Me.txtFaixaFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtFaixaInicial
		'
		Me.txtFaixaInicial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFaixaInicial.Location = New System.Drawing.Point(290, 22)
		Me.txtFaixaInicial.Name = "txtFaixaInicial"
		Me.txtFaixaInicial.Size = New System.Drawing.Size(63, 23)
		Me.txtFaixaInicial.TabIndex = 4
		Me.txtFaixaInicial.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'rbPorFaixaFatura
		'
		Me.rbPorFaixaFatura.AutoSize = True
		Me.rbPorFaixaFatura.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.rbPorFaixaFatura.Location = New System.Drawing.Point(178, 23)
		Me.rbPorFaixaFatura.Name = "rbPorFaixaFatura"
		Me.rbPorFaixaFatura.Size = New System.Drawing.Size(106, 19)
		Me.rbPorFaixaFatura.TabIndex = 3
		Me.rbPorFaixaFatura.Text = "Faixa de Fatura:"
		Me.rbPorFaixaFatura.UseVisualStyleBackColor = True
		'
		'cbAvc
		'
		Me.cbAvc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbAvc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cbAvc.FormattingEnabled = True
		Me.cbAvc.Location = New System.Drawing.Point(75, 22)
		Me.cbAvc.Name = "cbAvc"
		Me.cbAvc.Size = New System.Drawing.Size(63, 23)
		Me.cbAvc.TabIndex = 1
		'
		'rbPorAvc
		'
		Me.rbPorAvc.AutoSize = True
		Me.rbPorAvc.Checked = True
		Me.rbPorAvc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.rbPorAvc.Location = New System.Drawing.Point(18, 23)
		Me.rbPorAvc.Name = "rbPorAvc"
		Me.rbPorAvc.Size = New System.Drawing.Size(51, 19)
		Me.rbPorAvc.TabIndex = 0
		Me.rbPorAvc.TabStop = True
		Me.rbPorAvc.Text = "AVC:"
		Me.rbPorAvc.UseVisualStyleBackColor = True
		'
		'GroupBox1
		'
		Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox1.Controls.Add(Me.llMarcarNenhum)
		Me.GroupBox1.Controls.Add(Me.llMarcarTodos)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.lvResultado)
		Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.Location = New System.Drawing.Point(12, 118)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
		Me.GroupBox1.Size = New System.Drawing.Size(760, 374)
		Me.GroupBox1.TabIndex = 1
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Resultado da Análise"
		'
		'llMarcarNenhum
		'
		Me.llMarcarNenhum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.llMarcarNenhum.AutoSize = True
		Me.llMarcarNenhum.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.llMarcarNenhum.Location = New System.Drawing.Point(117, 344)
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
		Me.llMarcarTodos.Location = New System.Drawing.Point(71, 344)
		Me.llMarcarTodos.Name = "llMarcarTodos"
		Me.llMarcarTodos.Size = New System.Drawing.Size(40, 15)
		Me.llMarcarTodos.TabIndex = 2
		Me.llMarcarTodos.TabStop = True
		Me.llMarcarTodos.Text = "Todos"
		'
		'Label4
		'
		Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.Label4.AutoSize = True
		Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.Location = New System.Drawing.Point(18, 344)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(47, 15)
		Me.Label4.TabIndex = 1
		Me.Label4.Text = "Marcar:"
		'
		'lvResultado
		'
		Me.lvResultado.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
		Me.ColumnHeader1.Width = 65
		'
		'ColumnHeader2
		'
		Me.ColumnHeader2.Text = "AVC"
		Me.ColumnHeader2.Width = 50
		'
		'ColumnHeader3
		'
		Me.ColumnHeader3.Text = "Cód. ONS"
		Me.ColumnHeader3.Width = 70
		'
		'ColumnHeader4
		'
		Me.ColumnHeader4.Text = "Razão Social"
		Me.ColumnHeader4.Width = 169
		'
		'ColumnHeader5
		'
		Me.ColumnHeader5.Text = "Mês/Ano"
		Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.ColumnHeader5.Width = 65
		'
		'ColumnHeader6
		'
		Me.ColumnHeader6.Text = "Data Emissão"
		Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.ColumnHeader6.Width = 85
		'
		'ColumnHeader7
		'
		Me.ColumnHeader7.Text = "Valor(R$)"
		Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ColumnHeader7.Width = 80
		'
		'ColumnHeader8
		'
		Me.ColumnHeader8.Text = "Situação"
		Me.ColumnHeader8.Width = 119
		'
		'pBar
		'
		Me.pBar.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.pBar.Location = New System.Drawing.Point(12, 559)
		Me.pBar.Name = "pBar"
		Me.pBar.Size = New System.Drawing.Size(760, 23)
		Me.pBar.Step = 1
		Me.pBar.TabIndex = 3
		'
		'GroupBox3
		'
		Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox3.Controls.Add(Me.txtMotivo)
		Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox3.Location = New System.Drawing.Point(12, 498)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
		Me.GroupBox3.Size = New System.Drawing.Size(760, 55)
		Me.GroupBox3.TabIndex = 2
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Motivo do Cancelamento"
		'
		'txtMotivo
		'
		Me.txtMotivo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtMotivo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMotivo.Location = New System.Drawing.Point(18, 22)
		Me.txtMotivo.Name = "txtMotivo"
		Me.txtMotivo.Size = New System.Drawing.Size(724, 23)
		Me.txtMotivo.TabIndex = 0
		'
		'tsMenuPrincipal
		'
		Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btAnalisar, Me.btCancelar, Me.separador1, Me.btFechar})
		Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
		Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
		Me.tsMenuPrincipal.Size = New System.Drawing.Size(784, 54)
		Me.tsMenuPrincipal.TabIndex = 4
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
		'btAtualizarAvcs
		'
		Me.btAtualizarAvcs.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btAtualizarAvcs.Image = CType(resources.GetObject("btAtualizarAvcs.Image"), System.Drawing.Image)
		Me.btAtualizarAvcs.Location = New System.Drawing.Point(138, 21)
		Me.btAtualizarAvcs.Name = "btAtualizarAvcs"
		Me.btAtualizarAvcs.Size = New System.Drawing.Size(24, 25)
		Me.btAtualizarAvcs.TabIndex = 2
		Me.btAtualizarAvcs.UseVisualStyleBackColor = True
		'
		'frmCancelamentoFaturasLote
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(784, 594)
		Me.Controls.Add(Me.tsMenuPrincipal)
		Me.Controls.Add(Me.GroupBox3)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.pBar)
		Me.Controls.Add(Me.GroupBox2)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmCancelamentoFaturasLote"
		Me.Text = "Cancelamento de Faturas em Lote"
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox3.PerformLayout()
		Me.tsMenuPrincipal.ResumeLayout(False)
		Me.tsMenuPrincipal.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents cbAvc As System.Windows.Forms.ComboBox
	Friend WithEvents rbPorAvc As System.Windows.Forms.RadioButton
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtFaixaFinal As System.Windows.Forms.TextBox
	Friend WithEvents txtFaixaInicial As System.Windows.Forms.TextBox
	Friend WithEvents rbPorFaixaFatura As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents lvResultado As System.Windows.Forms.ListView
	Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents txtMotivo As System.Windows.Forms.TextBox
	Friend WithEvents pBar As System.Windows.Forms.ProgressBar
	Friend WithEvents tsMenuPrincipal As FatTransmissão.NET.ToolStripEx
	Friend WithEvents btAnalisar As System.Windows.Forms.ToolStripButton
	Friend WithEvents btCancelar As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
	Friend WithEvents llMarcarNenhum As System.Windows.Forms.LinkLabel
	Friend WithEvents llMarcarTodos As System.Windows.Forms.LinkLabel
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents btAtualizarAvcs As System.Windows.Forms.Button
End Class
