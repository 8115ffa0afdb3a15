<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMySqlRestore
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
		Me.btRestaurar = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btFechar = New System.Windows.Forms.ToolStripButton()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.lvBackups = New System.Windows.Forms.ListView()
		Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.ToolStripEx1.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'ToolStripEx1
		'
		Me.ToolStripEx1.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.ToolStripEx1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btRestaurar, Me.ToolStripSeparator1, Me.btFechar})
		Me.ToolStripEx1.Location = New System.Drawing.Point(0, 0)
		Me.ToolStripEx1.Name = "ToolStripEx1"
		Me.ToolStripEx1.Size = New System.Drawing.Size(684, 54)
		Me.ToolStripEx1.TabIndex = 1
		'
		'btRestaurar
		'
		Me.btRestaurar.Name = "btRestaurar"
		Me.btRestaurar.Size = New System.Drawing.Size(60, 51)
		Me.btRestaurar.Text = "Restaurar"
		Me.btRestaurar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
		Me.GroupBox1.Controls.Add(Me.lvBackups)
		Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(660, 300)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Back-ups Registrados"
		'
		'lvBackups
		'
		Me.lvBackups.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
		Me.lvBackups.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lvBackups.FullRowSelect = True
		Me.lvBackups.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.lvBackups.HideSelection = False
		Me.lvBackups.Location = New System.Drawing.Point(18, 22)
		Me.lvBackups.MultiSelect = False
		Me.lvBackups.Name = "lvBackups"
		Me.lvBackups.Size = New System.Drawing.Size(624, 266)
		Me.lvBackups.TabIndex = 0
		Me.lvBackups.UseCompatibleStateImageBehavior = False
		Me.lvBackups.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Text = "Data"
		Me.ColumnHeader1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.ColumnHeader1.Width = 80
		'
		'ColumnHeader2
		'
		Me.ColumnHeader2.Text = "Hora"
		Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.ColumnHeader2.Width = 65
		'
		'ColumnHeader3
		'
		Me.ColumnHeader3.Text = "Banco de Dados"
		Me.ColumnHeader3.Width = 110
		'
		'ColumnHeader4
		'
		Me.ColumnHeader4.Text = "Arquivo"
		Me.ColumnHeader4.Width = 220
		'
		'ColumnHeader5
		'
		Me.ColumnHeader5.Text = "Usuário"
		Me.ColumnHeader5.Width = 125
		'
		'frmMySqlRestore
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(684, 369)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.ToolStripEx1)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmMySqlRestore"
		Me.Text = "Restaurar Back-up"
		Me.ToolStripEx1.ResumeLayout(False)
		Me.ToolStripEx1.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents ToolStripEx1 As FatTransmissão.NET.ToolStripEx
	Friend WithEvents btRestaurar As System.Windows.Forms.ToolStripButton
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents lvBackups As System.Windows.Forms.ListView
	Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
End Class
