<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroContatos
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
		Me.txtId = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtNome = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtEmail = New System.Windows.Forms.TextBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.txtEndereco = New System.Windows.Forms.TextBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.txtNumero = New System.Windows.Forms.TextBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.txtComplemento = New System.Windows.Forms.TextBox()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.txtBairro = New System.Windows.Forms.TextBox()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.txtCep = New System.Windows.Forms.TextBox()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.txtCidade = New System.Windows.Forms.TextBox()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.txtUf = New System.Windows.Forms.TextBox()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.txtCodigoOns = New System.Windows.Forms.TextBox()
		Me.btProcurarCliente = New System.Windows.Forms.Button()
		Me.txtRazaoSocial = New System.Windows.Forms.TextBox()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.cbTipo = New System.Windows.Forms.ComboBox()
		Me.Label13 = New System.Windows.Forms.Label()
		Me.cbEnviarFatura = New System.Windows.Forms.ComboBox()
		Me.lvClientes = New System.Windows.Forms.ListView()
		Me.btAdicionar = New System.Windows.Forms.Button()
		Me.btRemover = New System.Windows.Forms.Button()
		Me.tsMenuPrincipal.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'tsMenuPrincipal
		'
		Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNovo, Me.btSalvar, Me.btExcluir, Me.separador1, Me.btLocalizar, Me.separador2, Me.btFechar})
		Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
		Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
		Me.tsMenuPrincipal.TabIndex = 0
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
		Me.GroupBox1.Controls.Add(Me.txtId)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.txtNome)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.txtEmail)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.txtEndereco)
		Me.GroupBox1.Controls.Add(Me.Label5)
		Me.GroupBox1.Controls.Add(Me.txtNumero)
		Me.GroupBox1.Controls.Add(Me.Label6)
		Me.GroupBox1.Controls.Add(Me.txtComplemento)
		Me.GroupBox1.Controls.Add(Me.Label7)
		Me.GroupBox1.Controls.Add(Me.txtBairro)
		Me.GroupBox1.Controls.Add(Me.Label8)
		Me.GroupBox1.Controls.Add(Me.txtCep)
		Me.GroupBox1.Controls.Add(Me.Label9)
		Me.GroupBox1.Controls.Add(Me.txtCidade)
		Me.GroupBox1.Controls.Add(Me.Label10)
		Me.GroupBox1.Controls.Add(Me.txtUf)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(626, 250)
		Me.GroupBox1.TabIndex = 1
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Dados do Contato"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(15, 27)
		Me.Label1.Name = "Label1"
		Me.Label1.Text = "Código:"
		'
		'txtId
		'
		Me.txtId.Location = New System.Drawing.Point(160, 24)
		Me.txtId.Name = "txtId"
		Me.txtId.Size = New System.Drawing.Size(80, 23)
		Me.txtId.TabIndex = 0
		Me.txtId.ReadOnly = True
		Me.txtId.TabStop = False
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(15, 56)
		Me.Label2.Name = "Label2"
		Me.Label2.Text = "Nome:"
		'
		'txtNome
		'
		Me.txtNome.Location = New System.Drawing.Point(160, 53)
		Me.txtNome.Name = "txtNome"
		Me.txtNome.Size = New System.Drawing.Size(450, 23)
		Me.txtNome.TabIndex = 1
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(15, 85)
		Me.Label3.Name = "Label3"
		Me.Label3.Text = "E-mails (separe com ;):"
		'
		'txtEmail
		'
		Me.txtEmail.Location = New System.Drawing.Point(160, 82)
		Me.txtEmail.Name = "txtEmail"
		Me.txtEmail.Size = New System.Drawing.Size(450, 23)
		Me.txtEmail.TabIndex = 2
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(15, 114)
		Me.Label4.Name = "Label4"
		Me.Label4.Text = "Endereço:"
		'
		'txtEndereco
		'
		Me.txtEndereco.Location = New System.Drawing.Point(160, 111)
		Me.txtEndereco.Name = "txtEndereco"
		Me.txtEndereco.Size = New System.Drawing.Size(450, 23)
		Me.txtEndereco.TabIndex = 3
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(15, 143)
		Me.Label5.Name = "Label5"
		Me.Label5.Text = "Número:"
		'
		'txtNumero
		'
		Me.txtNumero.Location = New System.Drawing.Point(160, 140)
		Me.txtNumero.Name = "txtNumero"
		Me.txtNumero.Size = New System.Drawing.Size(80, 23)
		Me.txtNumero.TabIndex = 4
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(325, 143)
		Me.Label6.Name = "Label6"
		Me.Label6.Text = "Complemento:"
		'
		'txtComplemento
		'
		Me.txtComplemento.Location = New System.Drawing.Point(465, 140)
		Me.txtComplemento.Name = "txtComplemento"
		Me.txtComplemento.Size = New System.Drawing.Size(150, 23)
		Me.txtComplemento.TabIndex = 5
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(15, 172)
		Me.Label7.Name = "Label7"
		Me.Label7.Text = "Bairro:"
		'
		'txtBairro
		'
		Me.txtBairro.Location = New System.Drawing.Point(160, 169)
		Me.txtBairro.Name = "txtBairro"
		Me.txtBairro.Size = New System.Drawing.Size(150, 23)
		Me.txtBairro.TabIndex = 6
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.Location = New System.Drawing.Point(325, 172)
		Me.Label8.Name = "Label8"
		Me.Label8.Text = "CEP:"
		'
		'txtCep
		'
		Me.txtCep.Location = New System.Drawing.Point(465, 169)
		Me.txtCep.Name = "txtCep"
		Me.txtCep.Size = New System.Drawing.Size(100, 23)
		Me.txtCep.TabIndex = 7
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Location = New System.Drawing.Point(15, 201)
		Me.Label9.Name = "Label9"
		Me.Label9.Text = "Cidade:"
		'
		'txtCidade
		'
		Me.txtCidade.Location = New System.Drawing.Point(160, 198)
		Me.txtCidade.Name = "txtCidade"
		Me.txtCidade.Size = New System.Drawing.Size(150, 23)
		Me.txtCidade.TabIndex = 8
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.Location = New System.Drawing.Point(325, 201)
		Me.Label10.Name = "Label10"
		Me.Label10.Text = "UF:"
		'
		'txtUf
		'
		Me.txtUf.Location = New System.Drawing.Point(465, 198)
		Me.txtUf.Name = "txtUf"
		Me.txtUf.Size = New System.Drawing.Size(40, 23)
		Me.txtUf.TabIndex = 9
		Me.txtUf.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtUf.MaxLength = 2
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.Label11)
		Me.GroupBox2.Controls.Add(Me.txtCodigoOns)
		Me.GroupBox2.Controls.Add(Me.btProcurarCliente)
		Me.GroupBox2.Controls.Add(Me.txtRazaoSocial)
		Me.GroupBox2.Controls.Add(Me.Label12)
		Me.GroupBox2.Controls.Add(Me.cbTipo)
		Me.GroupBox2.Controls.Add(Me.Label13)
		Me.GroupBox2.Controls.Add(Me.cbEnviarFatura)
		Me.GroupBox2.Controls.Add(Me.lvClientes)
		Me.GroupBox2.Controls.Add(Me.btAdicionar)
		Me.GroupBox2.Controls.Add(Me.btRemover)
		Me.GroupBox2.Location = New System.Drawing.Point(12, 313)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(626, 195)
		Me.GroupBox2.TabIndex = 2
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Clientes do Contato"
		'
		'Label11
		'
		Me.Label11.AutoSize = True
		Me.Label11.Location = New System.Drawing.Point(15, 27)
		Me.Label11.Name = "Label11"
		Me.Label11.Text = "Código ONS:"
		'
		'txtCodigoOns
		'
		Me.txtCodigoOns.Location = New System.Drawing.Point(95, 24)
		Me.txtCodigoOns.Name = "txtCodigoOns"
		Me.txtCodigoOns.Size = New System.Drawing.Size(60, 23)
		Me.txtCodigoOns.TabIndex = 0
		'
		'btProcurarCliente
		'
		Me.btProcurarCliente.Location = New System.Drawing.Point(158, 23)
		Me.btProcurarCliente.Name = "btProcurarCliente"
		Me.btProcurarCliente.Size = New System.Drawing.Size(25, 25)
		Me.btProcurarCliente.TabIndex = 1
		Me.btProcurarCliente.Text = "..."
		'
		'txtRazaoSocial
		'
		Me.txtRazaoSocial.Location = New System.Drawing.Point(188, 24)
		Me.txtRazaoSocial.Name = "txtRazaoSocial"
		Me.txtRazaoSocial.Size = New System.Drawing.Size(170, 23)
		Me.txtRazaoSocial.TabIndex = 2
		Me.txtRazaoSocial.ReadOnly = True
		Me.txtRazaoSocial.TabStop = False
		'
		'Label12
		'
		Me.Label12.AutoSize = True
		Me.Label12.Location = New System.Drawing.Point(365, 27)
		Me.Label12.Name = "Label12"
		Me.Label12.Text = "Tipo:"
		'
		'cbTipo
		'
		Me.cbTipo.Location = New System.Drawing.Point(400, 24)
		Me.cbTipo.Name = "cbTipo"
		Me.cbTipo.Size = New System.Drawing.Size(60, 23)
		Me.cbTipo.TabIndex = 3
		Me.cbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		'
		'Label13
		'
		Me.Label13.AutoSize = True
		Me.Label13.Location = New System.Drawing.Point(467, 27)
		Me.Label13.Name = "Label13"
		Me.Label13.Text = "Enviar fatura:"
		'
		'cbEnviarFatura
		'
		Me.cbEnviarFatura.Location = New System.Drawing.Point(550, 24)
		Me.cbEnviarFatura.Name = "cbEnviarFatura"
		Me.cbEnviarFatura.Size = New System.Drawing.Size(55, 23)
		Me.cbEnviarFatura.TabIndex = 4
		Me.cbEnviarFatura.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		'
		'lvClientes
		'
		Me.lvClientes.Location = New System.Drawing.Point(15, 55)
		Me.lvClientes.Name = "lvClientes"
		Me.lvClientes.Size = New System.Drawing.Size(530, 120)
		Me.lvClientes.TabIndex = 5
		Me.lvClientes.FullRowSelect = True
		Me.lvClientes.GridLines = True
		Me.lvClientes.HideSelection = False
		Me.lvClientes.MultiSelect = False
		Me.lvClientes.View = System.Windows.Forms.View.Details
		'
		'btAdicionar
		'
		Me.btAdicionar.Location = New System.Drawing.Point(551, 55)
		Me.btAdicionar.Name = "btAdicionar"
		Me.btAdicionar.Size = New System.Drawing.Size(80, 25)
		Me.btAdicionar.TabIndex = 6
		Me.btAdicionar.Text = "Adicionar"
		'
		'btRemover
		'
		Me.btRemover.Location = New System.Drawing.Point(551, 86)
		Me.btRemover.Name = "btRemover"
		Me.btRemover.Size = New System.Drawing.Size(80, 25)
		Me.btRemover.TabIndex = 7
		Me.btRemover.Text = "Remover"
		'
		'frmCadastroContatos
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(650, 520)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.tsMenuPrincipal)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmCadastroContatos"
		Me.Text = "Cadastro de Contatos"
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
	Friend WithEvents btNovo As System.Windows.Forms.ToolStripButton
	Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
	Friend WithEvents btExcluir As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btLocalizar As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtId As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtNome As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtEmail As System.Windows.Forms.TextBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents txtEndereco As System.Windows.Forms.TextBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtNumero As System.Windows.Forms.TextBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents txtComplemento As System.Windows.Forms.TextBox
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents txtBairro As System.Windows.Forms.TextBox
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents txtCep As System.Windows.Forms.TextBox
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents txtCidade As System.Windows.Forms.TextBox
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents txtUf As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents txtCodigoOns As System.Windows.Forms.TextBox
	Friend WithEvents btProcurarCliente As System.Windows.Forms.Button
	Friend WithEvents txtRazaoSocial As System.Windows.Forms.TextBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents cbTipo As System.Windows.Forms.ComboBox
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents cbEnviarFatura As System.Windows.Forms.ComboBox
	Friend WithEvents lvClientes As System.Windows.Forms.ListView
	Friend WithEvents btAdicionar As System.Windows.Forms.Button
	Friend WithEvents btRemover As System.Windows.Forms.Button
End Class
