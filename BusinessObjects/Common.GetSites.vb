Partial Public Module Common
    Public Function GetSites(ByRef dat As DataTable, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim szSQL As String = "SELECT SiteID, Description FROM Site"

        Try
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            If Not objAccessMyData.OpenRecord(szSQL, dat, szErrorMessage) Then Return False
            Return True
        Catch ex As Exception
            szErrorMessage = "GetSites :" & ex.Message
        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try
    End Function

End Module
