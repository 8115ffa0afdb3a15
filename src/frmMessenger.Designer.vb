<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMessenger
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer. 
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMessenger))
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.btSalvar = New System.Windows.Forms.Button
		Me.btNovo = New System.Windows.Forms.Button
		Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
		Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
		Me.lvMsg = New System.Windows.Forms.ListView
		Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
		Me.RichTextBox1 = New System.Windows.Forms.RichTextBox
		Me.ListView1 = New System.Windows.Forms.ListView
		Me.Panel1.SuspendLayout()
		Me.SplitContainer1.Panel1.SuspendLayout()
		Me.SplitContainer1.Panel2.SuspendLayout()
		Me.SplitContainer1.SuspendLayout()
		Me.SplitContainer2.Panel1.SuspendLayout()
		Me.SplitContainer2.Panel2.SuspendLayout()
		Me.SplitContainer2.SuspendLayout()
		Me.SuspendLayout()
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.SystemColors.Control
		Me.Panel1.Controls.Add(Me.btSalvar)
		Me.Panel1.Controls.Add(Me.btNovo)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Padding = New System.Windows.Forms.Padding(1)
		Me.Panel1.Size = New System.Drawing.Size(784, 42)
		Me.Panel1.TabIndex = 7
		'
		'btSalvar
		'
		Me.btSalvar.BackColor = System.Drawing.SystemColors.Control
		Me.btSalvar.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
		Me.btSalvar.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.btSalvar.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.btSalvar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btSalvar.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btSalvar.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btSalvar.Image = CType(resources.GetObject("btSalvar.Image"), System.Drawing.Image)
		Me.btSalvar.Location = New System.Drawing.Point(101, 1)
		Me.btSalvar.Name = "btSalvar"
		Me.btSalvar.Size = New System.Drawing.Size(100, 40)
		Me.btSalvar.TabIndex = 1
		Me.btSalvar.Text = " Nova Msg"
		Me.btSalvar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.btSalvar.UseVisualStyleBackColor = False
		'
		'btNovo
		'
		Me.btNovo.BackColor = System.Drawing.SystemColors.Control
		Me.btNovo.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
		Me.btNovo.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.btNovo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.btNovo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btNovo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btNovo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btNovo.Image = CType(resources.GetObject("btNovo.Image"), System.Drawing.Image)
		Me.btNovo.Location = New System.Drawing.Point(1, 1)
		Me.btNovo.Name = "btNovo"
		Me.btNovo.Size = New System.Drawing.Size(100, 40)
		Me.btNovo.TabIndex = 0
		Me.btNovo.Text = " Receber"
		Me.btNovo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.btNovo.UseVisualStyleBackColor = False
		'
		'SplitContainer1
		'
		Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
		Me.SplitContainer1.Location = New System.Drawing.Point(0, 42)
		Me.SplitContainer1.Name = "SplitContainer1"
		Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
		'
		'SplitContainer1.Panel1
		'
		Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
		'
		'SplitContainer1.Panel2
		'
		Me.SplitContainer1.Panel2.Controls.Add(Me.RichTextBox1)
		Me.SplitContainer1.Size = New System.Drawing.Size(784, 520)
		Me.SplitContainer1.SplitterDistance = 261
		Me.SplitContainer1.TabIndex = 8
		'
		'SplitContainer2
		'
		Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
		Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
		Me.SplitContainer2.Name = "SplitContainer2"
		'
		'SplitContainer2.Panel1
		'
		Me.SplitContainer2.Panel1.Controls.Add(Me.ListView1)
		'
		'SplitContainer2.Panel2
		'
		Me.SplitContainer2.Panel2.Controls.Add(Me.lvMsg)
		Me.SplitContainer2.Size = New System.Drawing.Size(784, 261)
		Me.SplitContainer2.SplitterDistance = 261
		Me.SplitContainer2.TabIndex = 0
		'
		'lvMsg
		'
		Me.lvMsg.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
		Me.lvMsg.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lvMsg.FullRowSelect = True
		Me.lvMsg.HideSelection = False
		Me.lvMsg.Location = New System.Drawing.Point(0, 0)
		Me.lvMsg.Name = "lvMsg"
		Me.lvMsg.Size = New System.Drawing.Size(519, 261)
		Me.lvMsg.TabIndex = 1
		Me.lvMsg.UseCompatibleStateImageBehavior = False
		Me.lvMsg.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Text = "Id"
		Me.ColumnHeader1.Width = 59
		'
		'ColumnHeader2
		'
		Me.ColumnHeader2.Text = "Assunto"
		Me.ColumnHeader2.Width = 300
		'
		'ColumnHeader3
		'
		Me.ColumnHeader3.Text = "De"
		Me.ColumnHeader3.Width = 250
		'
		'ColumnHeader4
		'
		Me.ColumnHeader4.Text = "Data"
		Me.ColumnHeader4.Width = 130
		'
		'RichTextBox1
		'
		Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.RichTextBox1.Location = New System.Drawing.Point(0, 0)
		Me.RichTextBox1.Name = "RichTextBox1"
		Me.RichTextBox1.Size = New System.Drawing.Size(784, 255)
		Me.RichTextBox1.TabIndex = 0
		Me.RichTextBox1.Text = ""
		'
		'ListView1
		'
		Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.ListView1.Location = New System.Drawing.Point(0, 0)
		Me.ListView1.Name = "ListView1"
		Me.ListView1.Size = New System.Drawing.Size(261, 261)
		Me.ListView1.TabIndex = 0
		Me.ListView1.UseCompatibleStateImageBehavior = False
		Me.ListView1.View = System.Windows.Forms.View.Details
		'
		'frmMessenger
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(784, 562)
		Me.Controls.Add(Me.SplitContainer1)
		Me.Controls.Add(Me.Panel1)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Name = "frmMessenger"
		Me.Text = "Mensageiro"
		Me.Panel1.ResumeLayout(False)
		Me.SplitContainer1.Panel1.ResumeLayout(False)
		Me.SplitContainer1.Panel2.ResumeLayout(False)
		Me.SplitContainer1.ResumeLayout(False)
		Me.SplitContainer2.Panel1.ResumeLayout(False)
		Me.SplitContainer2.Panel2.ResumeLayout(False)
		Me.SplitContainer2.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents btSalvar As System.Windows.Forms.Button
	Friend WithEvents btNovo As System.Windows.Forms.Button
	Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
	Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
	Friend WithEvents ListView1 As System.Windows.Forms.ListView
	Friend WithEvents lvMsg As System.Windows.Forms.ListView
	Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
	Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
#End Region
End Class
