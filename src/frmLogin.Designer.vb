<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLogin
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
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtUsuario = New System.Windows.Forms.TextBox()
		Me.txtSenha = New System.Windows.Forms.TextBox()
		Me.cbEmpresa = New System.Windows.Forms.ComboBox()
		Me.btEntrar = New System.Windows.Forms.Button()
		Me.btSair = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(12, 15)
		Me.Label1.Name = "Label1"
		Me.Label1.Text = "Usuário:"
		'
		'txtUsuario
		'
		Me.txtUsuario.Location = New System.Drawing.Point(80, 12)
		Me.txtUsuario.Name = "txtUsuario"
		Me.txtUsuario.Size = New System.Drawing.Size(200, 20)
		Me.txtUsuario.TabIndex = 0
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(12, 41)
		Me.Label2.Name = "Label2"
		Me.Label2.Text = "Senha:"
		'
		'txtSenha
		'
		Me.txtSenha.Location = New System.Drawing.Point(80, 38)
		Me.txtSenha.Name = "txtSenha"
		Me.txtSenha.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
		Me.txtSenha.Size = New System.Drawing.Size(200, 20)
		Me.txtSenha.TabIndex = 1
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(12, 67)
		Me.Label3.Name = "Label3"
		Me.Label3.Text = "Empresa:"
		'
		'cbEmpresa
		'
		Me.cbEmpresa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbEmpresa.Location = New System.Drawing.Point(80, 64)
		Me.cbEmpresa.Name = "cbEmpresa"
		Me.cbEmpresa.Size = New System.Drawing.Size(200, 21)
		Me.cbEmpresa.TabIndex = 2
		'
		'btEntrar
		'
		Me.btEntrar.Location = New System.Drawing.Point(124, 98)
		Me.btEntrar.Name = "btEntrar"
		Me.btEntrar.Size = New System.Drawing.Size(75, 25)
		Me.btEntrar.TabIndex = 3
		Me.btEntrar.Text = "Entrar"
		'
		'btSair
		'
		Me.btSair.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btSair.Location = New System.Drawing.Point(205, 98)
		Me.btSair.Name = "btSair"
		Me.btSair.Size = New System.Drawing.Size(75, 25)
		Me.btSair.TabIndex = 4
		Me.btSair.Text = "Sair"
		'
		'frmLogin
		'
		Me.AcceptButton = Me.btEntrar
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.btSair
		Me.ClientSize = New System.Drawing.Size(294, 135)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.txtUsuario)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.txtSenha)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.cbEmpresa)
		Me.Controls.Add(Me.btEntrar)
		Me.Controls.Add(Me.btSair)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmLogin"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Fat-T - Login"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtUsuario As System.Windows.Forms.TextBox
	Friend WithEvents txtSenha As System.Windows.Forms.TextBox
	Friend WithEvents cbEmpresa As System.Windows.Forms.ComboBox
	Friend WithEvents btEntrar As System.Windows.Forms.Button
	Friend WithEvents btSair As System.Windows.Forms.Button
End Class
