''' <summary>
''' Validates a CPF by recomputing both mod-11 check digits and comparing them with its tenth and
''' eleventh digits.
''' </summary>
Module modValidaCpf

    Public Function IsCpfValido(ByVal pCpf As String) As Boolean
        Dim SomaTotal As Integer = 0
        Dim Digito As Integer
        Dim IndiceCpf As Integer
        Dim NumericCpf As String

        NumericCpf = GetNumericFromString(pCpf)

        If NumericCpf.Length = 11 Then

            For IndiceCpf = 1 To 9
                ' Weights run from 10 down to 2 over nine digits. The second pass uses 11 down to
                ' 2 over ten digits, so it covers the first check digit.
                SomaTotal = SomaTotal + (Val(Mid(NumericCpf, IndiceCpf, 1)) * (11 - IndiceCpf))
            Next

            ' The subtraction is SomaTotal mod 11. Remainder 4 gives 7, and remainders 1 and 0
            ' give 10 and 11, which become 0.
            Digito = 11 - (SomaTotal - Int(SomaTotal / 11) * 11)

            If Digito = 10 Or Digito = 11 Then

                Digito = 0

            End If

            If Digito <> (Val(Mid(NumericCpf, 10, 1))) Then

                Return False

            End If

            SomaTotal = 0

            For IndiceCpf = 1 To 10
                SomaTotal = SomaTotal + (Val(Mid(NumericCpf, IndiceCpf, 1)) * (12 - IndiceCpf))
            Next

            Digito = 11 - (SomaTotal - Int(SomaTotal / 11) * 11)

            If Digito = 10 Or Digito = 11 Then

                Digito = 0

            End If

            If Digito <> (Val(Mid(NumericCpf, 11, 1))) Then

                Return False

            End If

            Return True

        Else

            Return False

        End If

    End Function

End Module
