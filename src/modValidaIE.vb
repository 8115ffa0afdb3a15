' SHELL: to be replaced by the real module.
Module modValidaIE
	Public Enum RetIE
		IEValida
	End Enum
	Public Function ValidaTamanhoIE(ByVal ie As String, ByVal uf As String, ByRef erro As String) As Boolean
		Throw New NotImplementedException
	End Function
	Public Function IsIeValida(ByVal ie As String, ByVal uf As String) As RetIE
		Throw New NotImplementedException
	End Function
	Public Function FormatIE(ByVal ie As String, ByVal uf As String) As String
		Throw New NotImplementedException
	End Function
End Module
