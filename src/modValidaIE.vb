Module modValidaIE

	Public Enum RetIE
		IEValida
		IEInvalida
		TamanhoInvalido
		UFInvalida
	End Enum

	''' <summary>
	''' Display masks of the inscrição estadual per state. Each "#" takes one digit, so the masks
	''' also give the lengths a state accepts. The SP mask starting with "P" is the rural producer's.
	''' </summary>
	Private ReadOnly Mascaras As New Dictionary(Of String, String()) From {
		{"AC", {"##.###.###/###-##"}}, {"AL", {"#########"}}, {"AP", {"#########"}},
		{"AM", {"##.###.###-#"}}, {"BA", {"######-##", "#######-##"}}, {"CE", {"########-#"}},
		{"DF", {"###########-##"}}, {"ES", {"#########"}}, {"GO", {"##.###.###-#"}},
		{"MA", {"#########"}}, {"MT", {"##########-#"}}, {"MS", {"#########"}},
		{"MG", {"###.###.###/####"}}, {"PA", {"##-######-#"}}, {"PB", {"########-#"}},
		{"PR", {"########-##"}}, {"PE", {"#######-##", "##.#.###.#######-#"}}, {"PI", {"#########"}},
		{"RJ", {"##.###.##-#"}}, {"RN", {"##.###.###-#", "##.#.###.###-#"}}, {"RS", {"###/#######"}},
		{"RO", {"###.#####-#", "#############-#"}}, {"RR", {"########-#"}}, {"SC", {"###.###.###"}},
		{"SP", {"###.###.###.###", "P-########.#/###"}}, {"SE", {"########-#"}}, {"TO", {"#########", "###########"}}
	}

	''' <summary>
	''' The digits of the number. SP rural producers keep their leading "P"; MT numbers of 9 or
	''' 10 digits are completed with zeros on the left, as the state's rule says.
	''' </summary>
	Private Function Digitos(ByVal ie As String, ByVal uf As String) As String
		Dim d As String = GetNumericFromString(ie)
		If uf = "SP" And UCase(Trim(ie)).StartsWith("P") Then d = "P" & d
		If uf = "MT" And d.Length >= 9 Then d = d.PadLeft(11, "0"c)
		Return d
	End Function

	''' <summary>
	''' The state's mask that fits the number (digit count, and "P" only for SP rural), or "".
	''' </summary>
	Private Function Mascara(ByVal d As String, ByVal uf As String) As String
		For Each m As String In Mascaras(uf)
			If m.Count(Function(c) c = "#"c) = d.Replace("P", "").Length And m.StartsWith("P") = d.StartsWith("P") Then Return m
		Next
		Return ""
	End Function

	''' <summary>
	''' Weighted sum of the digits from the right: weights 2, 3, ... up to pesoMax, then again from
	''' pesoMin. Example: pesoMax 9 on eight digits gives the weights 9 down to 2.
	''' </summary>
	Private Function Soma(ByVal num As String, ByVal pesoMax As Integer, Optional ByVal pesoMin As Integer = 2) As Integer
		Dim peso As Integer = 2
		For i As Integer = num.Length To 1 Step -1
			Soma += Val(Mid(num, i, 1)) * peso
			peso = IIf(peso >= pesoMax, pesoMin, peso + 1)
		Next
	End Function

	''' <summary>
	''' The usual modulo 11 digit: 11 minus the remainder, and 0 when that gives 10 or 11.
	''' </summary>
	Private Function Dv11(ByVal pSoma As Integer) As Integer
		Return IIf(pSoma Mod 11 < 2, 0, 11 - pSoma Mod 11)
	End Function

	''' <summary>
	''' True when each of the last qtde digits equals Dv11 of the weighted sum of all digits before it.
	''' </summary>
	Private Function ConfereDv11(ByVal d As String, ByVal qtde As Integer, ByVal pesoMax As Integer) As Boolean
		For i As Integer = d.Length - qtde + 1 To d.Length
			If Dv11(Soma(Left(d, i - 1), pesoMax)) <> Val(Mid(d, i, 1)) Then Return False
		Next
		Return True
	End Function

	''' <summary>
	''' False, with the reason in erro, when the state is unknown or the number of digits is not one
	''' the state uses. "ISENTO" is left to the caller.
	''' </summary>
	Public Function ValidaTamanhoIE(ByVal ie As String, ByVal uf As String, ByRef erro As String) As Boolean
		uf = UCase(Trim(uf))
		If Not Mascaras.ContainsKey(uf) Then
			erro = "UF inválida"
			Return False
		End If
		If Mascara(Digitos(ie, uf), uf) = "" Then
			erro = "A IE de " & uf & " deve ter " & String.Join(" ou ", Mascaras(uf).Select(Function(m) m.Count(Function(c) c = "#"c)).Distinct()) & " dígitos"
			Return False
		End If
		erro = ""
		Return True
	End Function

	''' <summary>
	''' Checks the state's check digit rule (SINTEGRA's "conferência de inscrições estaduais").
	''' </summary>
	Public Function IsIeValida(ByVal ie As String, ByVal uf As String) As RetIE
		Dim erro As String = ""
		uf = UCase(Trim(uf))
		If Not ValidaTamanhoIE(ie, uf, erro) Then Return IIf(Mascaras.ContainsKey(uf), RetIE.TamanhoInvalido, RetIE.UFInvalida)

		Dim d As String = Digitos(ie, uf)
		Dim n As Integer = d.Length
		Dim ok As Boolean
		Dim r As Integer

		Select Case uf
			Case "AC", "DF"
				' 13 digits, two check digits; AC numbers start with 01, DF numbers with 07.
				ok = Left(d, 2) = IIf(uf = "AC", "01", "07") And ConfereDv11(d, 2, 9)
			Case "AM", "CE", "ES", "MS", "MT", "PB", "PI", "RS", "SC", "SE"
				ok = ConfereDv11(d, 1, 9)
			Case "MA", "PA"
				ok = Left(d, 2) = IIf(uf = "MA", "12", "15") And ConfereDv11(d, 1, 9)
			Case "PR"
				ok = ConfereDv11(d, 2, 7)
			Case "RJ"
				ok = ConfereDv11(d, 1, 7)
			Case "TO"
				' The 11-digit form carries the company kind (01, 02, 03 or 99) in digits 3-4,
				' which the check digit leaves out.
				If n = 11 Then
					ok = {"01", "02", "03", "99"}.Contains(Mid(d, 3, 2))
					d = Left(d, 2) & Mid(d, 5)
				Else
					ok = True
				End If
				ok = ok And ConfereDv11(d, 1, 9)
			Case "AL", "RN"
				' Starts with 24 (AL) or 20 (RN); digit = (sum x 10) mod 11, with 10 giving 0.
				r = (Soma(Left(d, n - 1), 10) * 10) Mod 11
				ok = Left(d, 2) = IIf(uf = "AL", "24", "20") And IIf(r = 10, 0, r) = Val(Right(d, 1))
			Case "AP"
				' Starts with 03; the range of the first eight digits adds p to the sum and gives
				' the digit d when 11 minus the remainder is 11.
				Dim num As Long = Val(Left(d, 8))
				Dim p As Integer = IIf(num <= 3017000, 5, IIf(num <= 3019022, 9, 0))
				Dim dd As Integer = IIf(num > 3017000 And num <= 3019022, 1, 0)
				r = 11 - (p + Soma(Left(d, 8), 9)) Mod 11
				ok = Left(d, 2) = "03" And IIf(r = 10, 0, IIf(r = 11, dd, r)) = Val(Right(d, 1))
			Case "GO"
				' A remainder of 1 gives 1 for the numbers 10103105 to 10119997 and 0 otherwise.
				r = Soma(Left(d, 8), 9) Mod 11
				If r = 1 Then
					ok = IIf(Val(Left(d, 8)) >= 10103105 And Val(Left(d, 8)) <= 10119997, 1, 0) = Val(Right(d, 1))
				Else
					ok = ConfereDv11(d, 1, 9)
				End If
			Case "BA"
				' Modulo 10 when the first digit (8-digit numbers) or the second (9-digit numbers)
				' is 0-5 or 8, else modulo 11. The last digit is computed first, then the one before
				' it over the base plus that last digit.
				Dim modulo As Integer = IIf("0123458".Contains(Mid(d, n - 7, 1)), 10, 11)
				Dim base As String = Left(d, n - 2)
				For Each b As String In {base, base & Right(d, 1)}
					r = Soma(b, 9)
					ok = IIf(modulo = 10, (10 - r Mod 10) Mod 10, Dv11(r)) = Val(Mid(d, IIf(b = base, n, n - 1), 1))
					If Not ok Then Exit For
				Next
			Case "MG"
				' First digit: a 0 goes after the 3-digit municipality code, the 12 digits are
				' multiplied by 1, 2, 1, 2..., the digits of the products are added, and the digit
				' is what takes the sum to the next multiple of 10. Second digit: modulo 11 with
				' weights 2 to 11.
				Dim b As String = Left(d, 3) & "0" & Mid(d, 4, 8)
				Dim produtos As String = ""
				For i As Integer = 1 To 12
					produtos &= Val(Mid(b, i, 1)) * IIf(i Mod 2 = 1, 1, 2)
				Next
				r = produtos.Sum(Function(c) Val(c)) Mod 10
				ok = IIf(r = 0, 0, 10 - r) = Val(Mid(d, 12, 1)) And Dv11(Soma(Left(d, 12), 11)) = Val(Right(d, 1))
			Case "PE"
				' 9 digits: two modulo 11 digits. The former 14-digit form: 11 minus the remainder,
				' less 10 when above 9, with weights 2 to 9 then 1 to 5.
				If n = 9 Then
					ok = ConfereDv11(d, 2, 9)
				Else
					r = 11 - Soma(Left(d, 13), 9, 1) Mod 11
					ok = IIf(r > 9, r - 10, r) = Val(Right(d, 1))
				End If
			Case "RO"
				' The 14-digit form weighs all 13 digits; the former 9-digit form only digits 4 to 8
				' (the municipality code is left out). 11 minus the remainder, less 10 when above 9.
				r = 11 - Soma(IIf(n = 14, Left(d, 13), Mid(d, 4, 5)), 9) Mod 11
				ok = IIf(r > 9, r - 10, r) = Val(Right(d, 1))
			Case "RR"
				' Starts with 24; weights 1 to 8 from the left, digit = sum mod 9.
				Dim s As Integer = 0
				For i As Integer = 1 To 8
					s += Val(Mid(d, i, 1)) * i
				Next
				ok = Left(d, 2) = "24" And s Mod 9 = Val(Right(d, 1))
			Case "SP"
				' The 9th digit weighs the first 8 by 1, 3, 4, 5, 6, 7, 8, 10 (rural: the 8 after "P"),
				' the 12th weighs the first 11 by 2 to 10; each is the last figure of the remainder.
				If d.StartsWith("P") Then d = Mid(d, 2)
				Dim pesos() As Integer = {1, 3, 4, 5, 6, 7, 8, 10}
				Dim s As Integer = 0
				For i As Integer = 1 To 8
					s += Val(Mid(d, i, 1)) * pesos(i - 1)
				Next
				ok = (s Mod 11) Mod 10 = Val(Mid(d, 9, 1))
				If n = 12 Then ok = ok And (Soma(Left(d, 11), 10) Mod 11) Mod 10 = Val(Mid(d, 12, 1))
		End Select

		Return IIf(ok, RetIE.IEValida, RetIE.IEInvalida)
	End Function

	''' <summary>
	''' The number in the state's display mask, or the text unchanged when no mask fits it.
	''' </summary>
	Public Function FormatIE(ByVal ie As String, ByVal uf As String) As String
		uf = UCase(Trim(uf))
		If Not Mascaras.ContainsKey(uf) Then Return ie
		Dim d As String = Digitos(ie, uf).Replace("P", "")
		Dim m As String = Mascara(Digitos(ie, uf), uf)
		If m = "" Then Return ie
		Dim retorno As String = ""
		Dim j As Integer = 0
		For Each c As Char In m
			If c = "#"c Then
				retorno &= d(j)
				j += 1
			Else
				retorno &= c
			End If
		Next
		Return retorno
	End Function

End Module
