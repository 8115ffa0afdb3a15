<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBaixaManual
	Inherits System.Windows.Forms.Form

	'Descartar substituições de formulário para limpar a lista de componentes.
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

	'Exigido pelo Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
	'Pode ser modificado usando o Windows Form Designer.  
	'Não o modifique usando o editor de códigos.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.tsMenuPrincipal = New FatTransmissão.NET.ToolStripEx()
		Me.btNova = New System.Windows.Forms.ToolStripButton()
		Me.btSalvar = New System.Windows.Forms.ToolStripButton()
		Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btLocalizar = New System.Windows.Forms.ToolStripButton()
		Me.separador2 = New System.Windows.Forms.ToolStripSeparator()
		Me.btFechar = New System.Windows.Forms.ToolStripButton()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.txtFatura = New System.Windows.Forms.TextBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtParcela = New System.Windows.Forms.TextBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtSubParcela = New System.Windows.Forms.TextBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.txtCodigoOns = New System.Windows.Forms.TextBox()
		Me.txtRazaoSocial = New System.Windows.Forms.TextBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.txtVencimento = New System.Windows.Forms.TextBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.txtValorParcela = New System.Windows.Forms.TextBox()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.txtAliquotaRetencao = New System.Windows.Forms.TextBox()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.Label8 = New System.Windows.Forms.Label()
		Me.txtValorPago = New System.Windows.Forms.TextBox()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.txtValorRetido = New System.Windows.Forms.TextBox()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.dtPagamento = New System.Windows.Forms.DateTimePicker()
		Me.Label11 = New System.Windows.Forms.Label()
		Me.cbBanco = New System.Windows.Forms.ComboBox()
		Me.chkNovaParcela = New System.Windows.Forms.CheckBox()
		Me.tsMenuPrincipal.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'tsMenuPrincipal
		'
		Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNova, Me.btSalvar, Me.separador1, Me.btLocalizar, Me.separador2, Me.btFechar})
		Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
		Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
		Me.tsMenuPrincipal.Size = New System.Drawing.Size(592, 54)
		Me.tsMenuPrincipal.TabIndex = 2
		'
		'btNova
		'
		Me.btNova.Name = "btNova"
		Me.btNova.Size = New System.Drawing.Size(39, 51)
		Me.btNova.Text = "Nova"
		Me.btNova.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'btSalvar
		'
		Me.btSalvar.Name = "btSalvar"
		Me.btSalvar.Size = New System.Drawing.Size(42, 51)
		Me.btSalvar.Text = "Salvar"
		Me.btSalvar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'separador1
		'
		Me.separador1.Name = "separador1"
		Me.separador1.Size = New System.Drawing.Size(6, 54)
		'
		'btLocalizar
		'
		Me.btLocalizar.Name = "btLocalizar"
		Me.btLocalizar.Size = New System.Drawing.Size(57, 51)
		Me.btLocalizar.Text = "Localizar"
		Me.btLocalizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'separador2
		'
		Me.separador2.Name = "separador2"
		Me.separador2.Size = New System.Drawing.Size(6, 54)
		'
		'btFechar
		'
		Me.btFechar.Name = "btFechar"
		Me.btFechar.Size = New System.Drawing.Size(46, 51)
		Me.btFechar.Text = "Fechar"
		Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Controls.Add(Me.txtFatura)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.txtParcela)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.txtSubParcela)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.txtCodigoOns)
		Me.GroupBox1.Controls.Add(Me.txtRazaoSocial)
		Me.GroupBox1.Controls.Add(Me.Label5)
		Me.GroupBox1.Controls.Add(Me.txtVencimento)
		Me.GroupBox1.Controls.Add(Me.Label6)
		Me.GroupBox1.Controls.Add(Me.txtValorParcela)
		Me.GroupBox1.Controls.Add(Me.Label7)
		Me.GroupBox1.Controls.Add(Me.txtAliquotaRetencao)
		Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
		Me.GroupBox1.Size = New System.Drawing.Size(568, 145)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Parcela"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(18, 25)
		Me.Label1.Name = "Label1"
		Me.Label1.Text = "Fatura:"
		'
		'txtFatura
		'
		Me.txtFatura.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFatura.Location = New System.Drawing.Point(110, 22)
		Me.txtFatura.Name = "txtFatura"
		Me.txtFatura.Size = New System.Drawing.Size(70, 23)
		Me.txtFatura.TabIndex = 0
		Me.txtFatura.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.Location = New System.Drawing.Point(200, 25)
		Me.Label2.Name = "Label2"
		Me.Label2.Text = "Parcela:"
		'
		'txtParcela
		'
		Me.txtParcela.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtParcela.Location = New System.Drawing.Point(260, 22)
		Me.txtParcela.Name = "txtParcela"
		Me.txtParcela.Size = New System.Drawing.Size(40, 23)
		Me.txtParcela.TabIndex = 1
		Me.txtParcela.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.Location = New System.Drawing.Point(320, 25)
		Me.Label3.Name = "Label3"
		Me.Label3.Text = "Sub-Parcela:"
		'
		'txtSubParcela
		'
		Me.txtSubParcela.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSubParcela.Location = New System.Drawing.Point(400, 22)
		Me.txtSubParcela.Name = "txtSubParcela"
		Me.txtSubParcela.Size = New System.Drawing.Size(40, 23)
		Me.txtSubParcela.TabIndex = 2
		Me.txtSubParcela.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.Location = New System.Drawing.Point(18, 56)
		Me.Label4.Name = "Label4"
		Me.Label4.Text = "Cliente:"
		'
		'txtCodigoOns
		'
		Me.txtCodigoOns.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCodigoOns.Location = New System.Drawing.Point(110, 53)
		Me.txtCodigoOns.Name = "txtCodigoOns"
		Me.txtCodigoOns.ReadOnly = True
		Me.txtCodigoOns.Size = New System.Drawing.Size(70, 23)
		Me.txtCodigoOns.TabStop = False
		Me.txtCodigoOns.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtRazaoSocial
		'
		Me.txtRazaoSocial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRazaoSocial.Location = New System.Drawing.Point(186, 53)
		Me.txtRazaoSocial.Name = "txtRazaoSocial"
		Me.txtRazaoSocial.ReadOnly = True
		Me.txtRazaoSocial.Size = New System.Drawing.Size(364, 23)
		Me.txtRazaoSocial.TabStop = False
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.Location = New System.Drawing.Point(18, 87)
		Me.Label5.Name = "Label5"
		Me.Label5.Text = "Vencimento:"
		'
		'txtVencimento
		'
		Me.txtVencimento.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtVencimento.Location = New System.Drawing.Point(110, 84)
		Me.txtVencimento.Name = "txtVencimento"
		Me.txtVencimento.ReadOnly = True
		Me.txtVencimento.Size = New System.Drawing.Size(90, 23)
		Me.txtVencimento.TabStop = False
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.Location = New System.Drawing.Point(220, 87)
		Me.Label6.Name = "Label6"
		Me.Label6.Text = "Valor da Parcela:"
		'
		'txtValorParcela
		'
		Me.txtValorParcela.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtValorParcela.Location = New System.Drawing.Point(330, 84)
		Me.txtValorParcela.Name = "txtValorParcela"
		Me.txtValorParcela.ReadOnly = True
		Me.txtValorParcela.Size = New System.Drawing.Size(110, 23)
		Me.txtValorParcela.TabStop = False
		Me.txtValorParcela.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.Location = New System.Drawing.Point(18, 118)
		Me.Label7.Name = "Label7"
		Me.Label7.Text = "Retenção (%):"
		'
		'txtAliquotaRetencao
		'
		Me.txtAliquotaRetencao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAliquotaRetencao.Location = New System.Drawing.Point(110, 115)
		Me.txtAliquotaRetencao.Name = "txtAliquotaRetencao"
		Me.txtAliquotaRetencao.ReadOnly = True
		Me.txtAliquotaRetencao.Size = New System.Drawing.Size(70, 23)
		Me.txtAliquotaRetencao.TabStop = False
		Me.txtAliquotaRetencao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.Label8)
		Me.GroupBox2.Controls.Add(Me.txtValorPago)
		Me.GroupBox2.Controls.Add(Me.Label9)
		Me.GroupBox2.Controls.Add(Me.txtValorRetido)
		Me.GroupBox2.Controls.Add(Me.Label10)
		Me.GroupBox2.Controls.Add(Me.dtPagamento)
		Me.GroupBox2.Controls.Add(Me.Label11)
		Me.GroupBox2.Controls.Add(Me.cbBanco)
		Me.GroupBox2.Controls.Add(Me.chkNovaParcela)
		Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox2.Location = New System.Drawing.Point(12, 208)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
		Me.GroupBox2.Size = New System.Drawing.Size(568, 115)
		Me.GroupBox2.TabIndex = 1
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Baixa"
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.Location = New System.Drawing.Point(18, 25)
		Me.Label8.Name = "Label8"
		Me.Label8.Text = "Valor Pago:"
		'
		'txtValorPago
		'
		Me.txtValorPago.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtValorPago.Location = New System.Drawing.Point(110, 22)
		Me.txtValorPago.Name = "txtValorPago"
		Me.txtValorPago.Size = New System.Drawing.Size(110, 23)
		Me.txtValorPago.TabIndex = 0
		Me.txtValorPago.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.Location = New System.Drawing.Point(240, 25)
		Me.Label9.Name = "Label9"
		Me.Label9.Text = "Valor Retido:"
		'
		'txtValorRetido
		'
		Me.txtValorRetido.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtValorRetido.Location = New System.Drawing.Point(330, 22)
		Me.txtValorRetido.Name = "txtValorRetido"
		Me.txtValorRetido.Size = New System.Drawing.Size(110, 23)
		Me.txtValorRetido.TabIndex = 1
		Me.txtValorRetido.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.Location = New System.Drawing.Point(18, 56)
		Me.Label10.Name = "Label10"
		Me.Label10.Text = "Pagamento:"
		'
		'dtPagamento
		'
		Me.dtPagamento.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dtPagamento.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.dtPagamento.Location = New System.Drawing.Point(110, 53)
		Me.dtPagamento.Name = "dtPagamento"
		Me.dtPagamento.Size = New System.Drawing.Size(110, 23)
		Me.dtPagamento.TabIndex = 2
		'
		'Label11
		'
		Me.Label11.AutoSize = True
		Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label11.Location = New System.Drawing.Point(240, 56)
		Me.Label11.Name = "Label11"
		Me.Label11.Text = "Banco:"
		'
		'cbBanco
		'
		Me.cbBanco.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cbBanco.Location = New System.Drawing.Point(330, 53)
		Me.cbBanco.Name = "cbBanco"
		Me.cbBanco.Size = New System.Drawing.Size(110, 23)
		Me.cbBanco.TabIndex = 3
		'
		'chkNovaParcela
		'
		Me.chkNovaParcela.AutoSize = True
		Me.chkNovaParcela.Checked = True
		Me.chkNovaParcela.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkNovaParcela.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNovaParcela.Location = New System.Drawing.Point(110, 85)
		Me.chkNovaParcela.Name = "chkNovaParcela"
		Me.chkNovaParcela.TabIndex = 4
		Me.chkNovaParcela.Text = "Gerar nova sub-parcela com a diferença paga a menor"
		Me.chkNovaParcela.UseVisualStyleBackColor = True
		'
		'frmBaixaManual
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(592, 335)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.tsMenuPrincipal)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmBaixaManual"
		Me.Text = "Baixa Manual de Parcelas"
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
	Friend WithEvents btNova As System.Windows.Forms.ToolStripButton
	Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btLocalizar As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtFatura As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtParcela As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtSubParcela As System.Windows.Forms.TextBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents txtCodigoOns As System.Windows.Forms.TextBox
	Friend WithEvents txtRazaoSocial As System.Windows.Forms.TextBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents txtVencimento As System.Windows.Forms.TextBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents txtValorParcela As System.Windows.Forms.TextBox
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents txtAliquotaRetencao As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents txtValorPago As System.Windows.Forms.TextBox
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents txtValorRetido As System.Windows.Forms.TextBox
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents dtPagamento As System.Windows.Forms.DateTimePicker
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents cbBanco As System.Windows.Forms.ComboBox
	Friend WithEvents chkNovaParcela As System.Windows.Forms.CheckBox
End Class
