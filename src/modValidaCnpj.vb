''' <summary>
''' Validates a CNPJ by recomputing its two mod-11 check digits and comparing them with its last two
''' characters.
''' </summary>
Module modValidaCnpj

    Public Function IsCnpjValido(ByVal pCnpj As String) As Boolean

        Dim Numero As Integer
        Dim Multiplicador As Integer
        Dim MultValida As Integer
        Dim Soma As Long
        Dim WDV1 As Integer
        Dim WDV2 As Integer
        Dim numeric As String

        IsCnpjValido = False
        WDV1 = 0
        WDV2 = 0
        numeric = GetNumericFromString(pCnpj)
        If numeric.Length <> 14 Then
            Exit Function
        End If

        ' Pass 5 weights digits 1 to 12 as 5,4,3,2,9…2, and pass 6 weights digits 1 to 13 as
        ' 6,5,4,3,2,9…2.
        For Multiplicador = 5 To 6
            Soma = 0
            MultValida = Multiplicador
            For Numero = 1 To Multiplicador + 7
                Soma = Soma + Val(Mid(numeric, Numero, 1)) * MultValida
                MultValida = IIf(MultValida > 2, MultValida - 1, 9)
            Next

            Soma = Soma Mod 11
            ' A remainder of 0 or 1 gives 0, otherwise 11 minus it: remainder 3 gives 8.
            If Multiplicador = 5 Then WDV1 = IIf(Soma > 1, 11 - Soma, 0)
            If Multiplicador = 6 Then WDV2 = IIf(Soma > 1, 11 - Soma, 0)
        Next

        If CStr(WDV1) & CStr(WDV2) = Right(numeric, 2) Then
            IsCnpjValido = True
        End If

    End Function

End Module
