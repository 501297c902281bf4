Partial Public Module Common
    Public Function GetRecordCount(ByRef nCount As Integer, ByVal szSQL As String, ByVal szDatabaseConnectionString As String, ByRef szErrorMEssage As String) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Try
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            If Not objAccessMyData.ExecuteScalar(szSQL, Nothing, nCount, szErrorMEssage) Then
                If szErrorMEssage.Length > 0 Then
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            szErrorMEssage = "GetRecordCount :" & ex.Message
        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try
    End Function
End Module
