Partial Public Module Common

    Public Function CalculateCheckDigit(ByVal CheckValue As String) As String

        Dim SumDigit As Integer = 0
        Dim i As Integer = 0

        ' Every character except the last is weighted from Length down to 2. For "1230" that is
        ' 1*4 + 2*3 + 3*2 = 16, then 16 Mod 11 = 5, and 5 Mod 10 = 5.
        For i = 0 To CheckValue.Length - 2

            SumDigit += CDbl(CheckValue.Substring(i, 1)) * (CheckValue.Length - i)

        Next

        SumDigit = SumDigit Mod 11

        SumDigit = SumDigit Mod 10

        ' The last character is replaced rather than appended, so "1230" becomes "1235".
        Return Mid(CheckValue.ToString(), 1, CheckValue.ToString().Length - 1) & SumDigit.ToString()

    End Function
End Module
