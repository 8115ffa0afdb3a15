<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBaixaAutomatica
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
		Me.tsMenuPrincipal = New FatTransmissão.NET.ToolStripEx()
		Me.btProcessar = New System.Windows.Forms.ToolStripButton()
		Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btFechar = New System.Windows.Forms.ToolStripButton()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.txtCaminhoPlanilha = New System.Windows.Forms.TextBox()
		Me.btLocalizarPlanilha = New System.Windows.Forms.Button()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cbAvc = New System.Windows.Forms.ComboBox()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.txtLog = New System.Windows.Forms.TextBox()
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
		Me.tsMenuPrincipal.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'tsMenuPrincipal
		'
		Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btProcessar, Me.separador1, Me.btFechar})
		Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
		Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
		Me.tsMenuPrincipal.Size = New System.Drawing.Size(592, 54)
		Me.tsMenuPrincipal.TabIndex = 2
		'
		'btProcessar
		'
		Me.btProcessar.Name = "btProcessar"
		Me.btProcessar.Size = New System.Drawing.Size(60, 51)
		Me.btProcessar.Text = "Processar"
		Me.btProcessar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'separador1
		'
		Me.separador1.Name = "separador1"
		Me.separador1.Size = New System.Drawing.Size(6, 54)
		'
		'btFechar
		'
		Me.btFechar.Name = "btFechar"
		Me.btFechar.Size = New System.Drawing.Size(46, 51)
		Me.btFechar.Text = "Fechar"
		Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.txtCaminhoPlanilha)
		Me.GroupBox1.Controls.Add(Me.btLocalizarPlanilha)
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Controls.Add(Me.cbAvc)
		Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
		Me.GroupBox1.Size = New System.Drawing.Size(568, 85)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Planilha de Baixa Automática"
		'
		'txtCaminhoPlanilha
		'
		Me.txtCaminhoPlanilha.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCaminhoPlanilha.Location = New System.Drawing.Point(18, 22)
		Me.txtCaminhoPlanilha.Name = "txtCaminhoPlanilha"
		Me.txtCaminhoPlanilha.ReadOnly = True
		Me.txtCaminhoPlanilha.Size = New System.Drawing.Size(500, 23)
		Me.txtCaminhoPlanilha.TabIndex = 0
		'
		'btLocalizarPlanilha
		'
		Me.btLocalizarPlanilha.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btLocalizarPlanilha.Location = New System.Drawing.Point(524, 21)
		Me.btLocalizarPlanilha.Name = "btLocalizarPlanilha"
		Me.btLocalizarPlanilha.Size = New System.Drawing.Size(25, 25)
		Me.btLocalizarPlanilha.TabIndex = 1
		Me.btLocalizarPlanilha.Text = "..."
		Me.btLocalizarPlanilha.UseVisualStyleBackColor = True
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(18, 55)
		Me.Label1.Name = "Label1"
		Me.Label1.Text = "Número do AVC:"
		'
		'cbAvc
		'
		Me.cbAvc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbAvc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cbAvc.Location = New System.Drawing.Point(130, 52)
		Me.cbAvc.Name = "cbAvc"
		Me.cbAvc.Size = New System.Drawing.Size(100, 23)
		Me.cbAvc.TabIndex = 2
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.txtLog)
		Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(12, 148)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
		Me.GroupBox2.Size = New System.Drawing.Size(568, 220)
		Me.GroupBox2.TabIndex = 1
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Log"
		'
		'txtLog
		'
		Me.txtLog.Dock = System.Windows.Forms.DockStyle.Fill
		Me.txtLog.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtLog.Multiline = True
		Me.txtLog.Name = "txtLog"
		Me.txtLog.ReadOnly = True
		Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtLog.TabIndex = 0
		'
		'OpenFileDialog1
		'
		Me.OpenFileDialog1.DefaultExt = "xls"
		Me.OpenFileDialog1.Filter = "Planilha do Microsoft Excel 97-2003|*.xls"
		'
		'frmBaixaAutomatica
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(592, 380)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.tsMenuPrincipal)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmBaixaAutomatica"
		Me.Text = "Baixa Automática de Parcelas (AVC)"
		Me.tsMenuPrincipal.ResumeLayout(False)
		Me.tsMenuPrincipal.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents tsMenuPrincipal As FatTransmissão.NET.ToolStripEx
	Friend WithEvents btProcessar As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents txtCaminhoPlanilha As System.Windows.Forms.TextBox
	Friend WithEvents btLocalizarPlanilha As System.Windows.Forms.Button
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents cbAvc As System.Windows.Forms.ComboBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents txtLog As System.Windows.Forms.TextBox
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
