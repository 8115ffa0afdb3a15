<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIntegracaoContabilidadeEstorno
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
		Me.btAnalisar = New System.Windows.Forms.ToolStripButton()
		Me.btEstornar = New System.Windows.Forms.ToolStripButton()
		Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btFechar = New System.Windows.Forms.ToolStripButton()
		Me.gbTipo = New System.Windows.Forms.GroupBox()
		Me.rbRecebimento = New System.Windows.Forms.RadioButton()
		Me.rbFaturamento = New System.Windows.Forms.RadioButton()
		Me.gbPeriodo = New System.Windows.Forms.GroupBox()
		Me.dtpCompetencia = New System.Windows.Forms.DateTimePicker()
		Me.dtInicial = New System.Windows.Forms.DateTimePicker()
		Me.lblAteh = New System.Windows.Forms.Label()
		Me.dtFinal = New System.Windows.Forms.DateTimePicker()
		Me.gbArquivo = New System.Windows.Forms.GroupBox()
		Me.txtArquivo = New System.Windows.Forms.TextBox()
		Me.gbLanctos = New System.Windows.Forms.GroupBox()
		Me.lvLanctos = New System.Windows.Forms.ListView()
		Me.colCliente = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.colSigla = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.colFatura = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.colParcela = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.colSubParcela = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.colValor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.colData = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.colTipo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.lblMarcar = New System.Windows.Forms.Label()
		Me.llMarcarTodos = New System.Windows.Forms.LinkLabel()
		Me.llMarcarNenhum = New System.Windows.Forms.LinkLabel()
		Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
		Me.tsMenuPrincipal.SuspendLayout()
		Me.gbTipo.SuspendLayout()
		Me.gbPeriodo.SuspendLayout()
		Me.gbArquivo.SuspendLayout()
		Me.gbLanctos.SuspendLayout()
		Me.SuspendLayout()
		'
		'tsMenuPrincipal
		'
		Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btAnalisar, Me.btEstornar, Me.separador1, Me.btFechar})
		Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
		Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
		Me.tsMenuPrincipal.Size = New System.Drawing.Size(784, 25)
		Me.tsMenuPrincipal.TabIndex = 0
		'
		'btAnalisar
		'
		Me.btAnalisar.Name = "btAnalisar"
		Me.btAnalisar.Text = "Analisar"
		Me.btAnalisar.ToolTipText = "Analisar (F5)"
		'
		'btEstornar
		'
		Me.btEstornar.Enabled = False
		Me.btEstornar.Name = "btEstornar"
		Me.btEstornar.Text = "Estornar"
		'
		'separador1
		'
		Me.separador1.Name = "separador1"
		'
		'btFechar
		'
		Me.btFechar.Name = "btFechar"
		Me.btFechar.Text = "Fechar"
		Me.btFechar.ToolTipText = "Fechar (Esc)"
		'
		'gbTipo
		'
		Me.gbTipo.Controls.Add(Me.rbFaturamento)
		Me.gbTipo.Controls.Add(Me.rbRecebimento)
		Me.gbTipo.Location = New System.Drawing.Point(12, 32)
		Me.gbTipo.Name = "gbTipo"
		Me.gbTipo.Size = New System.Drawing.Size(230, 55)
		Me.gbTipo.TabIndex = 1
		Me.gbTipo.TabStop = False
		Me.gbTipo.Text = "Tipo"
		'
		'rbFaturamento
		'
		Me.rbFaturamento.AutoSize = True
		Me.rbFaturamento.Checked = True
		Me.rbFaturamento.Location = New System.Drawing.Point(15, 22)
		Me.rbFaturamento.Name = "rbFaturamento"
		Me.rbFaturamento.TabIndex = 0
		Me.rbFaturamento.TabStop = True
		Me.rbFaturamento.Text = "Faturamento"
		'
		'rbRecebimento
		'
		Me.rbRecebimento.AutoSize = True
		Me.rbRecebimento.Location = New System.Drawing.Point(120, 22)
		Me.rbRecebimento.Name = "rbRecebimento"
		Me.rbRecebimento.TabIndex = 1
		Me.rbRecebimento.Text = "Recebimento"
		'
		'gbPeriodo
		'
		Me.gbPeriodo.Controls.Add(Me.dtpCompetencia)
		Me.gbPeriodo.Controls.Add(Me.dtInicial)
		Me.gbPeriodo.Controls.Add(Me.lblAteh)
		Me.gbPeriodo.Controls.Add(Me.dtFinal)
		Me.gbPeriodo.Location = New System.Drawing.Point(248, 32)
		Me.gbPeriodo.Name = "gbPeriodo"
		Me.gbPeriodo.Size = New System.Drawing.Size(260, 55)
		Me.gbPeriodo.TabIndex = 2
		Me.gbPeriodo.TabStop = False
		Me.gbPeriodo.Text = "Período"
		'
		'dtpCompetencia
		'
		Me.dtpCompetencia.CustomFormat = "MM/yyyy"
		Me.dtpCompetencia.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpCompetencia.Location = New System.Drawing.Point(15, 22)
		Me.dtpCompetencia.Name = "dtpCompetencia"
		Me.dtpCompetencia.ShowUpDown = True
		Me.dtpCompetencia.Size = New System.Drawing.Size(90, 23)
		Me.dtpCompetencia.TabIndex = 0
		'
		'dtInicial
		'
		Me.dtInicial.Format = System.Windows.Forms.DateTimePickerFormat.Short
		Me.dtInicial.Location = New System.Drawing.Point(15, 22)
		Me.dtInicial.Name = "dtInicial"
		Me.dtInicial.Size = New System.Drawing.Size(100, 23)
		Me.dtInicial.TabIndex = 1
		Me.dtInicial.Visible = False
		'
		'lblAteh
		'
		Me.lblAteh.AutoSize = True
		Me.lblAteh.Location = New System.Drawing.Point(121, 26)
		Me.lblAteh.Name = "lblAteh"
		Me.lblAteh.Text = "até"
		Me.lblAteh.Visible = False
		'
		'dtFinal
		'
		Me.dtFinal.Format = System.Windows.Forms.DateTimePickerFormat.Short
		Me.dtFinal.Location = New System.Drawing.Point(148, 22)
		Me.dtFinal.Name = "dtFinal"
		Me.dtFinal.Size = New System.Drawing.Size(100, 23)
		Me.dtFinal.TabIndex = 2
		Me.dtFinal.Visible = False
		'
		'gbArquivo (shown only by the screens that write a file)
		'
		Me.gbArquivo.Controls.Add(Me.txtArquivo)
		Me.gbArquivo.Location = New System.Drawing.Point(514, 32)
		Me.gbArquivo.Name = "gbArquivo"
		Me.gbArquivo.Size = New System.Drawing.Size(258, 55)
		Me.gbArquivo.TabIndex = 3
		Me.gbArquivo.TabStop = False
		Me.gbArquivo.Text = "Arquivo"
		Me.gbArquivo.Visible = False
		'
		'txtArquivo
		'
		Me.txtArquivo.Location = New System.Drawing.Point(15, 22)
		Me.txtArquivo.Name = "txtArquivo"
		Me.txtArquivo.ReadOnly = True
		Me.txtArquivo.Size = New System.Drawing.Size(228, 23)
		Me.txtArquivo.TabIndex = 0
		'
		'gbLanctos
		'
		Me.gbLanctos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.gbLanctos.Controls.Add(Me.lvLanctos)
		Me.gbLanctos.Controls.Add(Me.lblMarcar)
		Me.gbLanctos.Controls.Add(Me.llMarcarTodos)
		Me.gbLanctos.Controls.Add(Me.llMarcarNenhum)
		Me.gbLanctos.Location = New System.Drawing.Point(12, 93)
		Me.gbLanctos.Name = "gbLanctos"
		Me.gbLanctos.Size = New System.Drawing.Size(760, 406)
		Me.gbLanctos.TabIndex = 4
		Me.gbLanctos.TabStop = False
		Me.gbLanctos.Text = "Lançamentos"
		'
		'lvLanctos
		'
		Me.lvLanctos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lvLanctos.CheckBoxes = True
		Me.lvLanctos.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCliente, Me.colSigla, Me.colFatura, Me.colParcela, Me.colSubParcela, Me.colValor, Me.colData, Me.colTipo})
		Me.lvLanctos.FullRowSelect = True
		Me.lvLanctos.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.lvLanctos.Location = New System.Drawing.Point(15, 22)
		Me.lvLanctos.MultiSelect = False
		Me.lvLanctos.Name = "lvLanctos"
		Me.lvLanctos.Size = New System.Drawing.Size(730, 350)
		Me.lvLanctos.TabIndex = 0
		Me.lvLanctos.UseCompatibleStateImageBehavior = False
		Me.lvLanctos.View = System.Windows.Forms.View.Details
		'
		'colCliente
		'
		Me.colCliente.Text = "Cliente"
		Me.colCliente.Width = 70
		'
		'colSigla
		'
		Me.colSigla.Text = "Sigla"
		Me.colSigla.Width = 150
		'
		'colFatura
		'
		Me.colFatura.Text = "Fatura"
		Me.colFatura.Width = 70
		'
		'colParcela
		'
		Me.colParcela.Text = "Parcela"
		Me.colParcela.Width = 60
		'
		'colSubParcela
		'
		Me.colSubParcela.Text = "Sub-Parcela"
		Me.colSubParcela.Width = 80
		'
		'colValor
		'
		Me.colValor.Text = "Valor"
		Me.colValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.colValor.Width = 100
		'
		'colData
		'
		Me.colData.Text = "Data"
		Me.colData.Width = 90
		'
		'colTipo
		'
		Me.colTipo.Text = "Tipo"
		Me.colTipo.Width = 70
		'
		'lblMarcar
		'
		Me.lblMarcar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lblMarcar.AutoSize = True
		Me.lblMarcar.Location = New System.Drawing.Point(15, 380)
		Me.lblMarcar.Name = "lblMarcar"
		Me.lblMarcar.Text = "Marcar:"
		'
		'llMarcarTodos
		'
		Me.llMarcarTodos.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.llMarcarTodos.AutoSize = True
		Me.llMarcarTodos.Location = New System.Drawing.Point(65, 380)
		Me.llMarcarTodos.Name = "llMarcarTodos"
		Me.llMarcarTodos.TabIndex = 1
		Me.llMarcarTodos.TabStop = True
		Me.llMarcarTodos.Text = "Todos"
		'
		'llMarcarNenhum
		'
		Me.llMarcarNenhum.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.llMarcarNenhum.AutoSize = True
		Me.llMarcarNenhum.Location = New System.Drawing.Point(111, 380)
		Me.llMarcarNenhum.Name = "llMarcarNenhum"
		Me.llMarcarNenhum.TabIndex = 2
		Me.llMarcarNenhum.TabStop = True
		Me.llMarcarNenhum.Text = "Nenhum"
		'
		'SaveFileDialog1
		'
		Me.SaveFileDialog1.Filter = "Arquivo texto (*.txt)|*.txt"
		'
		'frmIntegracaoContabilidadeEstorno
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(784, 511)
		Me.Controls.Add(Me.gbLanctos)
		Me.Controls.Add(Me.gbArquivo)
		Me.Controls.Add(Me.gbPeriodo)
		Me.Controls.Add(Me.gbTipo)
		Me.Controls.Add(Me.tsMenuPrincipal)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmIntegracaoContabilidadeEstorno"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Contabilização (Estorno)"
		Me.tsMenuPrincipal.ResumeLayout(False)
		Me.tsMenuPrincipal.PerformLayout()
		Me.gbTipo.ResumeLayout(False)
		Me.gbTipo.PerformLayout()
		Me.gbPeriodo.ResumeLayout(False)
		Me.gbPeriodo.PerformLayout()
		Me.gbArquivo.ResumeLayout(False)
		Me.gbArquivo.PerformLayout()
		Me.gbLanctos.ResumeLayout(False)
		Me.gbLanctos.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents tsMenuPrincipal As FatTransmissão.NET.ToolStripEx
	Friend WithEvents btAnalisar As System.Windows.Forms.ToolStripButton
	Friend WithEvents btEstornar As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
	Friend WithEvents gbTipo As System.Windows.Forms.GroupBox
	Friend WithEvents rbFaturamento As System.Windows.Forms.RadioButton
	Friend WithEvents rbRecebimento As System.Windows.Forms.RadioButton
	Friend WithEvents gbPeriodo As System.Windows.Forms.GroupBox
	Friend WithEvents dtpCompetencia As System.Windows.Forms.DateTimePicker
	Friend WithEvents dtInicial As System.Windows.Forms.DateTimePicker
	Friend WithEvents lblAteh As System.Windows.Forms.Label
	Friend WithEvents dtFinal As System.Windows.Forms.DateTimePicker
	Friend WithEvents gbArquivo As System.Windows.Forms.GroupBox
	Friend WithEvents txtArquivo As System.Windows.Forms.TextBox
	Friend WithEvents gbLanctos As System.Windows.Forms.GroupBox
	Friend WithEvents lvLanctos As System.Windows.Forms.ListView
	Friend WithEvents colCliente As System.Windows.Forms.ColumnHeader
	Friend WithEvents colSigla As System.Windows.Forms.ColumnHeader
	Friend WithEvents colFatura As System.Windows.Forms.ColumnHeader
	Friend WithEvents colParcela As System.Windows.Forms.ColumnHeader
	Friend WithEvents colSubParcela As System.Windows.Forms.ColumnHeader
	Friend WithEvents colValor As System.Windows.Forms.ColumnHeader
	Friend WithEvents colData As System.Windows.Forms.ColumnHeader
	Friend WithEvents colTipo As System.Windows.Forms.ColumnHeader
	Friend WithEvents lblMarcar As System.Windows.Forms.Label
	Friend WithEvents llMarcarTodos As System.Windows.Forms.LinkLabel
	Friend WithEvents llMarcarNenhum As System.Windows.Forms.LinkLabel
	Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
End Class
