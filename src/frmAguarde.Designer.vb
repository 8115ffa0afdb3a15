<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAguarde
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
		Me.lbMensagem = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'lbMensagem
		'
		Me.lbMensagem.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lbMensagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
		Me.lbMensagem.Name = "lbMensagem"
		Me.lbMensagem.Text = "Aguarde! Processando..."
		Me.lbMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'frmAguarde
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(340, 80)
		Me.ControlBox = False
		Me.Controls.Add(Me.lbMensagem)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Name = "frmAguarde"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Fat-T"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents lbMensagem As System.Windows.Forms.Label
End Class
