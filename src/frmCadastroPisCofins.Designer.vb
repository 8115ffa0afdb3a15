<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroPisCofins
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
		Me.btNovo = New System.Windows.Forms.ToolStripButton()
		Me.btSalvar = New System.Windows.Forms.ToolStripButton()
		Me.btExcluir = New System.Windows.Forms.ToolStripButton()
		Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btLocalizar = New System.Windows.Forms.ToolStripButton()
		Me.separador2 = New System.Windows.Forms.ToolStripSeparator()
		Me.btFechar = New System.Windows.Forms.ToolStripButton()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cbTipo = New System.Windows.Forms.ComboBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.dtpMesAno = New System.Windows.Forms.DateTimePicker()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtAliquota = New System.Windows.Forms.TextBox()
		Me.tsMenuPrincipal.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'tsMenuPrincipal
		'
		Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNovo, Me.btSalvar, Me.btExcluir, Me.separador1, Me.btLocalizar, Me.separador2, Me.btFechar})
		Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
		Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
		Me.tsMenuPrincipal.Size = New System.Drawing.Size(320, 25)
		Me.tsMenuPrincipal.TabIndex = 1
		'
		'btNovo
		'
		Me.btNovo.Name = "btNovo"
		Me.btNovo.Text = "Novo"
		'
		'btSalvar
		'
		Me.btSalvar.Name = "btSalvar"
		Me.btSalvar.Text = "Salvar"
		'
		'btExcluir
		'
		Me.btExcluir.Name = "btExcluir"
		Me.btExcluir.Text = "Excluir"
		'
		'separador1
		'
		Me.separador1.Name = "separador1"
		'
		'btLocalizar
		'
		Me.btLocalizar.Name = "btLocalizar"
		Me.btLocalizar.Text = "Localizar"
		'
		'separador2
		'
		Me.separador2.Name = "separador2"
		'
		'btFechar
		'
		Me.btFechar.Name = "btFechar"
		Me.btFechar.Text = "Fechar"
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Controls.Add(Me.cbTipo)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.dtpMesAno)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.txtAliquota)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 33)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(296, 115)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Dados da Alíquota"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(15, 29)
		Me.Label1.Name = "Label1"
		Me.Label1.Text = "Tipo:"
		'
		'cbTipo
		'
		Me.cbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbTipo.Items.AddRange(New Object() {"PIS", "COFINS"})
		Me.cbTipo.Location = New System.Drawing.Point(100, 25)
		Me.cbTipo.Name = "cbTipo"
		Me.cbTipo.Size = New System.Drawing.Size(100, 23)
		Me.cbTipo.TabIndex = 0
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(15, 58)
		Me.Label2.Name = "Label2"
		Me.Label2.Text = "Mês/Ano:"
		'
		'dtpMesAno
		'
		Me.dtpMesAno.CustomFormat = "MM/yyyy"
		Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpMesAno.ShowUpDown = True
		Me.dtpMesAno.Location = New System.Drawing.Point(100, 54)
		Me.dtpMesAno.Name = "dtpMesAno"
		Me.dtpMesAno.Size = New System.Drawing.Size(80, 23)
		Me.dtpMesAno.TabIndex = 1
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(15, 87)
		Me.Label3.Name = "Label3"
		Me.Label3.Text = "Alíquota (%):"
		'
		'txtAliquota
		'
		Me.txtAliquota.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtAliquota.Location = New System.Drawing.Point(100, 83)
		Me.txtAliquota.Name = "txtAliquota"
		Me.txtAliquota.Size = New System.Drawing.Size(100, 23)
		Me.txtAliquota.TabIndex = 2
		'
		'frmCadastroPisCofins
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(320, 160)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.tsMenuPrincipal)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmCadastroPisCofins"
		Me.Text = "Cadastro de Alíquotas de PIS/COFINS"
		Me.tsMenuPrincipal.ResumeLayout(False)
		Me.tsMenuPrincipal.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents tsMenuPrincipal As FatTransmissão.NET.ToolStripEx
	Friend WithEvents btNovo As System.Windows.Forms.ToolStripButton
	Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
	Friend WithEvents btExcluir As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btLocalizar As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents cbTipo As System.Windows.Forms.ComboBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtAliquota As System.Windows.Forms.TextBox
End Class
