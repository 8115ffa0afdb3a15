' Stand-in for the remote-support program TeamViewerQS_pt-CONFIG_ID.exe that the Ajuda menu runs:
' a window saying that remote support is not available on this machine.
Imports System.Windows.Forms

Module modRemoteSupport

	Sub Main()
		MessageBox.Show("O programa de assistência remota não está disponível neste computador.", "Assistência Remota", MessageBoxButtons.OK, MessageBoxIcon.Information)
	End Sub

End Module
