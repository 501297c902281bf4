Partial Public Module Common

    Public Function Mod11_IsOkay(ByVal strMod11 As String) As Boolean
        Return True
    End Function
End Module
