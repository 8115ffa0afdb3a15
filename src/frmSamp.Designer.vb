<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSamp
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSamp))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtpCompetencia = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lvSamp = New System.Windows.Forms.ListView()
        Me.colEmpresa = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colSamp = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colMod = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colAces = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colFx = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colDet = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colTa = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colReceita = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.pgb = New System.Windows.Forms.ProgressBar()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTotalGeral = New System.Windows.Forms.TextBox()
        Me.txtTotalExpImp = New System.Windows.Forms.TextBox()
        Me.txtTotalLivre = New System.Windows.Forms.TextBox()
        Me.txtTotalPisCofins = New System.Windows.Forms.TextBox()
        Me.txtTotalGeracao = New System.Windows.Forms.TextBox()
        Me.txtTotalDistribuicao = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.btPesquisarArquivo = New System.Windows.Forms.Button()
        Me.txtCaminhoArq = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.fbd = New System.Windows.Forms.FolderBrowserDialog()
        Me.Contrato = New System.Windows.Forms.GroupBox()
        Me.cbContratoConcessao = New System.Windows.Forms.ComboBox()
        Me.tsMenuPrincipal = New FatTransmissão.NET.ToolStripEx()
        Me.btAnalisar = New System.Windows.Forms.ToolStripButton()
        Me.btExportar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Contrato.SuspendLayout()
        Me.tsMenuPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpCompetencia)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox1.Size = New System.Drawing.Size(170, 55)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dados Para Análise"
        '
        'dtpCompetencia
        '
        Me.dtpCompetencia.CustomFormat = "MM/yyyy"
        Me.dtpCompetencia.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpCompetencia.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpCompetencia.Location = New System.Drawing.Point(85, 22)
        Me.dtpCompetencia.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.dtpCompetencia.Name = "dtpCompetencia"
        Me.dtpCompetencia.ShowUpDown = True
        Me.dtpCompetencia.Size = New System.Drawing.Size(65, 23)
        Me.dtpCompetencia.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(18, 25)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 15)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Mês/Ano:"
        '
        'lvSamp
        '
        Me.lvSamp.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colEmpresa, Me.colSamp, Me.colMod, Me.colAces, Me.colFx, Me.colDet, Me.colTa, Me.colReceita})
        Me.lvSamp.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvSamp.FullRowSelect = True
        Me.lvSamp.Location = New System.Drawing.Point(18, 22)
        Me.lvSamp.Name = "lvSamp"
        Me.lvSamp.Size = New System.Drawing.Size(756, 313)
        Me.lvSamp.SmallImageList = Me.ImageList1
        Me.lvSamp.TabIndex = 0
        Me.lvSamp.UseCompatibleStateImageBehavior = False
        Me.lvSamp.View = System.Windows.Forms.View.Details
        '
        'colEmpresa
        '
        Me.colEmpresa.Text = "Empresa"
        Me.colEmpresa.Width = 375
        '
        'colSamp
        '
        Me.colSamp.Text = "SAMP"
        Me.colSamp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'colMod
        '
        Me.colMod.Text = "Mod"
        Me.colMod.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colMod.Width = 40
        '
        'colAces
        '
        Me.colAces.Text = "Aces"
        Me.colAces.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colAces.Width = 40
        '
        'colFx
        '
        Me.colFx.Text = "Fx"
        Me.colFx.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colFx.Width = 40
        '
        'colDet
        '
        Me.colDet.Text = "Det"
        Me.colDet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colDet.Width = 40
        '
        'colTa
        '
        Me.colTa.Text = "Ta"
        Me.colTa.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colTa.Width = 40
        '
        'colReceita
        '
        Me.colReceita.Text = "Receita (R$)"
        Me.colReceita.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.colReceita.Width = 100
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "file.ico")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.pgb)
        Me.GroupBox2.Controls.Add(Me.lvSamp)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 118)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox2.Size = New System.Drawing.Size(792, 374)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Resultado da Análise"
        '
        'pgb
        '
        Me.pgb.Location = New System.Drawing.Point(18, 341)
        Me.pgb.Name = "pgb"
        Me.pgb.Size = New System.Drawing.Size(756, 23)
        Me.pgb.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.txtTotalGeral)
        Me.GroupBox3.Controls.Add(Me.txtTotalExpImp)
        Me.GroupBox3.Controls.Add(Me.txtTotalLivre)
        Me.GroupBox3.Controls.Add(Me.txtTotalPisCofins)
        Me.GroupBox3.Controls.Add(Me.txtTotalGeracao)
        Me.GroupBox3.Controls.Add(Me.txtTotalDistribuicao)
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(12, 498)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox3.Size = New System.Drawing.Size(792, 113)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Totais Apurados (R$)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(474, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(94, 15)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Total da Receita:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(496, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "PIS/COFINS:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(448, 25)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 15)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Consumidores Livres:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(109, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Geradores:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(89, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Distribuidores:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(18, 83)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(154, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Exportadores/Importadores:"
        '
        'txtTotalGeral
        '
        Me.txtTotalGeral.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalGeral.Location = New System.Drawing.Point(574, 80)
        Me.txtTotalGeral.Name = "txtTotalGeral"
        Me.txtTotalGeral.ReadOnly = True
        Me.txtTotalGeral.Size = New System.Drawing.Size(200, 23)
        Me.txtTotalGeral.TabIndex = 11
        Me.txtTotalGeral.Text = "0,00"
        Me.txtTotalGeral.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalExpImp
        '
        Me.txtTotalExpImp.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalExpImp.Location = New System.Drawing.Point(178, 80)
        Me.txtTotalExpImp.Name = "txtTotalExpImp"
        Me.txtTotalExpImp.ReadOnly = True
        Me.txtTotalExpImp.Size = New System.Drawing.Size(200, 23)
        Me.txtTotalExpImp.TabIndex = 5
        Me.txtTotalExpImp.Text = "0,00"
        Me.txtTotalExpImp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalLivre
        '
        Me.txtTotalLivre.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalLivre.Location = New System.Drawing.Point(574, 22)
        Me.txtTotalLivre.Name = "txtTotalLivre"
        Me.txtTotalLivre.ReadOnly = True
        Me.txtTotalLivre.Size = New System.Drawing.Size(200, 23)
        Me.txtTotalLivre.TabIndex = 7
        Me.txtTotalLivre.Text = "0,00"
        Me.txtTotalLivre.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalPisCofins
        '
        Me.txtTotalPisCofins.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalPisCofins.Location = New System.Drawing.Point(574, 51)
        Me.txtTotalPisCofins.Name = "txtTotalPisCofins"
        Me.txtTotalPisCofins.ReadOnly = True
        Me.txtTotalPisCofins.Size = New System.Drawing.Size(200, 23)
        Me.txtTotalPisCofins.TabIndex = 9
        Me.txtTotalPisCofins.Text = "0,00"
        Me.txtTotalPisCofins.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalGeracao
        '
        Me.txtTotalGeracao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalGeracao.Location = New System.Drawing.Point(178, 51)
        Me.txtTotalGeracao.Name = "txtTotalGeracao"
        Me.txtTotalGeracao.ReadOnly = True
        Me.txtTotalGeracao.Size = New System.Drawing.Size(200, 23)
        Me.txtTotalGeracao.TabIndex = 3
        Me.txtTotalGeracao.Text = "0,00"
        Me.txtTotalGeracao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalDistribuicao
        '
        Me.txtTotalDistribuicao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalDistribuicao.Location = New System.Drawing.Point(178, 22)
        Me.txtTotalDistribuicao.Name = "txtTotalDistribuicao"
        Me.txtTotalDistribuicao.ReadOnly = True
        Me.txtTotalDistribuicao.Size = New System.Drawing.Size(200, 23)
        Me.txtTotalDistribuicao.TabIndex = 1
        Me.txtTotalDistribuicao.Text = "0,00"
        Me.txtTotalDistribuicao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btPesquisarArquivo)
        Me.GroupBox4.Controls.Add(Me.txtCaminhoArq)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(188, 57)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox4.Size = New System.Drawing.Size(474, 55)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Dados para exportação"
        '
        'btPesquisarArquivo
        '
        Me.btPesquisarArquivo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesquisarArquivo.Image = CType(resources.GetObject("btPesquisarArquivo.Image"), System.Drawing.Image)
        Me.btPesquisarArquivo.Location = New System.Drawing.Point(431, 21)
        Me.btPesquisarArquivo.Name = "btPesquisarArquivo"
        Me.btPesquisarArquivo.Size = New System.Drawing.Size(25, 25)
        Me.btPesquisarArquivo.TabIndex = 2
        Me.btPesquisarArquivo.UseVisualStyleBackColor = True
        '
        'txtCaminhoArq
        '
        Me.txtCaminhoArq.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCaminhoArq.Location = New System.Drawing.Point(143, 22)
        Me.txtCaminhoArq.Name = "txtCaminhoArq"
        Me.txtCaminhoArq.ReadOnly = True
        Me.txtCaminhoArq.Size = New System.Drawing.Size(282, 23)
        Me.txtCaminhoArq.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(18, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(119, 15)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Caminho do arquivo:"
        '
        'Contrato
        '
        Me.Contrato.Controls.Add(Me.cbContratoConcessao)
        Me.Contrato.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Contrato.Location = New System.Drawing.Point(668, 57)
        Me.Contrato.Name = "Contrato"
        Me.Contrato.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.Contrato.Size = New System.Drawing.Size(136, 55)
        Me.Contrato.TabIndex = 2
        Me.Contrato.TabStop = False
        Me.Contrato.Text = "Concessão"
        '
        'cbContratoConcessao
        '
        Me.cbContratoConcessao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbContratoConcessao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbContratoConcessao.FormattingEnabled = True
        Me.cbContratoConcessao.Location = New System.Drawing.Point(18, 22)
        Me.cbContratoConcessao.Name = "cbContratoConcessao"
        Me.cbContratoConcessao.Size = New System.Drawing.Size(100, 23)
        Me.cbContratoConcessao.TabIndex = 0
        '
        'tsMenuPrincipal
        '
        Me.tsMenuPrincipal.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.tsMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btAnalisar, Me.btExportar, Me.ToolStripSeparator1, Me.btFechar})
        Me.tsMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tsMenuPrincipal.Name = "tsMenuPrincipal"
        Me.tsMenuPrincipal.Size = New System.Drawing.Size(816, 54)
        Me.tsMenuPrincipal.TabIndex = 5
        Me.tsMenuPrincipal.Text = "ToolStrip1"
        '
        'btAnalisar
        '
        Me.btAnalisar.Image = CType(resources.GetObject("btAnalisar.Image"), System.Drawing.Image)
        Me.btAnalisar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btAnalisar.Name = "btAnalisar"
        Me.btAnalisar.Size = New System.Drawing.Size(53, 51)
        Me.btAnalisar.Text = "Analisar"
        Me.btAnalisar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btAnalisar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btAnalisar.ToolTipText = "Analisar (Ctrl+A)"
        '
        'btExportar
        '
        Me.btExportar.Enabled = False
        Me.btExportar.Image = CType(resources.GetObject("btExportar.Image"), System.Drawing.Image)
        Me.btExportar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btExportar.Name = "btExportar"
        Me.btExportar.Size = New System.Drawing.Size(54, 51)
        Me.btExportar.Text = "Exportar"
        Me.btExportar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btExportar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btExportar.ToolTipText = "Exportar (Ctrl+E)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
        '
        'btFechar
        '
        Me.btFechar.Image = CType(resources.GetObject("btFechar.Image"), System.Drawing.Image)
        Me.btFechar.ImageTransparentColor = System.Drawing.Color.Silver
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(46, 51)
        Me.btFechar.Text = "Fechar"
        Me.btFechar.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btFechar.ToolTipText = "Fechar (Esc)"
        '
        'frmSamp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(816, 623)
        Me.Controls.Add(Me.Contrato)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.tsMenuPrincipal)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmSamp"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SAMP - Sistema de Acompanhamento de Informações de Mercado para Regulação Econôm" & _
            "ica"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Contrato.ResumeLayout(False)
        Me.tsMenuPrincipal.ResumeLayout(False)
        Me.tsMenuPrincipal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lvSamp As System.Windows.Forms.ListView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTotalGeral As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalPisCofins As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalLivre As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalExpImp As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalGeracao As System.Windows.Forms.TextBox
    Friend WithEvents txtTotalDistribuicao As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents colEmpresa As System.Windows.Forms.ColumnHeader
    Friend WithEvents colSamp As System.Windows.Forms.ColumnHeader
    Friend WithEvents colMod As System.Windows.Forms.ColumnHeader
    Friend WithEvents colAces As System.Windows.Forms.ColumnHeader
    Friend WithEvents colFx As System.Windows.Forms.ColumnHeader
    Friend WithEvents colDet As System.Windows.Forms.ColumnHeader
    Friend WithEvents colTa As System.Windows.Forms.ColumnHeader
    Friend WithEvents colReceita As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents pgb As System.Windows.Forms.ProgressBar
    Friend WithEvents tsMenuPrincipal As FatTransmissão.NET.ToolStripEx
    Friend WithEvents btAnalisar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btExportar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents btPesquisarArquivo As System.Windows.Forms.Button
    Friend WithEvents txtCaminhoArq As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents fbd As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents dtpCompetencia As System.Windows.Forms.DateTimePicker
    Friend WithEvents Contrato As System.Windows.Forms.GroupBox
    Friend WithEvents cbContratoConcessao As System.Windows.Forms.ComboBox
End Class
