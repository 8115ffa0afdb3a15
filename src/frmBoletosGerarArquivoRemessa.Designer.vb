<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBoletosGerarArquivoRemessa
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
		Me.ToolStripEx1 = New FatTransmissão.NET.ToolStripEx()
		Me.btAnalisar = New System.Windows.Forms.ToolStripButton()
		Me.btGerar = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btFechar = New System.Windows.Forms.ToolStripButton()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.rbPorCompetencia = New System.Windows.Forms.RadioButton()
		Me.dtpCompetencia = New System.Windows.Forms.DateTimePicker()
		Me.rbPorFatura = New System.Windows.Forms.RadioButton()
		Me.txtFatura = New System.Windows.Forms.TextBox()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.lvResultado = New System.Windows.Forms.ListView()
		Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ToolStripEx1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'ToolStripEx1
		'
		Me.ToolStripEx1.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.ToolStripEx1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btAnalisar, Me.btGerar, Me.ToolStripSeparator1, Me.btFechar})
		Me.ToolStripEx1.Location = New System.Drawing.Point(0, 0)
		Me.ToolStripEx1.Name = "ToolStripEx1"
		Me.ToolStripEx1.Size = New System.Drawing.Size(784, 54)
		Me.ToolStripEx1.TabIndex = 0
		'
		'btAnalisar
		'
		Me.btAnalisar.Name = "btAnalisar"
		Me.btAnalisar.Size = New System.Drawing.Size(53, 51)
		Me.btAnalisar.Text = "Analisar"
		'
		'btGerar
		'
		Me.btGerar.Enabled = False
		Me.btGerar.Name = "btGerar"
		Me.btGerar.Size = New System.Drawing.Size(44, 51)
		Me.btGerar.Text = "Gerar"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
		'
		'btFechar
		'
		Me.btFechar.Name = "btFechar"
		Me.btFechar.Size = New System.Drawing.Size(46, 51)
		Me.btFechar.Text = "Fechar"
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.rbPorCompetencia)
		Me.GroupBox2.Controls.Add(Me.dtpCompetencia)
		Me.GroupBox2.Controls.Add(Me.rbPorFatura)
		Me.GroupBox2.Controls.Add(Me.txtFatura)
		Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(12, 64)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(350, 55)
		Me.GroupBox2.TabIndex = 1
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Localizar Parcelas"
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
		'
		'dtpCompetencia
		'
		Me.dtpCompetencia.CustomFormat = "MM/yyyy"
		Me.dtpCompetencia.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtpCompetencia.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpCompetencia.Location = New System.Drawing.Point(124, 22)
		Me.dtpCompetencia.Name = "dtpCompetencia"
		Me.dtpCompetencia.ShowUpDown = True
		Me.dtpCompetencia.Size = New System.Drawing.Size(70, 23)
		Me.dtpCompetencia.TabIndex = 1
		'
		'rbPorFatura
		'
		Me.rbPorFatura.AutoSize = True
		Me.rbPorFatura.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.rbPorFatura.Location = New System.Drawing.Point(214, 23)
		Me.rbPorFatura.Name = "rbPorFatura"
		Me.rbPorFatura.Size = New System.Drawing.Size(61, 19)
		Me.rbPorFatura.TabIndex = 2
		Me.rbPorFatura.Text = "Fatura:"
		'
		'txtFatura
		'
		Me.txtFatura.Enabled = False
		Me.txtFatura.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFatura.Location = New System.Drawing.Point(281, 22)
		Me.txtFatura.Name = "txtFatura"
		Me.txtFatura.Size = New System.Drawing.Size(55, 23)
		Me.txtFatura.TabIndex = 3
		Me.txtFatura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.lvResultado)
		Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.Location = New System.Drawing.Point(12, 129)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(760, 380)
		Me.GroupBox1.TabIndex = 2
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Resultado da Análise"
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
		Me.lvResultado.Size = New System.Drawing.Size(724, 346)
		Me.lvResultado.TabIndex = 0
		Me.lvResultado.UseCompatibleStateImageBehavior = False
		Me.lvResultado.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Text = "Fatura"
		Me.ColumnHeader1.Width = 70
		'
		'ColumnHeader2
		'
		Me.ColumnHeader2.Text = "Parcela"
		Me.ColumnHeader2.Width = 55
		'
		'ColumnHeader3
		'
		Me.ColumnHeader3.Text = "Sub-Parcela"
		Me.ColumnHeader3.Width = 75
		'
		'ColumnHeader4
		'
		Me.ColumnHeader4.Text = "Cliente"
		Me.ColumnHeader4.Width = 90
		'
		'ColumnHeader5
		'
		Me.ColumnHeader5.Text = "Valor Parcela"
		Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ColumnHeader5.Width = 95
		'
		'ColumnHeader6
		'
		Me.ColumnHeader6.Text = "Vencimento"
		Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.ColumnHeader6.Width = 80
		'
		'ColumnHeader7
		'
		Me.ColumnHeader7.Text = "Nosso Número"
		Me.ColumnHeader7.Width = 110
		'
		'ColumnHeader8
		'
		Me.ColumnHeader8.Text = "Situação"
		Me.ColumnHeader8.Width = 125
		'
		'frmBoletosGerarArquivoRemessa
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(784, 521)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.ToolStripEx1)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmBoletosGerarArquivoRemessa"
		Me.Text = "Gerar Boletos / Arquivo de Remessa"
		Me.ToolStripEx1.ResumeLayout(False)
		Me.ToolStripEx1.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ToolStripEx1 As FatTransmissão.NET.ToolStripEx
	Friend WithEvents btAnalisar As System.Windows.Forms.ToolStripButton
	Friend WithEvents btGerar As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents rbPorCompetencia As System.Windows.Forms.RadioButton
	Friend WithEvents dtpCompetencia As System.Windows.Forms.DateTimePicker
	Friend WithEvents rbPorFatura As System.Windows.Forms.RadioButton
	Friend WithEvents txtFatura As System.Windows.Forms.TextBox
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
End Class
