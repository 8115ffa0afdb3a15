<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroClientes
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
		Me.txtCodigoOns = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtSigla = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtRazaoSocial = New System.Windows.Forms.TextBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.txtCnpj = New System.Windows.Forms.TextBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.txtInscricaoEstadual = New System.Windows.Forms.TextBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.txtInscricaoMunicipal = New System.Windows.Forms.TextBox()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.txtAliquotaRetencao = New System.Windows.Forms.TextBox()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.txtEndereco = New System.Windows.Forms.TextBox()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.txtNumero = New System.Windows.Forms.TextBox()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.txtComplemento = New System.Windows.Forms.TextBox()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.txtBairro = New System.Windows.Forms.TextBox()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.txtCep = New System.Windows.Forms.TextBox()
		Me.Label13 = New System.Windows.Forms.Label()
		Me.txtCidade = New System.Windows.Forms.TextBox()
		Me.Label14 = New System.Windows.Forms.Label()
		Me.txtUf = New System.Windows.Forms.TextBox()
		Me.Label15 = New System.Windows.Forms.Label()
		Me.txtCodCidade = New System.Windows.Forms.TextBox()
		Me.Label16 = New System.Windows.Forms.Label()
		Me.txtCodUf = New System.Windows.Forms.TextBox()
		Me.Label17 = New System.Windows.Forms.Label()
		Me.txtCodigoSamp = New System.Windows.Forms.TextBox()
		Me.Label18 = New System.Windows.Forms.Label()
		Me.txtCust = New System.Windows.Forms.TextBox()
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
		Me.GroupBox1.Controls.Add(Me.txtCodigoOns)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.txtSigla)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.txtRazaoSocial)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.txtCnpj)
		Me.GroupBox1.Controls.Add(Me.Label5)
		Me.GroupBox1.Controls.Add(Me.txtInscricaoEstadual)
		Me.GroupBox1.Controls.Add(Me.Label6)
		Me.GroupBox1.Controls.Add(Me.txtInscricaoMunicipal)
		Me.GroupBox1.Controls.Add(Me.Label7)
		Me.GroupBox1.Controls.Add(Me.txtAliquotaRetencao)
		Me.GroupBox1.Controls.Add(Me.Label8)
		Me.GroupBox1.Controls.Add(Me.txtEndereco)
		Me.GroupBox1.Controls.Add(Me.Label9)
		Me.GroupBox1.Controls.Add(Me.txtNumero)
		Me.GroupBox1.Controls.Add(Me.Label10)
		Me.GroupBox1.Controls.Add(Me.txtComplemento)
		Me.GroupBox1.Controls.Add(Me.Label11)
		Me.GroupBox1.Controls.Add(Me.txtBairro)
		Me.GroupBox1.Controls.Add(Me.Label12)
		Me.GroupBox1.Controls.Add(Me.txtCep)
		Me.GroupBox1.Controls.Add(Me.Label13)
		Me.GroupBox1.Controls.Add(Me.txtCidade)
		Me.GroupBox1.Controls.Add(Me.Label14)
		Me.GroupBox1.Controls.Add(Me.txtUf)
		Me.GroupBox1.Controls.Add(Me.Label15)
		Me.GroupBox1.Controls.Add(Me.txtCodCidade)
		Me.GroupBox1.Controls.Add(Me.Label16)
		Me.GroupBox1.Controls.Add(Me.txtCodUf)
		Me.GroupBox1.Controls.Add(Me.Label17)
		Me.GroupBox1.Controls.Add(Me.txtCodigoSamp)
		Me.GroupBox1.Controls.Add(Me.Label18)
		Me.GroupBox1.Controls.Add(Me.txtCust)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(626, 330)
		Me.GroupBox1.TabIndex = 1
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Dados do Cliente"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(15, 27)
		Me.Label1.Name = "Label1"
		Me.Label1.Text = "Código ONS:"
		'
		'txtCodigoOns
		'
		Me.txtCodigoOns.Location = New System.Drawing.Point(160, 24)
		Me.txtCodigoOns.Name = "txtCodigoOns"
		Me.txtCodigoOns.Size = New System.Drawing.Size(80, 23)
		Me.txtCodigoOns.TabIndex = 0
		Me.txtCodigoOns.MaxLength = 9
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(325, 27)
		Me.Label2.Name = "Label2"
		Me.Label2.Text = "Sigla:"
		'
		'txtSigla
		'
		Me.txtSigla.Location = New System.Drawing.Point(465, 24)
		Me.txtSigla.Name = "txtSigla"
		Me.txtSigla.Size = New System.Drawing.Size(150, 23)
		Me.txtSigla.TabIndex = 1
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(15, 56)
		Me.Label3.Name = "Label3"
		Me.Label3.Text = "Razão social:"
		'
		'txtRazaoSocial
		'
		Me.txtRazaoSocial.Location = New System.Drawing.Point(160, 53)
		Me.txtRazaoSocial.Name = "txtRazaoSocial"
		Me.txtRazaoSocial.Size = New System.Drawing.Size(450, 23)
		Me.txtRazaoSocial.TabIndex = 2
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(15, 85)
		Me.Label4.Name = "Label4"
		Me.Label4.Text = "CNPJ:"
		'
		'txtCnpj
		'
		Me.txtCnpj.Location = New System.Drawing.Point(160, 82)
		Me.txtCnpj.Name = "txtCnpj"
		Me.txtCnpj.Size = New System.Drawing.Size(150, 23)
		Me.txtCnpj.TabIndex = 3
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(325, 85)
		Me.Label5.Name = "Label5"
		Me.Label5.Text = "Inscrição estadual:"
		'
		'txtInscricaoEstadual
		'
		Me.txtInscricaoEstadual.Location = New System.Drawing.Point(465, 82)
		Me.txtInscricaoEstadual.Name = "txtInscricaoEstadual"
		Me.txtInscricaoEstadual.Size = New System.Drawing.Size(150, 23)
		Me.txtInscricaoEstadual.TabIndex = 4
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(15, 114)
		Me.Label6.Name = "Label6"
		Me.Label6.Text = "Inscrição municipal:"
		'
		'txtInscricaoMunicipal
		'
		Me.txtInscricaoMunicipal.Location = New System.Drawing.Point(160, 111)
		Me.txtInscricaoMunicipal.Name = "txtInscricaoMunicipal"
		Me.txtInscricaoMunicipal.Size = New System.Drawing.Size(150, 23)
		Me.txtInscricaoMunicipal.TabIndex = 5
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(325, 114)
		Me.Label7.Name = "Label7"
		Me.Label7.Text = "Alíquota retenção (%):"
		'
		'txtAliquotaRetencao
		'
		Me.txtAliquotaRetencao.Location = New System.Drawing.Point(465, 111)
		Me.txtAliquotaRetencao.Name = "txtAliquotaRetencao"
		Me.txtAliquotaRetencao.Size = New System.Drawing.Size(80, 23)
		Me.txtAliquotaRetencao.TabIndex = 6
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.Location = New System.Drawing.Point(15, 143)
		Me.Label8.Name = "Label8"
		Me.Label8.Text = "Endereço:"
		'
		'txtEndereco
		'
		Me.txtEndereco.Location = New System.Drawing.Point(160, 140)
		Me.txtEndereco.Name = "txtEndereco"
		Me.txtEndereco.Size = New System.Drawing.Size(450, 23)
		Me.txtEndereco.TabIndex = 7
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Location = New System.Drawing.Point(15, 172)
		Me.Label9.Name = "Label9"
		Me.Label9.Text = "Número:"
		'
		'txtNumero
		'
		Me.txtNumero.Location = New System.Drawing.Point(160, 169)
		Me.txtNumero.Name = "txtNumero"
		Me.txtNumero.Size = New System.Drawing.Size(80, 23)
		Me.txtNumero.TabIndex = 8
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.Location = New System.Drawing.Point(325, 172)
		Me.Label10.Name = "Label10"
		Me.Label10.Text = "Complemento:"
		'
		'txtComplemento
		'
		Me.txtComplemento.Location = New System.Drawing.Point(465, 169)
		Me.txtComplemento.Name = "txtComplemento"
		Me.txtComplemento.Size = New System.Drawing.Size(150, 23)
		Me.txtComplemento.TabIndex = 9
		'
		'Label11
		'
		Me.Label11.AutoSize = True
		Me.Label11.Location = New System.Drawing.Point(15, 201)
		Me.Label11.Name = "Label11"
		Me.Label11.Text = "Bairro:"
		'
		'txtBairro
		'
		Me.txtBairro.Location = New System.Drawing.Point(160, 198)
		Me.txtBairro.Name = "txtBairro"
		Me.txtBairro.Size = New System.Drawing.Size(150, 23)
		Me.txtBairro.TabIndex = 10
		'
		'Label12
		'
		Me.Label12.AutoSize = True
		Me.Label12.Location = New System.Drawing.Point(325, 201)
		Me.Label12.Name = "Label12"
		Me.Label12.Text = "CEP:"
		'
		'txtCep
		'
		Me.txtCep.Location = New System.Drawing.Point(465, 198)
		Me.txtCep.Name = "txtCep"
		Me.txtCep.Size = New System.Drawing.Size(100, 23)
		Me.txtCep.TabIndex = 11
		'
		'Label13
		'
		Me.Label13.AutoSize = True
		Me.Label13.Location = New System.Drawing.Point(15, 230)
		Me.Label13.Name = "Label13"
		Me.Label13.Text = "Cidade:"
		'
		'txtCidade
		'
		Me.txtCidade.Location = New System.Drawing.Point(160, 227)
		Me.txtCidade.Name = "txtCidade"
		Me.txtCidade.Size = New System.Drawing.Size(150, 23)
		Me.txtCidade.TabIndex = 12
		'
		'Label14
		'
		Me.Label14.AutoSize = True
		Me.Label14.Location = New System.Drawing.Point(325, 230)
		Me.Label14.Name = "Label14"
		Me.Label14.Text = "UF:"
		'
		'txtUf
		'
		Me.txtUf.Location = New System.Drawing.Point(465, 227)
		Me.txtUf.Name = "txtUf"
		Me.txtUf.Size = New System.Drawing.Size(40, 23)
		Me.txtUf.TabIndex = 13
		Me.txtUf.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
		Me.txtUf.MaxLength = 2
		'
		'Label15
		'
		Me.Label15.AutoSize = True
		Me.Label15.Location = New System.Drawing.Point(15, 259)
		Me.Label15.Name = "Label15"
		Me.Label15.Text = "Cód. município (IBGE):"
		'
		'txtCodCidade
		'
		Me.txtCodCidade.Location = New System.Drawing.Point(160, 256)
		Me.txtCodCidade.Name = "txtCodCidade"
		Me.txtCodCidade.Size = New System.Drawing.Size(80, 23)
		Me.txtCodCidade.TabIndex = 14
		Me.txtCodCidade.ReadOnly = True
		Me.txtCodCidade.TabStop = False
		'
		'Label16
		'
		Me.Label16.AutoSize = True
		Me.Label16.Location = New System.Drawing.Point(325, 259)
		Me.Label16.Name = "Label16"
		Me.Label16.Text = "Cód. UF (IBGE):"
		'
		'txtCodUf
		'
		Me.txtCodUf.Location = New System.Drawing.Point(465, 256)
		Me.txtCodUf.Name = "txtCodUf"
		Me.txtCodUf.Size = New System.Drawing.Size(40, 23)
		Me.txtCodUf.TabIndex = 15
		Me.txtCodUf.ReadOnly = True
		Me.txtCodUf.TabStop = False
		'
		'Label17
		'
		Me.Label17.AutoSize = True
		Me.Label17.Location = New System.Drawing.Point(15, 288)
		Me.Label17.Name = "Label17"
		Me.Label17.Text = "Código SAMP:"
		'
		'txtCodigoSamp
		'
		Me.txtCodigoSamp.Location = New System.Drawing.Point(160, 285)
		Me.txtCodigoSamp.Name = "txtCodigoSamp"
		Me.txtCodigoSamp.Size = New System.Drawing.Size(100, 23)
		Me.txtCodigoSamp.TabIndex = 16
		'
		'Label18
		'
		Me.Label18.AutoSize = True
		Me.Label18.Location = New System.Drawing.Point(325, 288)
		Me.Label18.Name = "Label18"
		Me.Label18.Text = "CUST:"
		'
		'txtCust
		'
		Me.txtCust.Location = New System.Drawing.Point(465, 285)
		Me.txtCust.Name = "txtCust"
		Me.txtCust.Size = New System.Drawing.Size(100, 23)
		Me.txtCust.TabIndex = 17
		'
		'frmCadastroClientes
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(650, 400)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.tsMenuPrincipal)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmCadastroClientes"
		Me.Text = "Cadastro de Clientes"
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
	Friend WithEvents txtCodigoOns As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtSigla As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtRazaoSocial As System.Windows.Forms.TextBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents txtCnpj As System.Windows.Forms.TextBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtInscricaoEstadual As System.Windows.Forms.TextBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents txtInscricaoMunicipal As System.Windows.Forms.TextBox
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents txtAliquotaRetencao As System.Windows.Forms.TextBox
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents txtEndereco As System.Windows.Forms.TextBox
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents txtNumero As System.Windows.Forms.TextBox
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents txtComplemento As System.Windows.Forms.TextBox
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents txtBairro As System.Windows.Forms.TextBox
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents txtCep As System.Windows.Forms.TextBox
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents txtCidade As System.Windows.Forms.TextBox
	Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents txtUf As System.Windows.Forms.TextBox
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents txtCodCidade As System.Windows.Forms.TextBox
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents txtCodUf As System.Windows.Forms.TextBox
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents txtCodigoSamp As System.Windows.Forms.TextBox
	Friend WithEvents Label18 As System.Windows.Forms.Label
	Friend WithEvents txtCust As System.Windows.Forms.TextBox
End Class
