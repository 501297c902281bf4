Partial Public Module Common
    Public Function GetBatchedLocationCount(ByRef nCount As Integer, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim szSQL As String = String.Empty

        Try
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            szSQL = "SELECT COUNT(*) FROM BatchedLocation"
            If Not objAccessMyData.ExecuteScalar(szSQL, Nothing, nCount, szErrorMessage) Then
                If szErrorMessage.Length > 0 Then
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            szErrorMessage = "GetBatchedLocationCount :" & ex.Message
        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try
    End Function
End Module
