<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroFaturasJurosV2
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

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.tsMenuPrincipal = New FatTransmissão.NET.ToolStripEx()
		Me.btNova = New System.Windows.Forms.ToolStripButton()
		Me.btSalvar = New System.Windows.Forms.ToolStripButton()
		Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btCalcular = New System.Windows.Forms.ToolStripButton()
		Me.separador2 = New System.Windows.Forms.ToolStripSeparator()
		Me.btLocalizar = New System.Windows.Forms.ToolStripButton()
		Me.separador3 = New System.Windows.Forms.ToolStripSeparator()
		Me.btFechar = New System.Windows.Forms.ToolStripButton()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.labelFatura = New System.Windows.Forms.Label()
		Me.txtIdFatura = New System.Windows.Forms.TextBox()
		Me.labelMesAno = New System.Windows.Forms.Label()
		Me.dtpCompetencia = New System.Windows.Forms.DateTimePicker()
		Me.labelEmissao = New System.Windows.Forms.Label()
		Me.dtpDataEmissao = New System.Windows.Forms.DateTimePicker()
		Me.labelVencimento = New System.Windows.Forms.Label()
		Me.dtpDataVencimento = New System.Windows.Forms.DateTimePicker()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.labelFaturaRef = New System.Windows.Forms.Label()
		Me.txtIdFaturaRef = New System.Windows.Forms.TextBox()
		Me.labelParcelaRef = New System.Windows.Forms.Label()
		Me.txtIdParcelaRef = New System.Windows.Forms.TextBox()
		Me.labelSubParcelaRef = New System.Windows.Forms.Label()
		Me.txtIdSubParcelaRef = New System.Windows.Forms.TextBox()
		Me.labelCliente = New System.Windows.Forms.Label()
		Me.txtCodigoOns = New System.Windows.Forms.TextBox()
		Me.txtRazaoSocial = New System.Windows.Forms.TextBox()
		Me.labelVencimentoRef = New System.Windows.Forms.Label()
		Me.txtVencimentoRef = New System.Windows.Forms.TextBox()
		Me.labelValorRef = New System.Windows.Forms.Label()
		Me.txtValorRef = New System.Windows.Forms.TextBox()
		Me.labelPagamento = New System.Windows.Forms.Label()
		Me.dtpDataPagamento = New System.Windows.Forms.DateTimePicker()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.labelTaxaJuros = New System.Windows.Forms.Label()
		Me.txtTaxaJuros = New System.Windows.Forms.TextBox()
		Me.labelValorCorrecao = New System.Windows.Forms.Label()
		Me.txtValorCorrecao = New System.Windows.Forms.TextBox()
		Me.labelValorJuros = New System.Windows.Forms.Label()
		Me.txtValorJuros = New System.Windows.Forms.TextBox()
		Me.labelValorTotal = New System.Windows.Forms.Label()
		Me.txtValorTotal = New System.Windows.Forms.TextBox()
		Me.txtId = New System.Windows.Forms.TextBox()
		Me.txtCodigoConcessao = New System.Windows.Forms.TextBox()
		Me.tsMenuPrincipal.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.SuspendLayout()
		'
		'tsMenuPrincipal
		'
		Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNova, Me.btSalvar, Me.separador1, Me.btCalcular, Me.separador2, Me.btLocalizar, Me.separador3, Me.btFechar})
		Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
		Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
		Me.tsMenuPrincipal.Size = New System.Drawing.Size(544, 54)
		Me.tsMenuPrincipal.TabIndex = 0
		'
		'btNova
		'
		Me.btNova.Name = "btNova"
		Me.btNova.Size = New System.Drawing.Size(40, 51)
		Me.btNova.Text = "Nova"
		'
		'btSalvar
		'
		Me.btSalvar.Name = "btSalvar"
		Me.btSalvar.Size = New System.Drawing.Size(54, 51)
		Me.btSalvar.Text = "Salvar"
		'
		'separador1
		'
		Me.separador1.Name = "separador1"
		Me.separador1.Size = New System.Drawing.Size(6, 54)
		'
		'btCalcular
		'
		Me.btCalcular.Name = "btCalcular"
		Me.btCalcular.Size = New System.Drawing.Size(68, 51)
		Me.btCalcular.Text = "Calcular"
		'
		'separador2
		'
		Me.separador2.Name = "separador2"
		Me.separador2.Size = New System.Drawing.Size(6, 54)
		'
		'btLocalizar
		'
		Me.btLocalizar.Name = "btLocalizar"
		Me.btLocalizar.Size = New System.Drawing.Size(75, 51)
		Me.btLocalizar.Text = "Localizar"
		'
		'separador3
		'
		Me.separador3.Name = "separador3"
		Me.separador3.Size = New System.Drawing.Size(6, 54)
		'
		'btFechar
		'
		Me.btFechar.Name = "btFechar"
		Me.btFechar.Size = New System.Drawing.Size(54, 51)
		Me.btFechar.Text = "Fechar"
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.labelFatura)
		Me.GroupBox1.Controls.Add(Me.txtIdFatura)
		Me.GroupBox1.Controls.Add(Me.labelMesAno)
		Me.GroupBox1.Controls.Add(Me.dtpCompetencia)
		Me.GroupBox1.Controls.Add(Me.labelEmissao)
		Me.GroupBox1.Controls.Add(Me.dtpDataEmissao)
		Me.GroupBox1.Controls.Add(Me.labelVencimento)
		Me.GroupBox1.Controls.Add(Me.dtpDataVencimento)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(520, 85)
		Me.GroupBox1.TabIndex = 1
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Dados da Fatura"
		'
		'labelFatura
		'
		Me.labelFatura.Location = New System.Drawing.Point(18, 25)
		Me.labelFatura.Name = "labelFatura"
		Me.labelFatura.Text = "Fatura:"
		Me.labelFatura.AutoSize = True
		'
		'txtIdFatura
		'
		Me.txtIdFatura.Location = New System.Drawing.Point(95, 22)
		Me.txtIdFatura.Size = New System.Drawing.Size(60, 23)
		Me.txtIdFatura.Name = "txtIdFatura"
		Me.txtIdFatura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtIdFatura.TabIndex = 2
		'
		'labelMesAno
		'
		Me.labelMesAno.Location = New System.Drawing.Point(175, 25)
		Me.labelMesAno.Name = "labelMesAno"
		Me.labelMesAno.Text = "Competência:"
		Me.labelMesAno.AutoSize = True
		'
		'dtpCompetencia
		'
		Me.dtpCompetencia.Location = New System.Drawing.Point(260, 22)
		Me.dtpCompetencia.Size = New System.Drawing.Size(70, 23)
		Me.dtpCompetencia.Name = "dtpCompetencia"
		Me.dtpCompetencia.CustomFormat = "MM/yyyy"
		Me.dtpCompetencia.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpCompetencia.ShowUpDown = True
		Me.dtpCompetencia.TabIndex = 3
		'
		'labelEmissao
		'
		Me.labelEmissao.Location = New System.Drawing.Point(345, 25)
		Me.labelEmissao.Name = "labelEmissao"
		Me.labelEmissao.Text = "Emissão:"
		Me.labelEmissao.AutoSize = True
		'
		'dtpDataEmissao
		'
		Me.dtpDataEmissao.Location = New System.Drawing.Point(405, 22)
		Me.dtpDataEmissao.Size = New System.Drawing.Size(100, 23)
		Me.dtpDataEmissao.Name = "dtpDataEmissao"
		Me.dtpDataEmissao.Format = System.Windows.Forms.DateTimePickerFormat.Short
		Me.dtpDataEmissao.TabIndex = 4
		'
		'labelVencimento
		'
		Me.labelVencimento.Location = New System.Drawing.Point(330, 55)
		Me.labelVencimento.Name = "labelVencimento"
		Me.labelVencimento.Text = "Vencimento:"
		Me.labelVencimento.AutoSize = True
		'
		'dtpDataVencimento
		'
		Me.dtpDataVencimento.Location = New System.Drawing.Point(405, 52)
		Me.dtpDataVencimento.Size = New System.Drawing.Size(100, 23)
		Me.dtpDataVencimento.Name = "dtpDataVencimento"
		Me.dtpDataVencimento.Format = System.Windows.Forms.DateTimePickerFormat.Short
		Me.dtpDataVencimento.TabIndex = 5
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.labelFaturaRef)
		Me.GroupBox2.Controls.Add(Me.txtIdFaturaRef)
		Me.GroupBox2.Controls.Add(Me.labelParcelaRef)
		Me.GroupBox2.Controls.Add(Me.txtIdParcelaRef)
		Me.GroupBox2.Controls.Add(Me.labelSubParcelaRef)
		Me.GroupBox2.Controls.Add(Me.txtIdSubParcelaRef)
		Me.GroupBox2.Controls.Add(Me.labelCliente)
		Me.GroupBox2.Controls.Add(Me.txtCodigoOns)
		Me.GroupBox2.Controls.Add(Me.txtRazaoSocial)
		Me.GroupBox2.Controls.Add(Me.labelVencimentoRef)
		Me.GroupBox2.Controls.Add(Me.txtVencimentoRef)
		Me.GroupBox2.Controls.Add(Me.labelValorRef)
		Me.GroupBox2.Controls.Add(Me.txtValorRef)
		Me.GroupBox2.Controls.Add(Me.labelPagamento)
		Me.GroupBox2.Controls.Add(Me.dtpDataPagamento)
		Me.GroupBox2.Location = New System.Drawing.Point(12, 148)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(520, 115)
		Me.GroupBox2.TabIndex = 6
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Parcela em Atraso"
		'
		'labelFaturaRef
		'
		Me.labelFaturaRef.Location = New System.Drawing.Point(18, 25)
		Me.labelFaturaRef.Name = "labelFaturaRef"
		Me.labelFaturaRef.Text = "Fatura:"
		Me.labelFaturaRef.AutoSize = True
		'
		'txtIdFaturaRef
		'
		Me.txtIdFaturaRef.Location = New System.Drawing.Point(95, 22)
		Me.txtIdFaturaRef.Size = New System.Drawing.Size(60, 23)
		Me.txtIdFaturaRef.Name = "txtIdFaturaRef"
		Me.txtIdFaturaRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtIdFaturaRef.TabIndex = 7
		'
		'labelParcelaRef
		'
		Me.labelParcelaRef.Location = New System.Drawing.Point(175, 25)
		Me.labelParcelaRef.Name = "labelParcelaRef"
		Me.labelParcelaRef.Text = "Parcela:"
		Me.labelParcelaRef.AutoSize = True
		'
		'txtIdParcelaRef
		'
		Me.txtIdParcelaRef.Location = New System.Drawing.Point(230, 22)
		Me.txtIdParcelaRef.Size = New System.Drawing.Size(35, 23)
		Me.txtIdParcelaRef.Name = "txtIdParcelaRef"
		Me.txtIdParcelaRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtIdParcelaRef.TabIndex = 8
		'
		'labelSubParcelaRef
		'
		Me.labelSubParcelaRef.Location = New System.Drawing.Point(285, 25)
		Me.labelSubParcelaRef.Name = "labelSubParcelaRef"
		Me.labelSubParcelaRef.Text = "Sub-Parcela:"
		Me.labelSubParcelaRef.AutoSize = True
		'
		'txtIdSubParcelaRef
		'
		Me.txtIdSubParcelaRef.Location = New System.Drawing.Point(365, 22)
		Me.txtIdSubParcelaRef.Size = New System.Drawing.Size(35, 23)
		Me.txtIdSubParcelaRef.Name = "txtIdSubParcelaRef"
		Me.txtIdSubParcelaRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtIdSubParcelaRef.TabIndex = 9
		'
		'labelCliente
		'
		Me.labelCliente.Location = New System.Drawing.Point(18, 55)
		Me.labelCliente.Name = "labelCliente"
		Me.labelCliente.Text = "Cliente:"
		Me.labelCliente.AutoSize = True
		'
		'txtCodigoOns
		'
		Me.txtCodigoOns.Location = New System.Drawing.Point(95, 52)
		Me.txtCodigoOns.Size = New System.Drawing.Size(60, 23)
		Me.txtCodigoOns.Name = "txtCodigoOns"
		Me.txtCodigoOns.ReadOnly = True
		Me.txtCodigoOns.TabStop = False
		Me.txtCodigoOns.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtCodigoOns.TabIndex = 10
		'
		'txtRazaoSocial
		'
		Me.txtRazaoSocial.Location = New System.Drawing.Point(161, 52)
		Me.txtRazaoSocial.Size = New System.Drawing.Size(344, 23)
		Me.txtRazaoSocial.Name = "txtRazaoSocial"
		Me.txtRazaoSocial.ReadOnly = True
		Me.txtRazaoSocial.TabStop = False
		Me.txtRazaoSocial.TabIndex = 11
		'
		'labelVencimentoRef
		'
		Me.labelVencimentoRef.Location = New System.Drawing.Point(18, 85)
		Me.labelVencimentoRef.Name = "labelVencimentoRef"
		Me.labelVencimentoRef.Text = "Vencimento:"
		Me.labelVencimentoRef.AutoSize = True
		'
		'txtVencimentoRef
		'
		Me.txtVencimentoRef.Location = New System.Drawing.Point(95, 82)
		Me.txtVencimentoRef.Size = New System.Drawing.Size(80, 23)
		Me.txtVencimentoRef.Name = "txtVencimentoRef"
		Me.txtVencimentoRef.ReadOnly = True
		Me.txtVencimentoRef.TabStop = False
		Me.txtVencimentoRef.TabIndex = 12
		'
		'labelValorRef
		'
		Me.labelValorRef.Location = New System.Drawing.Point(185, 85)
		Me.labelValorRef.Name = "labelValorRef"
		Me.labelValorRef.Text = "Valor (R$):"
		Me.labelValorRef.AutoSize = True
		'
		'txtValorRef
		'
		Me.txtValorRef.Location = New System.Drawing.Point(255, 82)
		Me.txtValorRef.Size = New System.Drawing.Size(80, 23)
		Me.txtValorRef.Name = "txtValorRef"
		Me.txtValorRef.ReadOnly = True
		Me.txtValorRef.TabStop = False
		Me.txtValorRef.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtValorRef.TabIndex = 13
		'
		'labelPagamento
		'
		Me.labelPagamento.Location = New System.Drawing.Point(340, 85)
		Me.labelPagamento.Name = "labelPagamento"
		Me.labelPagamento.Text = "Pagamento:"
		Me.labelPagamento.AutoSize = True
		'
		'dtpDataPagamento
		'
		Me.dtpDataPagamento.Location = New System.Drawing.Point(405, 82)
		Me.dtpDataPagamento.Size = New System.Drawing.Size(100, 23)
		Me.dtpDataPagamento.Name = "dtpDataPagamento"
		Me.dtpDataPagamento.Format = System.Windows.Forms.DateTimePickerFormat.Short
		Me.dtpDataPagamento.TabIndex = 14
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.labelTaxaJuros)
		Me.GroupBox3.Controls.Add(Me.txtTaxaJuros)
		Me.GroupBox3.Controls.Add(Me.labelValorCorrecao)
		Me.GroupBox3.Controls.Add(Me.txtValorCorrecao)
		Me.GroupBox3.Controls.Add(Me.labelValorJuros)
		Me.GroupBox3.Controls.Add(Me.txtValorJuros)
		Me.GroupBox3.Controls.Add(Me.labelValorTotal)
		Me.GroupBox3.Controls.Add(Me.txtValorTotal)
		Me.GroupBox3.Location = New System.Drawing.Point(12, 269)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(520, 85)
		Me.GroupBox3.TabIndex = 15
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Cálculo dos Juros"
		'
		'labelTaxaJuros
		'
		Me.labelTaxaJuros.Location = New System.Drawing.Point(18, 25)
		Me.labelTaxaJuros.Name = "labelTaxaJuros"
		Me.labelTaxaJuros.Text = "Juros (% a.m.):"
		Me.labelTaxaJuros.AutoSize = True
		'
		'txtTaxaJuros
		'
		Me.txtTaxaJuros.Location = New System.Drawing.Point(115, 22)
		Me.txtTaxaJuros.Size = New System.Drawing.Size(60, 23)
		Me.txtTaxaJuros.Name = "txtTaxaJuros"
		Me.txtTaxaJuros.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtTaxaJuros.Text = "1,00"
		Me.txtTaxaJuros.TabIndex = 16
		'
		'labelValorCorrecao
		'
		Me.labelValorCorrecao.Location = New System.Drawing.Point(260, 25)
		Me.labelValorCorrecao.Name = "labelValorCorrecao"
		Me.labelValorCorrecao.Text = "Correção IGP-M (R$):"
		Me.labelValorCorrecao.AutoSize = True
		'
		'txtValorCorrecao
		'
		Me.txtValorCorrecao.Location = New System.Drawing.Point(405, 22)
		Me.txtValorCorrecao.Size = New System.Drawing.Size(100, 23)
		Me.txtValorCorrecao.Name = "txtValorCorrecao"
		Me.txtValorCorrecao.ReadOnly = True
		Me.txtValorCorrecao.TabStop = False
		Me.txtValorCorrecao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtValorCorrecao.TabIndex = 17
		'
		'labelValorJuros
		'
		Me.labelValorJuros.Location = New System.Drawing.Point(18, 55)
		Me.labelValorJuros.Name = "labelValorJuros"
		Me.labelValorJuros.Text = "Juros (R$):"
		Me.labelValorJuros.AutoSize = True
		'
		'txtValorJuros
		'
		Me.txtValorJuros.Location = New System.Drawing.Point(115, 52)
		Me.txtValorJuros.Size = New System.Drawing.Size(100, 23)
		Me.txtValorJuros.Name = "txtValorJuros"
		Me.txtValorJuros.ReadOnly = True
		Me.txtValorJuros.TabStop = False
		Me.txtValorJuros.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtValorJuros.TabIndex = 18
		'
		'labelValorTotal
		'
		Me.labelValorTotal.Location = New System.Drawing.Point(330, 55)
		Me.labelValorTotal.Name = "labelValorTotal"
		Me.labelValorTotal.Text = "Total (R$):"
		Me.labelValorTotal.AutoSize = True
		'
		'txtValorTotal
		'
		Me.txtValorTotal.Location = New System.Drawing.Point(405, 52)
		Me.txtValorTotal.Size = New System.Drawing.Size(100, 23)
		Me.txtValorTotal.Name = "txtValorTotal"
		Me.txtValorTotal.ReadOnly = True
		Me.txtValorTotal.TabStop = False
		Me.txtValorTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtValorTotal.TabIndex = 19
		'
		'txtId
		'
		Me.txtId.Name = "txtId"
		Me.txtId.Visible = False
		'
		'txtCodigoConcessao
		'
		Me.txtCodigoConcessao.Name = "txtCodigoConcessao"
		Me.txtCodigoConcessao.Visible = False
		'
		'frmCadastroFaturasJurosV2
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(544, 372)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox3)
		Me.Controls.Add(Me.tsMenuPrincipal)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmCadastroFaturasJurosV2"
		Me.Text = "Cadastro de Faturas de Juros"
		Me.tsMenuPrincipal.ResumeLayout(False)
		Me.tsMenuPrincipal.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox3.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents tsMenuPrincipal As FatTransmissão.NET.ToolStripEx
	Friend WithEvents btNova As System.Windows.Forms.ToolStripButton
	Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btCalcular As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btLocalizar As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador3 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents labelFatura As System.Windows.Forms.Label
	Friend WithEvents txtIdFatura As System.Windows.Forms.TextBox
	Friend WithEvents labelMesAno As System.Windows.Forms.Label
	Friend WithEvents dtpCompetencia As System.Windows.Forms.DateTimePicker
	Friend WithEvents labelEmissao As System.Windows.Forms.Label
	Friend WithEvents dtpDataEmissao As System.Windows.Forms.DateTimePicker
	Friend WithEvents labelVencimento As System.Windows.Forms.Label
	Friend WithEvents dtpDataVencimento As System.Windows.Forms.DateTimePicker
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents labelFaturaRef As System.Windows.Forms.Label
	Friend WithEvents txtIdFaturaRef As System.Windows.Forms.TextBox
	Friend WithEvents labelParcelaRef As System.Windows.Forms.Label
	Friend WithEvents txtIdParcelaRef As System.Windows.Forms.TextBox
	Friend WithEvents labelSubParcelaRef As System.Windows.Forms.Label
	Friend WithEvents txtIdSubParcelaRef As System.Windows.Forms.TextBox
	Friend WithEvents labelCliente As System.Windows.Forms.Label
	Friend WithEvents txtCodigoOns As System.Windows.Forms.TextBox
	Friend WithEvents txtRazaoSocial As System.Windows.Forms.TextBox
	Friend WithEvents labelVencimentoRef As System.Windows.Forms.Label
	Friend WithEvents txtVencimentoRef As System.Windows.Forms.TextBox
	Friend WithEvents labelValorRef As System.Windows.Forms.Label
	Friend WithEvents txtValorRef As System.Windows.Forms.TextBox
	Friend WithEvents labelPagamento As System.Windows.Forms.Label
	Friend WithEvents dtpDataPagamento As System.Windows.Forms.DateTimePicker
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents labelTaxaJuros As System.Windows.Forms.Label
	Friend WithEvents txtTaxaJuros As System.Windows.Forms.TextBox
	Friend WithEvents labelValorCorrecao As System.Windows.Forms.Label
	Friend WithEvents txtValorCorrecao As System.Windows.Forms.TextBox
	Friend WithEvents labelValorJuros As System.Windows.Forms.Label
	Friend WithEvents txtValorJuros As System.Windows.Forms.TextBox
	Friend WithEvents labelValorTotal As System.Windows.Forms.Label
	Friend WithEvents txtValorTotal As System.Windows.Forms.TextBox
	Friend WithEvents txtId As System.Windows.Forms.TextBox
	Friend WithEvents txtCodigoConcessao As System.Windows.Forms.TextBox
End Class
