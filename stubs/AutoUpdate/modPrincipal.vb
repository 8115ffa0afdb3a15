' Stand-in for the AutoUpdate library's module modPrincipal: the values the program hands over
' before a check.

Namespace AutoUpdate

	Public Module modPrincipal

		Public Enum TipoUpdate
			APP
			Sistema
		End Enum

		' Lowercased name of the program's assembly; the program sets it before IniciaVerificacao.
		Public strAssemblyName As String = ""
		' Names the registry key of the settings. CheckUpdate runs at start before the program sets it,
		' so it starts with the program's name.
		Public strNomeSistema As String = "Fat-T"
		Public intIdEmpresa As Integer = 0
		Public intIdUsuario As Integer = 0

	End Module

End Namespace
