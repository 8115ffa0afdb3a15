<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBoletosProcessarArquivoRetorno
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
		Me.btProcessar = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btFechar = New System.Windows.Forms.ToolStripButton()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.txtArquivo = New System.Windows.Forms.TextBox()
		Me.btProcurar = New System.Windows.Forms.Button()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.lvResultado = New System.Windows.Forms.ListView()
		Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ToolStripEx1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'ToolStripEx1
		'
		Me.ToolStripEx1.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.ToolStripEx1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btProcessar, Me.ToolStripSeparator1, Me.btFechar})
		Me.ToolStripEx1.Location = New System.Drawing.Point(0, 0)
		Me.ToolStripEx1.Name = "ToolStripEx1"
		Me.ToolStripEx1.Size = New System.Drawing.Size(784, 54)
		Me.ToolStripEx1.TabIndex = 0
		'
		'btProcessar
		'
		Me.btProcessar.Name = "btProcessar"
		Me.btProcessar.Size = New System.Drawing.Size(62, 51)
		Me.btProcessar.Text = "Processar"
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
		Me.GroupBox2.Controls.Add(Me.Label1)
		Me.GroupBox2.Controls.Add(Me.txtArquivo)
		Me.GroupBox2.Controls.Add(Me.btProcurar)
		Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(12, 64)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(760, 55)
		Me.GroupBox2.TabIndex = 1
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Arquivo de Retorno"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(18, 25)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(50, 15)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Arquivo:"
		'
		'txtArquivo
		'
		Me.txtArquivo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtArquivo.Location = New System.Drawing.Point(74, 22)
		Me.txtArquivo.Name = "txtArquivo"
		Me.txtArquivo.Size = New System.Drawing.Size(630, 23)
		Me.txtArquivo.TabIndex = 1
		'
		'btProcurar
		'
		Me.btProcurar.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btProcurar.Location = New System.Drawing.Point(710, 21)
		Me.btProcurar.Name = "btProcurar"
		Me.btProcurar.Size = New System.Drawing.Size(32, 25)
		Me.btProcurar.TabIndex = 2
		Me.btProcurar.Text = "..."
		Me.btProcurar.UseVisualStyleBackColor = True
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
		Me.GroupBox1.Text = "Ocorrências"
		'
		'lvResultado
		'
		Me.lvResultado.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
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
		Me.ColumnHeader1.Text = "Nosso Número"
		Me.ColumnHeader1.Width = 105
		'
		'ColumnHeader2
		'
		Me.ColumnHeader2.Text = "Fatura"
		Me.ColumnHeader2.Width = 60
		'
		'ColumnHeader3
		'
		Me.ColumnHeader3.Text = "Parcela"
		Me.ColumnHeader3.Width = 55
		'
		'ColumnHeader4
		'
		Me.ColumnHeader4.Text = "Sub-Parcela"
		Me.ColumnHeader4.Width = 75
		'
		'ColumnHeader5
		'
		Me.ColumnHeader5.Text = "Ocorrência"
		Me.ColumnHeader5.Width = 220
		'
		'ColumnHeader6
		'
		Me.ColumnHeader6.Text = "Valor Pago"
		Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ColumnHeader6.Width = 85
		'
		'ColumnHeader7
		'
		Me.ColumnHeader7.Text = "Situação"
		Me.ColumnHeader7.Width = 115
		'
		'frmBoletosProcessarArquivoRetorno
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
		Me.Name = "frmBoletosProcessarArquivoRetorno"
		Me.Text = "Processar Arquivo de Retorno"
		Me.ToolStripEx1.ResumeLayout(False)
		Me.ToolStripEx1.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ToolStripEx1 As FatTransmissão.NET.ToolStripEx
	Friend WithEvents btProcessar As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtArquivo As System.Windows.Forms.TextBox
	Friend WithEvents btProcurar As System.Windows.Forms.Button
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents lvResultado As System.Windows.Forms.ListView
	Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
End Class
