''' <summary>
''' The toolbar of the screens.
''' </summary>
Public Class ToolStripEx
	Inherits ToolStrip

	Public Sub New()
		MyBase.New()
	End Sub
End Class

''' <summary>
''' The main menu. Every top-level item is a ToolStripMenuItem.
''' </summary>
Public Class MenuStripEx
	Inherits MenuStrip
End Class

''' <summary>
''' A progress bar that advances one unit a step and has a border style.
''' </summary>
Public Class ProgressBarEx
	Inherits ProgressBar
	Implements System.ComponentModel.ISupportInitialize

	Public Sub New()
		MyBase.New()
		Me.Step = 1
	End Sub

	Public Property BorderStyle As BorderStyle = BorderStyle.None

	Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
	End Sub

	Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
	End Sub
End Class
