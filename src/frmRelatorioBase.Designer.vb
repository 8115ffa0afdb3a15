<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelatorioBase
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

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.tsMenuPrincipal = New FatTransmissão.NET.ToolStripEx()
		Me.btVisualizar = New System.Windows.Forms.ToolStripButton()
		Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btFechar = New System.Windows.Forms.ToolStripButton()
		Me.tsMenuPrincipal.SuspendLayout()
		Me.SuspendLayout()
		'
		'tsMenuPrincipal
		'
		Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btVisualizar, Me.separador1, Me.btFechar})
		Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
		Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
		Me.tsMenuPrincipal.Size = New System.Drawing.Size(300, 54)
		Me.tsMenuPrincipal.TabIndex = 1
		'
		'btVisualizar
		'
		Me.btVisualizar.Name = "btVisualizar"
		Me.btVisualizar.Size = New System.Drawing.Size(61, 51)
		Me.btVisualizar.Text = "Visualizar"
		Me.btVisualizar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btVisualizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
		Me.btFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'frmRelatorioBase
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(300, 54)
		Me.Controls.Add(Me.tsMenuPrincipal)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmRelatorioBase"
		Me.Text = "Relatório"
		Me.tsMenuPrincipal.ResumeLayout(False)
		Me.tsMenuPrincipal.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents tsMenuPrincipal As FatTransmissão.NET.ToolStripEx
	Friend WithEvents btVisualizar As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
End Class
