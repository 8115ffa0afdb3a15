<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroBancos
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
		Me.txtCodigo = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtNome = New System.Windows.Forms.TextBox()
		Me.chkContaPadrao = New System.Windows.Forms.CheckBox()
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
		Me.tsMenuPrincipal.Size = New System.Drawing.Size(420, 25)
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
		Me.GroupBox1.Controls.Add(Me.txtCodigo)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.txtNome)
		Me.GroupBox1.Controls.Add(Me.chkContaPadrao)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 33)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(396, 115)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Dados do Banco"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(15, 29)
		Me.Label1.Name = "Label1"
		Me.Label1.Text = "Código:"
		'
		'txtCodigo
		'
		Me.txtCodigo.Location = New System.Drawing.Point(90, 25)
		Me.txtCodigo.Name = "txtCodigo"
		Me.txtCodigo.Size = New System.Drawing.Size(100, 23)
		Me.txtCodigo.TabIndex = 0
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(15, 58)
		Me.Label2.Name = "Label2"
		Me.Label2.Text = "Nome:"
		'
		'txtNome
		'
		Me.txtNome.Location = New System.Drawing.Point(90, 54)
		Me.txtNome.Name = "txtNome"
		Me.txtNome.Size = New System.Drawing.Size(290, 23)
		Me.txtNome.TabIndex = 1
		'
		'chkContaPadrao
		'
		Me.chkContaPadrao.AutoSize = True
		Me.chkContaPadrao.Location = New System.Drawing.Point(90, 83)
		Me.chkContaPadrao.Name = "chkContaPadrao"
		Me.chkContaPadrao.Size = New System.Drawing.Size(200, 23)
		Me.chkContaPadrao.TabIndex = 2
		Me.chkContaPadrao.Text = "Banco padrão"
		'
		'frmCadastroBancos
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(420, 160)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.tsMenuPrincipal)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmCadastroBancos"
		Me.Text = "Cadastro de Bancos"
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
	Friend WithEvents txtCodigo As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtNome As System.Windows.Forms.TextBox
	Friend WithEvents chkContaPadrao As System.Windows.Forms.CheckBox
End Class
