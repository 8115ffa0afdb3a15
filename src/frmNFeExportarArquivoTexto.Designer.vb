<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNFeExportarArquivoTexto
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
		Me.ToolStripEx1 = New FatTransmissão.NET.ToolStripEx()
		Me.btExportar = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btFechar = New System.Windows.Forms.ToolStripButton()
		Me.GroupBox5 = New System.Windows.Forms.GroupBox()
		Me.cbContratoConcessao = New System.Windows.Forms.ComboBox()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.dtpCompetencia = New System.Windows.Forms.DateTimePicker()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.txtArquivo = New System.Windows.Forms.TextBox()
		Me.btProcurarArquivo = New System.Windows.Forms.Button()
		Me.ToolStripEx1.SuspendLayout()
		Me.GroupBox5.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'ToolStripEx1
		'
		Me.ToolStripEx1.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.ToolStripEx1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btExportar, Me.ToolStripSeparator1, Me.btFechar})
		Me.ToolStripEx1.Location = New System.Drawing.Point(0, 0)
		Me.ToolStripEx1.Name = "ToolStripEx1"
		Me.ToolStripEx1.Size = New System.Drawing.Size(524, 54)
		Me.ToolStripEx1.TabIndex = 3
		Me.ToolStripEx1.Text = "ToolStripEx1"
		'
		'btExportar
		'
		Me.btExportar.Name = "btExportar"
		Me.btExportar.Size = New System.Drawing.Size(53, 51)
		Me.btExportar.Text = "Exportar"
		Me.btExportar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
		Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'GroupBox5
		'
		Me.GroupBox5.Controls.Add(Me.cbContratoConcessao)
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
		Me.GroupBox3.Text = "Competência"
		'
		'dtpCompetencia
		'
		Me.dtpCompetencia.CustomFormat = "MM/yyyy"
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
		Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(18, 25)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(59, 15)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Mês/Ano:"
		'
		'GroupBox1
		'
		Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox1.Controls.Add(Me.txtArquivo)
		Me.GroupBox1.Controls.Add(Me.btProcurarArquivo)
		Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.Location = New System.Drawing.Point(12, 118)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
		Me.GroupBox1.Size = New System.Drawing.Size(500, 55)
		Me.GroupBox1.TabIndex = 2
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Arquivo"
		'
		'txtArquivo
		'
		Me.txtArquivo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtArquivo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtArquivo.Location = New System.Drawing.Point(18, 22)
		Me.txtArquivo.Name = "txtArquivo"
		Me.txtArquivo.Size = New System.Drawing.Size(425, 23)
		Me.txtArquivo.TabIndex = 0
		'
		'btProcurarArquivo
		'
		Me.btProcurarArquivo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btProcurarArquivo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btProcurarArquivo.Location = New System.Drawing.Point(449, 21)
		Me.btProcurarArquivo.Name = "btProcurarArquivo"
		Me.btProcurarArquivo.Size = New System.Drawing.Size(33, 25)
		Me.btProcurarArquivo.TabIndex = 1
		Me.btProcurarArquivo.Text = "..."
		Me.btProcurarArquivo.UseVisualStyleBackColor = True
		'
		'frmNFeExportarArquivoTexto
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(524, 185)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.GroupBox3)
		Me.Controls.Add(Me.GroupBox5)
		Me.Controls.Add(Me.ToolStripEx1)
		Me.DoubleBuffered = True
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.KeyPreview = True
		Me.Name = "frmNFeExportarArquivoTexto"
		Me.Text = "NF-e - Exportar Arquivo para o Emissor"
		Me.ToolStripEx1.ResumeLayout(False)
		Me.ToolStripEx1.PerformLayout()
		Me.GroupBox5.ResumeLayout(False)
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox3.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ToolStripEx1 As ToolStripEx
	Friend WithEvents btExportar As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
	Friend WithEvents cbContratoConcessao As System.Windows.Forms.ComboBox
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents dtpCompetencia As System.Windows.Forms.DateTimePicker
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents txtArquivo As System.Windows.Forms.TextBox
	Friend WithEvents btProcurarArquivo As System.Windows.Forms.Button
End Class
