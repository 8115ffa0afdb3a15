<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroConcessoes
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
		Me.txtContrato = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtCodigoOns = New System.Windows.Forms.TextBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.txtDescricao = New System.Windows.Forms.TextBox()
		Me.gbFaturamento = New System.Windows.Forms.GroupBox()
		Me.lbFatDebito = New System.Windows.Forms.Label()
		Me.lbFatCredito = New System.Windows.Forms.Label()
		Me.lbFatLabel1 = New System.Windows.Forms.Label()
		Me.txtFatDebRedeBasica = New System.Windows.Forms.TextBox()
		Me.txtFatCredRedeBasica = New System.Windows.Forms.TextBox()
		Me.lbFatLabel2 = New System.Windows.Forms.Label()
		Me.txtFatDebCct = New System.Windows.Forms.TextBox()
		Me.txtFatCredCct = New System.Windows.Forms.TextBox()
		Me.lbFatLabel3 = New System.Windows.Forms.Label()
		Me.txtFatDebJuros = New System.Windows.Forms.TextBox()
		Me.txtFatCredJuros = New System.Windows.Forms.TextBox()
		Me.lbFatLabel4 = New System.Windows.Forms.Label()
		Me.txtFatDebAvulsa = New System.Windows.Forms.TextBox()
		Me.txtFatCredAvulsa = New System.Windows.Forms.TextBox()
		Me.lbFatLabel5 = New System.Windows.Forms.Label()
		Me.txtFatDebPis = New System.Windows.Forms.TextBox()
		Me.txtFatCredPis = New System.Windows.Forms.TextBox()
		Me.lbFatLabel6 = New System.Windows.Forms.Label()
		Me.txtFatDebCofins = New System.Windows.Forms.TextBox()
		Me.txtFatCredCofins = New System.Windows.Forms.TextBox()
		Me.gbArrecadacao = New System.Windows.Forms.GroupBox()
		Me.lbArrecDebito = New System.Windows.Forms.Label()
		Me.lbArrecCredito = New System.Windows.Forms.Label()
		Me.lbArrecLabel1 = New System.Windows.Forms.Label()
		Me.txtArrecCredRedeBasica = New System.Windows.Forms.TextBox()
		Me.lbArrecLabel2 = New System.Windows.Forms.Label()
		Me.txtArrecCredCct = New System.Windows.Forms.TextBox()
		Me.lbArrecLabel3 = New System.Windows.Forms.Label()
		Me.txtArrecCredJuros = New System.Windows.Forms.TextBox()
		Me.lbArrecLabel4 = New System.Windows.Forms.Label()
		Me.txtArrecCredAvulsa = New System.Windows.Forms.TextBox()
		Me.lbArrecLabel5 = New System.Windows.Forms.Label()
		Me.txtArrecDebPis = New System.Windows.Forms.TextBox()
		Me.lbArrecLabel6 = New System.Windows.Forms.Label()
		Me.txtArrecDebCofins = New System.Windows.Forms.TextBox()
		Me.lbArrecLabel7 = New System.Windows.Forms.Label()
		Me.txtArrecDebCsll = New System.Windows.Forms.TextBox()
		Me.lbArrecLabel8 = New System.Windows.Forms.Label()
		Me.txtArrecDebIrrf = New System.Windows.Forms.TextBox()
		Me.lbArrecLabel9 = New System.Windows.Forms.Label()
		Me.txtArrecDebArredPerda = New System.Windows.Forms.TextBox()
		Me.txtArrecCredArredGanho = New System.Windows.Forms.TextBox()
		Me.lbArrecLabel10 = New System.Windows.Forms.Label()
		Me.txtArrecCredDevolucao = New System.Windows.Forms.TextBox()
		Me.tsMenuPrincipal.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.gbFaturamento.SuspendLayout()
		Me.gbArrecadacao.SuspendLayout()
		Me.SuspendLayout()
		'
		'tsMenuPrincipal
		'
		Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNovo, Me.btSalvar, Me.btExcluir, Me.separador1, Me.btLocalizar, Me.separador2, Me.btFechar})
		Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
		Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
		Me.tsMenuPrincipal.Size = New System.Drawing.Size(820, 25)
		Me.tsMenuPrincipal.TabIndex = 3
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
		Me.GroupBox1.Controls.Add(Me.txtContrato)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.txtCodigoOns)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.txtDescricao)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 33)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(796, 86)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Dados da Concessão"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(15, 26)
		Me.Label1.Name = "Label1"
		Me.Label1.Text = "Código:"
		'
		'txtCodigo
		'
		Me.txtCodigo.ReadOnly = True
		Me.txtCodigo.TabStop = False
		Me.txtCodigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtCodigo.Location = New System.Drawing.Point(100, 22)
		Me.txtCodigo.Name = "txtCodigo"
		Me.txtCodigo.Size = New System.Drawing.Size(60, 23)
		Me.txtCodigo.TabIndex = 0
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(180, 26)
		Me.Label2.Name = "Label2"
		Me.Label2.Text = "Contrato:"
		'
		'txtContrato
		'
		Me.txtContrato.Location = New System.Drawing.Point(245, 22)
		Me.txtContrato.Name = "txtContrato"
		Me.txtContrato.Size = New System.Drawing.Size(150, 23)
		Me.txtContrato.TabIndex = 1
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(415, 26)
		Me.Label3.Name = "Label3"
		Me.Label3.Text = "Código ONS:"
		'
		'txtCodigoOns
		'
		Me.txtCodigoOns.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtCodigoOns.Location = New System.Drawing.Point(500, 22)
		Me.txtCodigoOns.Name = "txtCodigoOns"
		Me.txtCodigoOns.Size = New System.Drawing.Size(70, 23)
		Me.txtCodigoOns.TabIndex = 2
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(15, 55)
		Me.Label4.Name = "Label4"
		Me.Label4.Text = "Descrição:"
		'
		'txtDescricao
		'
		Me.txtDescricao.Location = New System.Drawing.Point(100, 51)
		Me.txtDescricao.Name = "txtDescricao"
		Me.txtDescricao.Size = New System.Drawing.Size(680, 23)
		Me.txtDescricao.TabIndex = 3
		'
		'gbFaturamento
		'
		Me.gbFaturamento.Controls.Add(Me.lbFatDebito)
		Me.gbFaturamento.Controls.Add(Me.lbFatCredito)
		Me.gbFaturamento.Controls.Add(Me.lbFatLabel1)
		Me.gbFaturamento.Controls.Add(Me.txtFatDebRedeBasica)
		Me.gbFaturamento.Controls.Add(Me.txtFatCredRedeBasica)
		Me.gbFaturamento.Controls.Add(Me.lbFatLabel2)
		Me.gbFaturamento.Controls.Add(Me.txtFatDebCct)
		Me.gbFaturamento.Controls.Add(Me.txtFatCredCct)
		Me.gbFaturamento.Controls.Add(Me.lbFatLabel3)
		Me.gbFaturamento.Controls.Add(Me.txtFatDebJuros)
		Me.gbFaturamento.Controls.Add(Me.txtFatCredJuros)
		Me.gbFaturamento.Controls.Add(Me.lbFatLabel4)
		Me.gbFaturamento.Controls.Add(Me.txtFatDebAvulsa)
		Me.gbFaturamento.Controls.Add(Me.txtFatCredAvulsa)
		Me.gbFaturamento.Controls.Add(Me.lbFatLabel5)
		Me.gbFaturamento.Controls.Add(Me.txtFatDebPis)
		Me.gbFaturamento.Controls.Add(Me.txtFatCredPis)
		Me.gbFaturamento.Controls.Add(Me.lbFatLabel6)
		Me.gbFaturamento.Controls.Add(Me.txtFatDebCofins)
		Me.gbFaturamento.Controls.Add(Me.txtFatCredCofins)
		Me.gbFaturamento.Location = New System.Drawing.Point(12, 125)
		Me.gbFaturamento.Name = "gbFaturamento"
		Me.gbFaturamento.Size = New System.Drawing.Size(396, 353)
		Me.gbFaturamento.TabIndex = 1
		Me.gbFaturamento.TabStop = False
		Me.gbFaturamento.Text = "Contas de Faturamento"
		'
		'lbFatDebito
		'
		Me.lbFatDebito.AutoSize = True
		Me.lbFatDebito.Location = New System.Drawing.Point(120, 22)
		Me.lbFatDebito.Name = "lbFatDebito"
		Me.lbFatDebito.Text = "Débito"
		'
		'lbFatCredito
		'
		Me.lbFatCredito.AutoSize = True
		Me.lbFatCredito.Location = New System.Drawing.Point(255, 22)
		Me.lbFatCredito.Name = "lbFatCredito"
		Me.lbFatCredito.Text = "Crédito"
		'
		'lbFatLabel1
		'
		Me.lbFatLabel1.AutoSize = True
		Me.lbFatLabel1.Location = New System.Drawing.Point(12, 46)
		Me.lbFatLabel1.Name = "lbFatLabel1"
		Me.lbFatLabel1.Text = "Rede Básica:"
		'
		'txtFatDebRedeBasica
		'
		Me.txtFatDebRedeBasica.Tag = "conta_fat_deb_rede_basica"
		Me.txtFatDebRedeBasica.Location = New System.Drawing.Point(120, 42)
		Me.txtFatDebRedeBasica.Name = "txtFatDebRedeBasica"
		Me.txtFatDebRedeBasica.Size = New System.Drawing.Size(125, 23)
		Me.txtFatDebRedeBasica.TabIndex = 0
		'
		'txtFatCredRedeBasica
		'
		Me.txtFatCredRedeBasica.Tag = "conta_fat_cred_rede_basica"
		Me.txtFatCredRedeBasica.Location = New System.Drawing.Point(255, 42)
		Me.txtFatCredRedeBasica.Name = "txtFatCredRedeBasica"
		Me.txtFatCredRedeBasica.Size = New System.Drawing.Size(125, 23)
		Me.txtFatCredRedeBasica.TabIndex = 1
		'
		'lbFatLabel2
		'
		Me.lbFatLabel2.AutoSize = True
		Me.lbFatLabel2.Location = New System.Drawing.Point(12, 75)
		Me.lbFatLabel2.Name = "lbFatLabel2"
		Me.lbFatLabel2.Text = "CCT:"
		'
		'txtFatDebCct
		'
		Me.txtFatDebCct.Tag = "conta_fat_deb_cct"
		Me.txtFatDebCct.Location = New System.Drawing.Point(120, 71)
		Me.txtFatDebCct.Name = "txtFatDebCct"
		Me.txtFatDebCct.Size = New System.Drawing.Size(125, 23)
		Me.txtFatDebCct.TabIndex = 2
		'
		'txtFatCredCct
		'
		Me.txtFatCredCct.Tag = "conta_fat_cred_cct"
		Me.txtFatCredCct.Location = New System.Drawing.Point(255, 71)
		Me.txtFatCredCct.Name = "txtFatCredCct"
		Me.txtFatCredCct.Size = New System.Drawing.Size(125, 23)
		Me.txtFatCredCct.TabIndex = 3
		'
		'lbFatLabel3
		'
		Me.lbFatLabel3.AutoSize = True
		Me.lbFatLabel3.Location = New System.Drawing.Point(12, 104)
		Me.lbFatLabel3.Name = "lbFatLabel3"
		Me.lbFatLabel3.Text = "Juros:"
		'
		'txtFatDebJuros
		'
		Me.txtFatDebJuros.Tag = "conta_fat_deb_juros"
		Me.txtFatDebJuros.Location = New System.Drawing.Point(120, 100)
		Me.txtFatDebJuros.Name = "txtFatDebJuros"
		Me.txtFatDebJuros.Size = New System.Drawing.Size(125, 23)
		Me.txtFatDebJuros.TabIndex = 4
		'
		'txtFatCredJuros
		'
		Me.txtFatCredJuros.Tag = "conta_fat_cred_juros"
		Me.txtFatCredJuros.Location = New System.Drawing.Point(255, 100)
		Me.txtFatCredJuros.Name = "txtFatCredJuros"
		Me.txtFatCredJuros.Size = New System.Drawing.Size(125, 23)
		Me.txtFatCredJuros.TabIndex = 5
		'
		'lbFatLabel4
		'
		Me.lbFatLabel4.AutoSize = True
		Me.lbFatLabel4.Location = New System.Drawing.Point(12, 133)
		Me.lbFatLabel4.Name = "lbFatLabel4"
		Me.lbFatLabel4.Text = "Avulsa:"
		'
		'txtFatDebAvulsa
		'
		Me.txtFatDebAvulsa.Tag = "conta_fat_deb_avulsa"
		Me.txtFatDebAvulsa.Location = New System.Drawing.Point(120, 129)
		Me.txtFatDebAvulsa.Name = "txtFatDebAvulsa"
		Me.txtFatDebAvulsa.Size = New System.Drawing.Size(125, 23)
		Me.txtFatDebAvulsa.TabIndex = 6
		'
		'txtFatCredAvulsa
		'
		Me.txtFatCredAvulsa.Tag = "conta_fat_cred_avulsa"
		Me.txtFatCredAvulsa.Location = New System.Drawing.Point(255, 129)
		Me.txtFatCredAvulsa.Name = "txtFatCredAvulsa"
		Me.txtFatCredAvulsa.Size = New System.Drawing.Size(125, 23)
		Me.txtFatCredAvulsa.TabIndex = 7
		'
		'lbFatLabel5
		'
		Me.lbFatLabel5.AutoSize = True
		Me.lbFatLabel5.Location = New System.Drawing.Point(12, 162)
		Me.lbFatLabel5.Name = "lbFatLabel5"
		Me.lbFatLabel5.Text = "PIS:"
		'
		'txtFatDebPis
		'
		Me.txtFatDebPis.Tag = "conta_fat_deb_pis"
		Me.txtFatDebPis.Location = New System.Drawing.Point(120, 158)
		Me.txtFatDebPis.Name = "txtFatDebPis"
		Me.txtFatDebPis.Size = New System.Drawing.Size(125, 23)
		Me.txtFatDebPis.TabIndex = 8
		'
		'txtFatCredPis
		'
		Me.txtFatCredPis.Tag = "conta_fat_cred_pis"
		Me.txtFatCredPis.Location = New System.Drawing.Point(255, 158)
		Me.txtFatCredPis.Name = "txtFatCredPis"
		Me.txtFatCredPis.Size = New System.Drawing.Size(125, 23)
		Me.txtFatCredPis.TabIndex = 9
		'
		'lbFatLabel6
		'
		Me.lbFatLabel6.AutoSize = True
		Me.lbFatLabel6.Location = New System.Drawing.Point(12, 191)
		Me.lbFatLabel6.Name = "lbFatLabel6"
		Me.lbFatLabel6.Text = "COFINS:"
		'
		'txtFatDebCofins
		'
		Me.txtFatDebCofins.Tag = "conta_fat_deb_cofins"
		Me.txtFatDebCofins.Location = New System.Drawing.Point(120, 187)
		Me.txtFatDebCofins.Name = "txtFatDebCofins"
		Me.txtFatDebCofins.Size = New System.Drawing.Size(125, 23)
		Me.txtFatDebCofins.TabIndex = 10
		'
		'txtFatCredCofins
		'
		Me.txtFatCredCofins.Tag = "conta_fat_cred_cofins"
		Me.txtFatCredCofins.Location = New System.Drawing.Point(255, 187)
		Me.txtFatCredCofins.Name = "txtFatCredCofins"
		Me.txtFatCredCofins.Size = New System.Drawing.Size(125, 23)
		Me.txtFatCredCofins.TabIndex = 11
		'
		'gbArrecadacao
		'
		Me.gbArrecadacao.Controls.Add(Me.lbArrecDebito)
		Me.gbArrecadacao.Controls.Add(Me.lbArrecCredito)
		Me.gbArrecadacao.Controls.Add(Me.lbArrecLabel1)
		Me.gbArrecadacao.Controls.Add(Me.txtArrecCredRedeBasica)
		Me.gbArrecadacao.Controls.Add(Me.lbArrecLabel2)
		Me.gbArrecadacao.Controls.Add(Me.txtArrecCredCct)
		Me.gbArrecadacao.Controls.Add(Me.lbArrecLabel3)
		Me.gbArrecadacao.Controls.Add(Me.txtArrecCredJuros)
		Me.gbArrecadacao.Controls.Add(Me.lbArrecLabel4)
		Me.gbArrecadacao.Controls.Add(Me.txtArrecCredAvulsa)
		Me.gbArrecadacao.Controls.Add(Me.lbArrecLabel5)
		Me.gbArrecadacao.Controls.Add(Me.txtArrecDebPis)
		Me.gbArrecadacao.Controls.Add(Me.lbArrecLabel6)
		Me.gbArrecadacao.Controls.Add(Me.txtArrecDebCofins)
		Me.gbArrecadacao.Controls.Add(Me.lbArrecLabel7)
		Me.gbArrecadacao.Controls.Add(Me.txtArrecDebCsll)
		Me.gbArrecadacao.Controls.Add(Me.lbArrecLabel8)
		Me.gbArrecadacao.Controls.Add(Me.txtArrecDebIrrf)
		Me.gbArrecadacao.Controls.Add(Me.lbArrecLabel9)
		Me.gbArrecadacao.Controls.Add(Me.txtArrecDebArredPerda)
		Me.gbArrecadacao.Controls.Add(Me.txtArrecCredArredGanho)
		Me.gbArrecadacao.Controls.Add(Me.lbArrecLabel10)
		Me.gbArrecadacao.Controls.Add(Me.txtArrecCredDevolucao)
		Me.gbArrecadacao.Location = New System.Drawing.Point(412, 125)
		Me.gbArrecadacao.Name = "gbArrecadacao"
		Me.gbArrecadacao.Size = New System.Drawing.Size(396, 353)
		Me.gbArrecadacao.TabIndex = 2
		Me.gbArrecadacao.TabStop = False
		Me.gbArrecadacao.Text = "Contas de Arrecadação"
		'
		'lbArrecDebito
		'
		Me.lbArrecDebito.AutoSize = True
		Me.lbArrecDebito.Location = New System.Drawing.Point(120, 22)
		Me.lbArrecDebito.Name = "lbArrecDebito"
		Me.lbArrecDebito.Text = "Débito"
		'
		'lbArrecCredito
		'
		Me.lbArrecCredito.AutoSize = True
		Me.lbArrecCredito.Location = New System.Drawing.Point(255, 22)
		Me.lbArrecCredito.Name = "lbArrecCredito"
		Me.lbArrecCredito.Text = "Crédito"
		'
		'lbArrecLabel1
		'
		Me.lbArrecLabel1.AutoSize = True
		Me.lbArrecLabel1.Location = New System.Drawing.Point(12, 46)
		Me.lbArrecLabel1.Name = "lbArrecLabel1"
		Me.lbArrecLabel1.Text = "Rede Básica:"
		'
		'txtArrecCredRedeBasica
		'
		Me.txtArrecCredRedeBasica.Tag = "conta_arrec_cred_rede_basica"
		Me.txtArrecCredRedeBasica.Location = New System.Drawing.Point(255, 42)
		Me.txtArrecCredRedeBasica.Name = "txtArrecCredRedeBasica"
		Me.txtArrecCredRedeBasica.Size = New System.Drawing.Size(125, 23)
		Me.txtArrecCredRedeBasica.TabIndex = 0
		'
		'lbArrecLabel2
		'
		Me.lbArrecLabel2.AutoSize = True
		Me.lbArrecLabel2.Location = New System.Drawing.Point(12, 75)
		Me.lbArrecLabel2.Name = "lbArrecLabel2"
		Me.lbArrecLabel2.Text = "CCT:"
		'
		'txtArrecCredCct
		'
		Me.txtArrecCredCct.Tag = "conta_arrec_cred_cct"
		Me.txtArrecCredCct.Location = New System.Drawing.Point(255, 71)
		Me.txtArrecCredCct.Name = "txtArrecCredCct"
		Me.txtArrecCredCct.Size = New System.Drawing.Size(125, 23)
		Me.txtArrecCredCct.TabIndex = 1
		'
		'lbArrecLabel3
		'
		Me.lbArrecLabel3.AutoSize = True
		Me.lbArrecLabel3.Location = New System.Drawing.Point(12, 104)
		Me.lbArrecLabel3.Name = "lbArrecLabel3"
		Me.lbArrecLabel3.Text = "Juros:"
		'
		'txtArrecCredJuros
		'
		Me.txtArrecCredJuros.Tag = "conta_arrec_cred_juros"
		Me.txtArrecCredJuros.Location = New System.Drawing.Point(255, 100)
		Me.txtArrecCredJuros.Name = "txtArrecCredJuros"
		Me.txtArrecCredJuros.Size = New System.Drawing.Size(125, 23)
		Me.txtArrecCredJuros.TabIndex = 2
		'
		'lbArrecLabel4
		'
		Me.lbArrecLabel4.AutoSize = True
		Me.lbArrecLabel4.Location = New System.Drawing.Point(12, 133)
		Me.lbArrecLabel4.Name = "lbArrecLabel4"
		Me.lbArrecLabel4.Text = "Avulsa:"
		'
		'txtArrecCredAvulsa
		'
		Me.txtArrecCredAvulsa.Tag = "conta_arrec_cred_avulsa"
		Me.txtArrecCredAvulsa.Location = New System.Drawing.Point(255, 129)
		Me.txtArrecCredAvulsa.Name = "txtArrecCredAvulsa"
		Me.txtArrecCredAvulsa.Size = New System.Drawing.Size(125, 23)
		Me.txtArrecCredAvulsa.TabIndex = 3
		'
		'lbArrecLabel5
		'
		Me.lbArrecLabel5.AutoSize = True
		Me.lbArrecLabel5.Location = New System.Drawing.Point(12, 162)
		Me.lbArrecLabel5.Name = "lbArrecLabel5"
		Me.lbArrecLabel5.Text = "PIS:"
		'
		'txtArrecDebPis
		'
		Me.txtArrecDebPis.Tag = "conta_arrec_deb_pis"
		Me.txtArrecDebPis.Location = New System.Drawing.Point(120, 158)
		Me.txtArrecDebPis.Name = "txtArrecDebPis"
		Me.txtArrecDebPis.Size = New System.Drawing.Size(125, 23)
		Me.txtArrecDebPis.TabIndex = 4
		'
		'lbArrecLabel6
		'
		Me.lbArrecLabel6.AutoSize = True
		Me.lbArrecLabel6.Location = New System.Drawing.Point(12, 191)
		Me.lbArrecLabel6.Name = "lbArrecLabel6"
		Me.lbArrecLabel6.Text = "COFINS:"
		'
		'txtArrecDebCofins
		'
		Me.txtArrecDebCofins.Tag = "conta_arrec_deb_cofins"
		Me.txtArrecDebCofins.Location = New System.Drawing.Point(120, 187)
		Me.txtArrecDebCofins.Name = "txtArrecDebCofins"
		Me.txtArrecDebCofins.Size = New System.Drawing.Size(125, 23)
		Me.txtArrecDebCofins.TabIndex = 5
		'
		'lbArrecLabel7
		'
		Me.lbArrecLabel7.AutoSize = True
		Me.lbArrecLabel7.Location = New System.Drawing.Point(12, 220)
		Me.lbArrecLabel7.Name = "lbArrecLabel7"
		Me.lbArrecLabel7.Text = "CSLL:"
		'
		'txtArrecDebCsll
		'
		Me.txtArrecDebCsll.Tag = "conta_arrec_deb_csll"
		Me.txtArrecDebCsll.Location = New System.Drawing.Point(120, 216)
		Me.txtArrecDebCsll.Name = "txtArrecDebCsll"
		Me.txtArrecDebCsll.Size = New System.Drawing.Size(125, 23)
		Me.txtArrecDebCsll.TabIndex = 6
		'
		'lbArrecLabel8
		'
		Me.lbArrecLabel8.AutoSize = True
		Me.lbArrecLabel8.Location = New System.Drawing.Point(12, 249)
		Me.lbArrecLabel8.Name = "lbArrecLabel8"
		Me.lbArrecLabel8.Text = "IRRF:"
		'
		'txtArrecDebIrrf
		'
		Me.txtArrecDebIrrf.Tag = "conta_arrec_deb_irrf"
		Me.txtArrecDebIrrf.Location = New System.Drawing.Point(120, 245)
		Me.txtArrecDebIrrf.Name = "txtArrecDebIrrf"
		Me.txtArrecDebIrrf.Size = New System.Drawing.Size(125, 23)
		Me.txtArrecDebIrrf.TabIndex = 7
		'
		'lbArrecLabel9
		'
		Me.lbArrecLabel9.AutoSize = True
		Me.lbArrecLabel9.Location = New System.Drawing.Point(12, 278)
		Me.lbArrecLabel9.Name = "lbArrecLabel9"
		Me.lbArrecLabel9.Text = "Arredondamento:"
		'
		'txtArrecDebArredPerda
		'
		Me.txtArrecDebArredPerda.Tag = "conta_arrec_deb_arred_perda"
		Me.txtArrecDebArredPerda.Location = New System.Drawing.Point(120, 274)
		Me.txtArrecDebArredPerda.Name = "txtArrecDebArredPerda"
		Me.txtArrecDebArredPerda.Size = New System.Drawing.Size(125, 23)
		Me.txtArrecDebArredPerda.TabIndex = 8
		'
		'txtArrecCredArredGanho
		'
		Me.txtArrecCredArredGanho.Tag = "conta_arrec_cred_arred_ganho"
		Me.txtArrecCredArredGanho.Location = New System.Drawing.Point(255, 274)
		Me.txtArrecCredArredGanho.Name = "txtArrecCredArredGanho"
		Me.txtArrecCredArredGanho.Size = New System.Drawing.Size(125, 23)
		Me.txtArrecCredArredGanho.TabIndex = 9
		'
		'lbArrecLabel10
		'
		Me.lbArrecLabel10.AutoSize = True
		Me.lbArrecLabel10.Location = New System.Drawing.Point(12, 307)
		Me.lbArrecLabel10.Name = "lbArrecLabel10"
		Me.lbArrecLabel10.Text = "Devolução:"
		'
		'txtArrecCredDevolucao
		'
		Me.txtArrecCredDevolucao.Tag = "conta_arrec_cred_devolucao"
		Me.txtArrecCredDevolucao.Location = New System.Drawing.Point(255, 303)
		Me.txtArrecCredDevolucao.Name = "txtArrecCredDevolucao"
		Me.txtArrecCredDevolucao.Size = New System.Drawing.Size(125, 23)
		Me.txtArrecCredDevolucao.TabIndex = 10
		'
		'frmCadastroConcessoes
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(820, 490)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.gbFaturamento)
		Me.Controls.Add(Me.gbArrecadacao)
		Me.Controls.Add(Me.tsMenuPrincipal)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmCadastroConcessoes"
		Me.Text = "Cadastro de Concessões"
		Me.tsMenuPrincipal.ResumeLayout(False)
		Me.tsMenuPrincipal.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.gbFaturamento.ResumeLayout(False)
		Me.gbFaturamento.PerformLayout()
		Me.gbArrecadacao.ResumeLayout(False)
		Me.gbArrecadacao.PerformLayout()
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
	Friend WithEvents txtContrato As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtCodigoOns As System.Windows.Forms.TextBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents txtDescricao As System.Windows.Forms.TextBox
	Friend WithEvents gbFaturamento As System.Windows.Forms.GroupBox
	Friend WithEvents lbFatDebito As System.Windows.Forms.Label
	Friend WithEvents lbFatCredito As System.Windows.Forms.Label
	Friend WithEvents lbFatLabel1 As System.Windows.Forms.Label
	Friend WithEvents txtFatDebRedeBasica As System.Windows.Forms.TextBox
	Friend WithEvents txtFatCredRedeBasica As System.Windows.Forms.TextBox
	Friend WithEvents lbFatLabel2 As System.Windows.Forms.Label
	Friend WithEvents txtFatDebCct As System.Windows.Forms.TextBox
	Friend WithEvents txtFatCredCct As System.Windows.Forms.TextBox
	Friend WithEvents lbFatLabel3 As System.Windows.Forms.Label
	Friend WithEvents txtFatDebJuros As System.Windows.Forms.TextBox
	Friend WithEvents txtFatCredJuros As System.Windows.Forms.TextBox
	Friend WithEvents lbFatLabel4 As System.Windows.Forms.Label
	Friend WithEvents txtFatDebAvulsa As System.Windows.Forms.TextBox
	Friend WithEvents txtFatCredAvulsa As System.Windows.Forms.TextBox
	Friend WithEvents lbFatLabel5 As System.Windows.Forms.Label
	Friend WithEvents txtFatDebPis As System.Windows.Forms.TextBox
	Friend WithEvents txtFatCredPis As System.Windows.Forms.TextBox
	Friend WithEvents lbFatLabel6 As System.Windows.Forms.Label
	Friend WithEvents txtFatDebCofins As System.Windows.Forms.TextBox
	Friend WithEvents txtFatCredCofins As System.Windows.Forms.TextBox
	Friend WithEvents gbArrecadacao As System.Windows.Forms.GroupBox
	Friend WithEvents lbArrecDebito As System.Windows.Forms.Label
	Friend WithEvents lbArrecCredito As System.Windows.Forms.Label
	Friend WithEvents lbArrecLabel1 As System.Windows.Forms.Label
	Friend WithEvents txtArrecCredRedeBasica As System.Windows.Forms.TextBox
	Friend WithEvents lbArrecLabel2 As System.Windows.Forms.Label
	Friend WithEvents txtArrecCredCct As System.Windows.Forms.TextBox
	Friend WithEvents lbArrecLabel3 As System.Windows.Forms.Label
	Friend WithEvents txtArrecCredJuros As System.Windows.Forms.TextBox
	Friend WithEvents lbArrecLabel4 As System.Windows.Forms.Label
	Friend WithEvents txtArrecCredAvulsa As System.Windows.Forms.TextBox
	Friend WithEvents lbArrecLabel5 As System.Windows.Forms.Label
	Friend WithEvents txtArrecDebPis As System.Windows.Forms.TextBox
	Friend WithEvents lbArrecLabel6 As System.Windows.Forms.Label
	Friend WithEvents txtArrecDebCofins As System.Windows.Forms.TextBox
	Friend WithEvents lbArrecLabel7 As System.Windows.Forms.Label
	Friend WithEvents txtArrecDebCsll As System.Windows.Forms.TextBox
	Friend WithEvents lbArrecLabel8 As System.Windows.Forms.Label
	Friend WithEvents txtArrecDebIrrf As System.Windows.Forms.TextBox
	Friend WithEvents lbArrecLabel9 As System.Windows.Forms.Label
	Friend WithEvents txtArrecDebArredPerda As System.Windows.Forms.TextBox
	Friend WithEvents txtArrecCredArredGanho As System.Windows.Forms.TextBox
	Friend WithEvents lbArrecLabel10 As System.Windows.Forms.Label
	Friend WithEvents txtArrecCredDevolucao As System.Windows.Forms.TextBox
End Class
