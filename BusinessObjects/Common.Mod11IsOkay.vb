Partial Public Module Common

    Public Function Mod11_IsOkay(ByVal strMod11 As String) As Boolean
        'A bin number is 9 digits and their Mod 11 check digit.
        If strMod11 Is Nothing OrElse Not System.Text.RegularExpressions.Regex.IsMatch(strMod11, "^[0-9]{10}$") Then Return False
        Return CalculateMod11CheckDigitFor10DigitNumber(strMod11.Substring(0, 9)) = strMod11
    End Function
End Module
