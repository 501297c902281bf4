Partial Public Module Common
    Public Function CalculateMod11CheckDigitFor10DigitNumber(ByVal newNumber As String) As String

        ' Input of up to nine characters is accepted; a longer string throws before any padding.
        If Len(newNumber) > 9 Then
            Throw New System.ArgumentException("newNumber must be less than 9 numeric characters")
        End If

        ' After left padding to nine characters the Substring keeps the whole string, so "1"
        ' becomes "000000001".
        newNumber = newNumber.PadLeft(9, "0"c)
        newNumber = newNumber.Substring(Len(newNumber) - 9, 9)

        ' Ten slots are allocated, but only the first nine weights are used, one per padded digit.
        Dim arSeed(9) As Integer
        arSeed(0) = 29
        arSeed(1) = 23
        arSeed(2) = 19
        arSeed(3) = 17
        arSeed(4) = 13
        arSeed(5) = 7
        arSeed(6) = 5
        arSeed(7) = 3
        arSeed(8) = 2

        Return CalculateMod11CheckDigit(arSeed, newNumber)
    End Function

    Private Function CalculateMod11CheckDigit(ByVal arSeed() As Integer, ByVal newNumber As String) As String
        Dim i As Integer = 0
        Dim sum As Integer = 0
        Dim mod11 As Integer = 0

        ' Val turns a non-digit character into 0. For "000000001" the sum is 2*1 = 2.
        For i = 0 To Len(newNumber) - 1
            sum += arSeed(i) * Val(newNumber.Substring(i, 1))
        Next

        ' remove the remainder of sum / 11 (modulus 11)                
        mod11 = sum Mod 11

        ' if last digit of the number is 10, then change to 0
        If mod11 = 10 Then
            mod11 = 0
        End If

        'add the mod11 check digit
        newNumber &= mod11.ToString()

        ' The result is always ten characters; "000000001" returns "0000000012".
        Return newNumber
    End Function
End Module
