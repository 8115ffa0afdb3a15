<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportarAvc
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
		Me.btAnalisar = New System.Windows.Forms.ToolStripButton()
		Me.btImportar = New System.Windows.Forms.ToolStripButton()
		Me.separador1 = New System.Windows.Forms.ToolStripSeparator()
		Me.btFechar = New System.Windows.Forms.ToolStripButton()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.labelArquivo = New System.Windows.Forms.Label()
		Me.txtArquivo = New System.Windows.Forms.TextBox()
		Me.labelNumeroAvc = New System.Windows.Forms.Label()
		Me.txtNumeroAvc = New System.Windows.Forms.TextBox()
		Me.labelDataAvc = New System.Windows.Forms.Label()
		Me.dtpDataAvc = New System.Windows.Forms.DateTimePicker()
		Me.labelCompetencia = New System.Windows.Forms.Label()
		Me.dtpCompetencia = New System.Windows.Forms.DateTimePicker()
		Me.labelConcessao = New System.Windows.Forms.Label()
		Me.cbContratoConcessao = New System.Windows.Forms.ComboBox()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.lvFaturas = New System.Windows.Forms.ListView()
		Me.colCodigoOns = New System.Windows.Forms.ColumnHeader()
		Me.colSigla = New System.Windows.Forms.ColumnHeader()
		Me.colValorTotal = New System.Windows.Forms.ColumnHeader()
		Me.colSituacao = New System.Windows.Forms.ColumnHeader()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.lbLog = New System.Windows.Forms.ListBox()
		Me.txtCodigoConcessao = New System.Windows.Forms.TextBox()
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
		Me.tsMenuPrincipal.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.SuspendLayout()
		'
		'tsMenuPrincipal
		'
		Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
		Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btAnalisar, Me.btImportar, Me.separador1, Me.btFechar})
		Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
		Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
		Me.tsMenuPrincipal.Size = New System.Drawing.Size(560, 54)
		Me.tsMenuPrincipal.TabIndex = 0
		'
		'btAnalisar
		'
		Me.btAnalisar.Name = "btAnalisar"
		Me.btAnalisar.Size = New System.Drawing.Size(68, 51)
		Me.btAnalisar.Text = "Analisar"
		'
		'btImportar
		'
		Me.btImportar.Name = "btImportar"
		Me.btImportar.Size = New System.Drawing.Size(68, 51)
		Me.btImportar.Text = "Importar"
		'
		'separador1
		'
		Me.separador1.Name = "separador1"
		Me.separador1.Size = New System.Drawing.Size(6, 54)
		'
		'btFechar
		'
		Me.btFechar.Name = "btFechar"
		Me.btFechar.Size = New System.Drawing.Size(54, 51)
		Me.btFechar.Text = "Fechar"
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.labelArquivo)
		Me.GroupBox1.Controls.Add(Me.txtArquivo)
		Me.GroupBox1.Controls.Add(Me.labelNumeroAvc)
		Me.GroupBox1.Controls.Add(Me.txtNumeroAvc)
		Me.GroupBox1.Controls.Add(Me.labelDataAvc)
		Me.GroupBox1.Controls.Add(Me.dtpDataAvc)
		Me.GroupBox1.Controls.Add(Me.labelCompetencia)
		Me.GroupBox1.Controls.Add(Me.dtpCompetencia)
		Me.GroupBox1.Controls.Add(Me.labelConcessao)
		Me.GroupBox1.Controls.Add(Me.cbContratoConcessao)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(536, 115)
		Me.GroupBox1.TabIndex = 1
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Dados da AVC"
		'
		'labelArquivo
		'
		Me.labelArquivo.Location = New System.Drawing.Point(18, 25)
		Me.labelArquivo.Name = "labelArquivo"
		Me.labelArquivo.Text = "Arquivo:"
		Me.labelArquivo.AutoSize = True
		'
		'txtArquivo
		'
		Me.txtArquivo.Location = New System.Drawing.Point(105, 22)
		Me.txtArquivo.Size = New System.Drawing.Size(416, 23)
		Me.txtArquivo.Name = "txtArquivo"
		Me.txtArquivo.ReadOnly = True
		Me.txtArquivo.TabIndex = 2
		'
		'labelNumeroAvc
		'
		Me.labelNumeroAvc.Location = New System.Drawing.Point(18, 55)
		Me.labelNumeroAvc.Name = "labelNumeroAvc"
		Me.labelNumeroAvc.Text = "Número AVC:"
		Me.labelNumeroAvc.AutoSize = True
		'
		'txtNumeroAvc
		'
		Me.txtNumeroAvc.Location = New System.Drawing.Point(105, 52)
		Me.txtNumeroAvc.Size = New System.Drawing.Size(70, 23)
		Me.txtNumeroAvc.Name = "txtNumeroAvc"
		Me.txtNumeroAvc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtNumeroAvc.TabIndex = 3
		'
		'labelDataAvc
		'
		Me.labelDataAvc.Location = New System.Drawing.Point(195, 55)
		Me.labelDataAvc.Name = "labelDataAvc"
		Me.labelDataAvc.Text = "Data AVC:"
		Me.labelDataAvc.AutoSize = True
		'
		'dtpDataAvc
		'
		Me.dtpDataAvc.Location = New System.Drawing.Point(265, 52)
		Me.dtpDataAvc.Size = New System.Drawing.Size(100, 23)
		Me.dtpDataAvc.Name = "dtpDataAvc"
		Me.dtpDataAvc.Format = System.Windows.Forms.DateTimePickerFormat.Short
		Me.dtpDataAvc.TabIndex = 4
		'
		'labelCompetencia
		'
		Me.labelCompetencia.Location = New System.Drawing.Point(380, 55)
		Me.labelCompetencia.Name = "labelCompetencia"
		Me.labelCompetencia.Text = "Competência:"
		Me.labelCompetencia.AutoSize = True
		'
		'dtpCompetencia
		'
		Me.dtpCompetencia.Location = New System.Drawing.Point(461, 52)
		Me.dtpCompetencia.Size = New System.Drawing.Size(60, 23)
		Me.dtpCompetencia.Name = "dtpCompetencia"
		Me.dtpCompetencia.CustomFormat = "MM/yyyy"
		Me.dtpCompetencia.Format = System.Windows.Forms.DateTimePickerFormat.Custom
		Me.dtpCompetencia.ShowUpDown = True
		Me.dtpCompetencia.TabIndex = 5
		'
		'labelConcessao
		'
		Me.labelConcessao.Location = New System.Drawing.Point(18, 85)
		Me.labelConcessao.Name = "labelConcessao"
		Me.labelConcessao.Text = "Concessão:"
		Me.labelConcessao.AutoSize = True
		'
		'cbContratoConcessao
		'
		Me.cbContratoConcessao.Location = New System.Drawing.Point(105, 82)
		Me.cbContratoConcessao.Size = New System.Drawing.Size(150, 23)
		Me.cbContratoConcessao.Name = "cbContratoConcessao"
		Me.cbContratoConcessao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbContratoConcessao.TabIndex = 6
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.lvFaturas)
		Me.GroupBox2.Location = New System.Drawing.Point(12, 178)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(536, 200)
		Me.GroupBox2.TabIndex = 7
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Faturas"
		'
		'lvFaturas
		'
		Me.lvFaturas.Location = New System.Drawing.Point(15, 22)
		Me.lvFaturas.Size = New System.Drawing.Size(506, 165)
		Me.lvFaturas.Name = "lvFaturas"
		Me.lvFaturas.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colCodigoOns, Me.colSigla, Me.colValorTotal, Me.colSituacao})
		Me.lvFaturas.FullRowSelect = True
		Me.lvFaturas.UseCompatibleStateImageBehavior = False
		Me.lvFaturas.View = System.Windows.Forms.View.Details
		'
		'colCodigoOns
		'
		Me.colCodigoOns.Text = "Código ONS"
		Me.colCodigoOns.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.colCodigoOns.Width = 90
		'
		'colSigla
		'
		Me.colSigla.Text = "Sigla"
		Me.colSigla.Width = 150
		'
		'colValorTotal
		'
		Me.colValorTotal.Text = "Valor Total (R$)"
		Me.colValorTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.colValorTotal.Width = 120
		'
		'colSituacao
		'
		Me.colSituacao.Text = "Situação"
		Me.colSituacao.Width = 130
		Me.lvFaturas.TabIndex = 8
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.lbLog)
		Me.GroupBox3.Location = New System.Drawing.Point(12, 384)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(536, 110)
		Me.GroupBox3.TabIndex = 9
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Log de Eventos"
		'
		'lbLog
		'
		Me.lbLog.Location = New System.Drawing.Point(15, 22)
		Me.lbLog.Size = New System.Drawing.Size(506, 79)
		Me.lbLog.Name = "lbLog"
		Me.lbLog.HorizontalScrollbar = True
		Me.lbLog.TabIndex = 10
		'
		'txtCodigoConcessao
		'
		Me.txtCodigoConcessao.Name = "txtCodigoConcessao"
		Me.txtCodigoConcessao.Visible = False
		'
		'OpenFileDialog1
		'
		Me.OpenFileDialog1.DefaultExt = "xls"
		Me.OpenFileDialog1.Filter = "Pasta de Trabalho do Excel 97-2003|*.xls"
		'
		'frmImportarAvc
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(560, 506)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox3)
		Me.Controls.Add(Me.tsMenuPrincipal)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmImportarAvc"
		Me.Text = "Importação de Faturas do AVC"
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
	Friend WithEvents btAnalisar As System.Windows.Forms.ToolStripButton
	Friend WithEvents btImportar As System.Windows.Forms.ToolStripButton
	Friend WithEvents separador1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents labelArquivo As System.Windows.Forms.Label
	Friend WithEvents txtArquivo As System.Windows.Forms.TextBox
	Friend WithEvents labelNumeroAvc As System.Windows.Forms.Label
	Friend WithEvents txtNumeroAvc As System.Windows.Forms.TextBox
	Friend WithEvents labelDataAvc As System.Windows.Forms.Label
	Friend WithEvents dtpDataAvc As System.Windows.Forms.DateTimePicker
	Friend WithEvents labelCompetencia As System.Windows.Forms.Label
	Friend WithEvents dtpCompetencia As System.Windows.Forms.DateTimePicker
	Friend WithEvents labelConcessao As System.Windows.Forms.Label
	Friend WithEvents cbContratoConcessao As System.Windows.Forms.ComboBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents lvFaturas As System.Windows.Forms.ListView
	Friend WithEvents colCodigoOns As System.Windows.Forms.ColumnHeader
	Friend WithEvents colSigla As System.Windows.Forms.ColumnHeader
	Friend WithEvents colValorTotal As System.Windows.Forms.ColumnHeader
	Friend WithEvents colSituacao As System.Windows.Forms.ColumnHeader
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents lbLog As System.Windows.Forms.ListBox
	Friend WithEvents txtCodigoConcessao As System.Windows.Forms.TextBox
	Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
