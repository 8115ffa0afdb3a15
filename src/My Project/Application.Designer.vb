Namespace My

	Partial Friend Class MyApplication

		<Global.System.Diagnostics.DebuggerStepThrough()> _
		Public Sub New()
			MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
			Me.IsSingleInstance = False
			Me.EnableVisualStyles = True
			Me.SaveMySettingsOnExit = False
			' Trocar usuário and Trocar empresa close the main window while frmLogin stays open.
			Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
		End Sub

		<Global.System.Diagnostics.DebuggerStepThrough()> _
		Protected Overrides Sub OnCreateMainForm()
			Me.MainForm = Global.FatTransmissão.NET.frmLogin
		End Sub

	End Class

End Namespace
