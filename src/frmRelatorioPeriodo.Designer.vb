<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRelatorioPeriodo
	Inherits FatTransmissão.NET.frmRelatorioBase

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
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.dtInicial = New System.Windows.Forms.DateTimePicker()
		Me.lblAteh = New System.Windows.Forms.Label()
		Me.dtFinal = New System.Windows.Forms.DateTimePicker()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.dtInicial)
		Me.GroupBox1.Controls.Add(Me.lblAteh)
		Me.GroupBox1.Controls.Add(Me.dtFinal)
		Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(376, 55)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Período"
		'
		'dtInicial
		'
		Me.dtInicial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtInicial.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtInicial.Location = New System.Drawing.Point(18, 22)
		Me.dtInicial.Name = "dtInicial"
		Me.dtInicial.Size = New System.Drawing.Size(95, 23)
		Me.dtInicial.TabIndex = 0
		'
		'lblAteh
		'
		Me.lblAteh.AutoSize = True
		Me.lblAteh.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAteh.Location = New System.Drawing.Point(127, 25)
		Me.lblAteh.Name = "lblAteh"
		Me.lblAteh.Size = New System.Drawing.Size(23, 15)
		Me.lblAteh.TabIndex = 1
		Me.lblAteh.Text = "até"
		'
		'dtFinal
		'
		Me.dtFinal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtFinal.Location = New System.Drawing.Point(164, 22)
		Me.dtFinal.Name = "dtFinal"
		Me.dtFinal.Size = New System.Drawing.Size(95, 23)
		Me.dtFinal.TabIndex = 2
		'
		'frmRelatorioPeriodo
		'
		Me.ClientSize = New System.Drawing.Size(400, 124)
		Me.Controls.Add(Me.GroupBox1)
		Me.Name = "frmRelatorioPeriodo"
		Me.Controls.SetChildIndex(Me.GroupBox1, 0)
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents dtInicial As System.Windows.Forms.DateTimePicker
	Friend WithEvents lblAteh As System.Windows.Forms.Label
	Friend WithEvents dtFinal As System.Windows.Forms.DateTimePicker
End Class
