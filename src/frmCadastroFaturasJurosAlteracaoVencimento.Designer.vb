<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroFaturasJurosAlteracaoVencimento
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
		Me.btSalvar = New System.Windows.Forms.ToolStripButton()
		Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btLocalizar = New System.Windows.Forms.ToolStripButton()
		Me.separador2 = New System.Windows.Forms.ToolStripSeparator()
		Me.btFechar = New System.Windows.Forms.ToolStripButton()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.labelFatura = New System.Windows.Forms.Label()
		Me.txtIdFatura = New System.Windows.Forms.TextBox()
		Me.labelCliente = New System.Windows.Forms.Label()
		Me.txtCodigoOns = New System.Windows.Forms.TextBox()
		Me.txtRazaoSocial = New System.Windows.Forms.TextBox()
		Me.labelValor = New System.Windows.Forms.Label()
		Me.txtValor = New System.Windows.Forms.TextBox()
		Me.labelVencimentoAtual = New System.Windows.Forms.Label()
		Me.txtVencimentoAtual = New System.Windows.Forms.TextBox()
		Me.labelNovoVencimento = New System.Windows.Forms.Label()
		Me.dtpNovoVencimento = New System.Windows.Forms.DateTimePicker()
		Me.txtId = New System.Windows.Forms.TextBox()
		Me.tsMenuPrincipal.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'tsMenuPrincipal
		'
		Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btSalvar, Me.separador1, Me.btLocalizar, Me.separador2, Me.btFechar})
		Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
		Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
		Me.tsMenuPrincipal.Size = New System.Drawing.Size(464, 54)
		Me.tsMenuPrincipal.TabIndex = 0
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
		'btLocalizar
		'
		Me.btLocalizar.Name = "btLocalizar"
		Me.btLocalizar.Size = New System.Drawing.Size(75, 51)
		Me.btLocalizar.Text = "Localizar"
		'
		'separador2
		'
		Me.separador2.Name = "separador2"
		Me.separador2.Size = New System.Drawing.Size(6, 54)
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
		Me.GroupBox1.Controls.Add(Me.labelCliente)
		Me.GroupBox1.Controls.Add(Me.txtCodigoOns)
		Me.GroupBox1.Controls.Add(Me.txtRazaoSocial)
		Me.GroupBox1.Controls.Add(Me.labelValor)
		Me.GroupBox1.Controls.Add(Me.txtValor)
		Me.GroupBox1.Controls.Add(Me.labelVencimentoAtual)
		Me.GroupBox1.Controls.Add(Me.txtVencimentoAtual)
		Me.GroupBox1.Controls.Add(Me.labelNovoVencimento)
		Me.GroupBox1.Controls.Add(Me.dtpNovoVencimento)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(440, 131)
		Me.GroupBox1.TabIndex = 1
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Parcela da Fatura de Juros"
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
		Me.txtIdFatura.Location = New System.Drawing.Point(105, 22)
		Me.txtIdFatura.Size = New System.Drawing.Size(60, 23)
		Me.txtIdFatura.Name = "txtIdFatura"
		Me.txtIdFatura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtIdFatura.TabIndex = 2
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
		Me.txtCodigoOns.Location = New System.Drawing.Point(105, 52)
		Me.txtCodigoOns.Size = New System.Drawing.Size(60, 23)
		Me.txtCodigoOns.Name = "txtCodigoOns"
		Me.txtCodigoOns.ReadOnly = True
		Me.txtCodigoOns.TabStop = False
		Me.txtCodigoOns.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtCodigoOns.TabIndex = 3
		'
		'txtRazaoSocial
		'
		Me.txtRazaoSocial.Location = New System.Drawing.Point(171, 52)
		Me.txtRazaoSocial.Size = New System.Drawing.Size(254, 23)
		Me.txtRazaoSocial.Name = "txtRazaoSocial"
		Me.txtRazaoSocial.ReadOnly = True
		Me.txtRazaoSocial.TabStop = False
		Me.txtRazaoSocial.TabIndex = 4
		'
		'labelValor
		'
		Me.labelValor.Location = New System.Drawing.Point(18, 85)
		Me.labelValor.Name = "labelValor"
		Me.labelValor.Text = "Valor (R$):"
		Me.labelValor.AutoSize = True
		'
		'txtValor
		'
		Me.txtValor.Location = New System.Drawing.Point(105, 82)
		Me.txtValor.Size = New System.Drawing.Size(100, 23)
		Me.txtValor.Name = "txtValor"
		Me.txtValor.ReadOnly = True
		Me.txtValor.TabStop = False
		Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtValor.TabIndex = 5
		'
		'labelVencimentoAtual
		'
		Me.labelVencimentoAtual.Location = New System.Drawing.Point(230, 85)
		Me.labelVencimentoAtual.Name = "labelVencimentoAtual"
		Me.labelVencimentoAtual.Text = "Vencimento:"
		Me.labelVencimentoAtual.AutoSize = True
		'
		'txtVencimentoAtual
		'
		Me.txtVencimentoAtual.Location = New System.Drawing.Point(325, 82)
		Me.txtVencimentoAtual.Size = New System.Drawing.Size(100, 23)
		Me.txtVencimentoAtual.Name = "txtVencimentoAtual"
		Me.txtVencimentoAtual.ReadOnly = True
		Me.txtVencimentoAtual.TabStop = False
		Me.txtVencimentoAtual.TabIndex = 6
		'
		'labelNovoVencimento
		'
		Me.labelNovoVencimento.Location = New System.Drawing.Point(215, 103)
		Me.labelNovoVencimento.Name = "labelNovoVencimento"
		Me.labelNovoVencimento.Text = "Novo vencimento:"
		Me.labelNovoVencimento.AutoSize = True
		'
		'dtpNovoVencimento
		'
		Me.dtpNovoVencimento.Location = New System.Drawing.Point(325, 100)
		Me.dtpNovoVencimento.Size = New System.Drawing.Size(100, 23)
		Me.dtpNovoVencimento.Name = "dtpNovoVencimento"
		Me.dtpNovoVencimento.Format = System.Windows.Forms.DateTimePickerFormat.Short
		Me.dtpNovoVencimento.TabIndex = 7
		'
		'txtId
		'
		Me.txtId.Name = "txtId"
		Me.txtId.Visible = False
		'
		'frmCadastroFaturasJurosAlteracaoVencimento
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(464, 200)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.tsMenuPrincipal)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmCadastroFaturasJurosAlteracaoVencimento"
		Me.Text = "Alteração da Data de Vencimento de Faturas de Juros"
		Me.tsMenuPrincipal.ResumeLayout(False)
		Me.tsMenuPrincipal.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents tsMenuPrincipal As FatTransmissão.NET.ToolStripEx
	Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btLocalizar As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents labelFatura As System.Windows.Forms.Label
	Friend WithEvents txtIdFatura As System.Windows.Forms.TextBox
	Friend WithEvents labelCliente As System.Windows.Forms.Label
	Friend WithEvents txtCodigoOns As System.Windows.Forms.TextBox
	Friend WithEvents txtRazaoSocial As System.Windows.Forms.TextBox
	Friend WithEvents labelValor As System.Windows.Forms.Label
	Friend WithEvents txtValor As System.Windows.Forms.TextBox
	Friend WithEvents labelVencimentoAtual As System.Windows.Forms.Label
	Friend WithEvents txtVencimentoAtual As System.Windows.Forms.TextBox
	Friend WithEvents labelNovoVencimento As System.Windows.Forms.Label
	Friend WithEvents dtpNovoVencimento As System.Windows.Forms.DateTimePicker
	Friend WithEvents txtId As System.Windows.Forms.TextBox
End Class
