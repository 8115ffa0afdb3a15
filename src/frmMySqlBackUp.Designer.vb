<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMySqlBackUp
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
		Me.btCriar = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btFechar = New System.Windows.Forms.ToolStripButton()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.txtCaminho = New System.Windows.Forms.TextBox()
		Me.ToolStripEx1.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'ToolStripEx1
		'
		Me.ToolStripEx1.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.ToolStripEx1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btCriar, Me.ToolStripSeparator1, Me.btFechar})
		Me.ToolStripEx1.Location = New System.Drawing.Point(0, 0)
		Me.ToolStripEx1.Name = "ToolStripEx1"
		Me.ToolStripEx1.Size = New System.Drawing.Size(484, 54)
		Me.ToolStripEx1.TabIndex = 1
		'
		'btCriar
		'
		Me.btCriar.Name = "btCriar"
		Me.btCriar.Size = New System.Drawing.Size(83, 51)
		Me.btCriar.Text = "Criar back-up"
		Me.btCriar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.txtCaminho)
		Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
		Me.GroupBox1.Size = New System.Drawing.Size(460, 55)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Pasta dos Back-ups"
		'
		'txtCaminho
		'
		Me.txtCaminho.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCaminho.Location = New System.Drawing.Point(18, 22)
		Me.txtCaminho.Name = "txtCaminho"
		Me.txtCaminho.ReadOnly = True
		Me.txtCaminho.Size = New System.Drawing.Size(424, 23)
		Me.txtCaminho.TabIndex = 0
		Me.txtCaminho.TabStop = False
		'
		'frmMySqlBackUp
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(484, 124)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.ToolStripEx1)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmMySqlBackUp"
		Me.Text = "Criar Back-up"
		Me.ToolStripEx1.ResumeLayout(False)
		Me.ToolStripEx1.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ToolStripEx1 As FatTransmissão.NET.ToolStripEx
	Friend WithEvents btCriar As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents txtCaminho As System.Windows.Forms.TextBox
End Class
