Partial Public Module Common
    ''' <summary>
    ''' Each scanner is disposed and set to Nothing, so a repeated call skips it and still returns
    ''' True. Any exception is rethrown to the caller.
    ''' </summary>
    Public Function UnSetupScanner()
        Try
            If gobjScanner1 IsNot Nothing Then
                gobjScanner1.Dispose()
                gobjScanner1 = Nothing
            End If

            If gobjScanner2 IsNot Nothing Then
                gobjScanner2.Dispose()
                gobjScanner2 = Nothing
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Module
