<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroUsuarios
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
		Me.txtLogin = New System.Windows.Forms.TextBox()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.txtSenha = New System.Windows.Forms.TextBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.cbTipoAcesso = New System.Windows.Forms.ComboBox()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.cbPerfilMenu = New System.Windows.Forms.ComboBox()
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
		Me.GroupBox1.Controls.Add(Me.txtId)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.txtNome)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.txtLogin)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.txtSenha)
		Me.GroupBox1.Controls.Add(Me.Label5)
		Me.GroupBox1.Controls.Add(Me.cbTipoAcesso)
		Me.GroupBox1.Controls.Add(Me.Label6)
		Me.GroupBox1.Controls.Add(Me.cbPerfilMenu)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(476, 205)
		Me.GroupBox1.TabIndex = 1
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Dados do Usuário"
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
		Me.txtNome.Size = New System.Drawing.Size(300, 23)
		Me.txtNome.TabIndex = 1
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(15, 85)
		Me.Label3.Name = "Label3"
		Me.Label3.Text = "Login:"
		'
		'txtLogin
		'
		Me.txtLogin.Location = New System.Drawing.Point(160, 82)
		Me.txtLogin.Name = "txtLogin"
		Me.txtLogin.Size = New System.Drawing.Size(150, 23)
		Me.txtLogin.TabIndex = 2
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(15, 114)
		Me.Label4.Name = "Label4"
		Me.Label4.Text = "Senha:"
		'
		'txtSenha
		'
		Me.txtSenha.Location = New System.Drawing.Point(160, 111)
		Me.txtSenha.Name = "txtSenha"
		Me.txtSenha.Size = New System.Drawing.Size(150, 23)
		Me.txtSenha.TabIndex = 3
		Me.txtSenha.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(15, 143)
		Me.Label5.Name = "Label5"
		Me.Label5.Text = "Tipo de acesso:"
		'
		'cbTipoAcesso
		'
		Me.cbTipoAcesso.Location = New System.Drawing.Point(160, 140)
		Me.cbTipoAcesso.Name = "cbTipoAcesso"
		Me.cbTipoAcesso.Size = New System.Drawing.Size(150, 23)
		Me.cbTipoAcesso.TabIndex = 4
		Me.cbTipoAcesso.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.Location = New System.Drawing.Point(15, 172)
		Me.Label6.Name = "Label6"
		Me.Label6.Text = "Perfil de menus:"
		'
		'cbPerfilMenu
		'
		Me.cbPerfilMenu.Location = New System.Drawing.Point(160, 169)
		Me.cbPerfilMenu.Name = "cbPerfilMenu"
		Me.cbPerfilMenu.Size = New System.Drawing.Size(300, 23)
		Me.cbPerfilMenu.TabIndex = 5
		Me.cbPerfilMenu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		'
		'frmCadastroUsuarios
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(500, 270)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.tsMenuPrincipal)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.Name = "frmCadastroUsuarios"
		Me.Text = "Cadastro de Usuários"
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
	Friend WithEvents txtId As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents txtNome As System.Windows.Forms.TextBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtLogin As System.Windows.Forms.TextBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents txtSenha As System.Windows.Forms.TextBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents cbTipoAcesso As System.Windows.Forms.ComboBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents cbPerfilMenu As System.Windows.Forms.ComboBox
End Class
