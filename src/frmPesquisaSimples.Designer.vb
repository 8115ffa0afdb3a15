<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPesquisaSimples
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
		Me.txtPesquisa = New System.Windows.Forms.TextBox()
		Me.cbColuna = New System.Windows.Forms.ComboBox()
		Me.ListView1 = New System.Windows.Forms.ListView()
		Me.btSelecionar = New System.Windows.Forms.Button()
		Me.btFechar = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(12, 15)
		Me.Label1.Name = "Label1"
		Me.Label1.Text = "Pesquisar:"
		'
		'txtPesquisa
		'
		Me.txtPesquisa.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtPesquisa.Location = New System.Drawing.Point(80, 12)
		Me.txtPesquisa.Name = "txtPesquisa"
		Me.txtPesquisa.Size = New System.Drawing.Size(480, 23)
		Me.txtPesquisa.TabIndex = 0
		'
		'cbColuna
		'
		Me.cbColuna.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cbColuna.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbColuna.Location = New System.Drawing.Point(566, 12)
		Me.cbColuna.Name = "cbColuna"
		Me.cbColuna.Size = New System.Drawing.Size(206, 23)
		Me.cbColuna.TabIndex = 1
		'
		'ListView1
		'
		Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ListView1.FullRowSelect = True
		Me.ListView1.GridLines = True
		Me.ListView1.HideSelection = False
		Me.ListView1.Location = New System.Drawing.Point(12, 41)
		Me.ListView1.MultiSelect = False
		Me.ListView1.Name = "ListView1"
		Me.ListView1.Size = New System.Drawing.Size(760, 370)
		Me.ListView1.TabIndex = 2
		Me.ListView1.UseCompatibleStateImageBehavior = False
		Me.ListView1.View = System.Windows.Forms.View.Details
		'
		'btSelecionar
		'
		Me.btSelecionar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btSelecionar.Location = New System.Drawing.Point(586, 420)
		Me.btSelecionar.Name = "btSelecionar"
		Me.btSelecionar.Size = New System.Drawing.Size(90, 27)
		Me.btSelecionar.TabIndex = 3
		Me.btSelecionar.Text = "Selecionar"
		Me.btSelecionar.UseVisualStyleBackColor = True
		'
		'btFechar
		'
		Me.btFechar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btFechar.Location = New System.Drawing.Point(682, 420)
		Me.btFechar.Name = "btFechar"
		Me.btFechar.Size = New System.Drawing.Size(90, 27)
		Me.btFechar.TabIndex = 4
		Me.btFechar.Text = "Fechar"
		Me.btFechar.UseVisualStyleBackColor = True
		'
		'frmPesquisaSimples
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(784, 459)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.txtPesquisa)
		Me.Controls.Add(Me.cbColuna)
		Me.Controls.Add(Me.ListView1)
		Me.Controls.Add(Me.btSelecionar)
		Me.Controls.Add(Me.btFechar)
		Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.KeyPreview = True
		Me.MinimizeBox = False
		Me.Name = "frmPesquisaSimples"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Pesquisar"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtPesquisa As System.Windows.Forms.TextBox
	Friend WithEvents cbColuna As System.Windows.Forms.ComboBox
	Friend WithEvents ListView1 As System.Windows.Forms.ListView
	Friend WithEvents btSelecionar As System.Windows.Forms.Button
	Friend WithEvents btFechar As System.Windows.Forms.Button
End Class
