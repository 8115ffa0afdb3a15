<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGerarAvcPisCofins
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGerarAvcPisCofins))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btLocalizarAvc = New System.Windows.Forms.Button()
        Me.txtCaminhoAvc = New System.Windows.Forms.TextBox()
        Me.chkAjustarColunas = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkGravarColunaBanco = New System.Windows.Forms.CheckBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolStripEx1 = New FatTransmissão.NET.ToolStripEx()
        Me.btGerar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStripEx1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btLocalizarAvc)
        Me.GroupBox1.Controls.Add(Me.txtCaminhoAvc)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox1.Size = New System.Drawing.Size(567, 55)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Planilha Original"
        '
        'btLocalizarAvc
        '
        Me.btLocalizarAvc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLocalizarAvc.Image = CType(resources.GetObject("btLocalizarAvc.Image"), System.Drawing.Image)
        Me.btLocalizarAvc.Location = New System.Drawing.Point(524, 21)
        Me.btLocalizarAvc.Name = "btLocalizarAvc"
        Me.btLocalizarAvc.Size = New System.Drawing.Size(25, 25)
        Me.btLocalizarAvc.TabIndex = 1
        Me.btLocalizarAvc.UseVisualStyleBackColor = True
        '
        'txtCaminhoAvc
        '
        Me.txtCaminhoAvc.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCaminhoAvc.Location = New System.Drawing.Point(18, 22)
        Me.txtCaminhoAvc.Name = "txtCaminhoAvc"
        Me.txtCaminhoAvc.ReadOnly = True
        Me.txtCaminhoAvc.Size = New System.Drawing.Size(500, 23)
        Me.txtCaminhoAvc.TabIndex = 0
        '
        'chkAjustarColunas
        '
        Me.chkAjustarColunas.AutoSize = True
        Me.chkAjustarColunas.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAjustarColunas.Location = New System.Drawing.Point(18, 24)
        Me.chkAjustarColunas.Name = "chkAjustarColunas"
        Me.chkAjustarColunas.Size = New System.Drawing.Size(173, 19)
        Me.chkAjustarColunas.TabIndex = 11
        Me.chkAjustarColunas.Text = "Ajustar Largura das Colunas"
        Me.chkAjustarColunas.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkGravarColunaBanco)
        Me.GroupBox2.Controls.Add(Me.chkAjustarColunas)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(12, 118)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(15, 3, 15, 7)
        Me.GroupBox2.Size = New System.Drawing.Size(567, 55)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Opções"
        '
        'chkGravarColunaBanco
        '
        Me.chkGravarColunaBanco.AutoSize = True
        Me.chkGravarColunaBanco.Checked = True
        Me.chkGravarColunaBanco.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGravarColunaBanco.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGravarColunaBanco.Location = New System.Drawing.Point(207, 24)
        Me.chkGravarColunaBanco.Name = "chkGravarColunaBanco"
        Me.chkGravarColunaBanco.Size = New System.Drawing.Size(149, 19)
        Me.chkGravarColunaBanco.TabIndex = 12
        Me.chkGravarColunaBanco.Text = "Gravar coluna `BANCO`"
        Me.chkGravarColunaBanco.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "xls"
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "Planilha do Microsoft Excel 97-2003|*.xls"
        '
        'ToolStripEx1
        '
        Me.ToolStripEx1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStripEx1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btGerar, Me.ToolStripSeparator1, Me.btFechar})
        Me.ToolStripEx1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripEx1.Name = "ToolStripEx1"
        Me.ToolStripEx1.Size = New System.Drawing.Size(591, 54)
        Me.ToolStripEx1.TabIndex = 3
        Me.ToolStripEx1.Text = "ToolStripEx1"
        '
        'btGerar
        '
        Me.btGerar.Image = CType(resources.GetObject("btGerar.Image"), System.Drawing.Image)
        Me.btGerar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btGerar.Name = "btGerar"
        Me.btGerar.Size = New System.Drawing.Size(39, 51)
        Me.btGerar.Text = "Gerar"
        Me.btGerar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
        '
        'btFechar
        '
        Me.btFechar.Image = CType(resources.GetObject("btFechar.Image"), System.Drawing.Image)
        Me.btFechar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(46, 51)
        Me.btFechar.Text = "Fechar"
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'frmGerarAvcPisCofins
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(591, 185)
        Me.Controls.Add(Me.ToolStripEx1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmGerarAvcPisCofins"
        Me.Text = "Geração de Planilha de AVC para Baixa Automática"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ToolStripEx1.ResumeLayout(False)
        Me.ToolStripEx1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btLocalizarAvc As System.Windows.Forms.Button
    Friend WithEvents txtCaminhoAvc As System.Windows.Forms.TextBox
    Friend WithEvents chkAjustarColunas As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripEx1 As ToolStripEx
    Friend WithEvents btGerar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents btFechar As ToolStripButton
    Friend WithEvents chkGravarColunaBanco As System.Windows.Forms.CheckBox
End Class
