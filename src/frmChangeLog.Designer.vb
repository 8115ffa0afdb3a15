<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChangeLog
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
    Me.txtChangeLog = New System.Windows.Forms.RichTextBox()
    Me.SuspendLayout()
    '
    'txtChangeLog
    '
    Me.txtChangeLog.BackColor = System.Drawing.Color.White
    Me.txtChangeLog.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtChangeLog.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtChangeLog.Location = New System.Drawing.Point(0, 0)
    Me.txtChangeLog.Name = "txtChangeLog"
    Me.txtChangeLog.ReadOnly = True
    Me.txtChangeLog.Size = New System.Drawing.Size(634, 452)
    Me.txtChangeLog.TabIndex = 0
    Me.txtChangeLog.Text = ""
    '
    'frmChangeLog
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(634, 452)
    Me.Controls.Add(Me.txtChangeLog)
    Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmChangeLog"
    Me.Text = "Notas da Versão"
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents txtChangeLog As System.Windows.Forms.RichTextBox
End Class
