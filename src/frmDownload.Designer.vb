<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDownload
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
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.ProgressBarEx1 = New FatTransmissão.NET.ProgressBarEx()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(12, 9)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(396, 18)
		Me.Label1.Text = "Arquivo:"
		'
		'ProgressBarEx1
		'
		Me.ProgressBarEx1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.ProgressBarEx1.Location = New System.Drawing.Point(12, 30)
		Me.ProgressBarEx1.Name = "ProgressBarEx1"
		Me.ProgressBarEx1.Size = New System.Drawing.Size(396, 20)
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(12, 55)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(396, 18)
		'
		'frmDownload
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(420, 82)
		Me.ControlBox = False
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.ProgressBarEx1)
		Me.Controls.Add(Me.Label2)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Name = "frmDownload"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Download"
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents ProgressBarEx1 As FatTransmissão.NET.ProgressBarEx
End Class
