Partial Public Module Common
    Public Function DeleteBin(ByVal szBinNumber As String, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim szSQL As String = "DELETE FROM Bin WHERE BinNumber ='" & Replace(szBinNumber, "'", "''") & "'"
        Try
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            If Not objAccessMyData.ExecuteNonQuery(szSQL, szErrorMessage) Then Return False
            Return True
        Catch ex As Exception
            szErrorMessage = "DeleteBin :" & ex.Message
        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try

    End Function
End Module
