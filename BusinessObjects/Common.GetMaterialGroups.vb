Partial Public Module Common
    Public Function GetMaterialGroups(ByRef dat As DataTable, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim szSQL As String = "SELECT MaterialGroupID, Description, Colour, ProduceID FROM MaterialGroup"
        Try
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            If Not objAccessMyData.OpenRecord(szSQL, dat, szErrorMessage) Then
                If String.IsNullOrEmpty(szErrorMessage) AndAlso dat.Rows.Count = 0 Then szErrorMessage = "No Material Group(s) cached in TelroVik Mobile."
                Return False
            End If
            Return True
        Catch ex As Exception
            szErrorMessage = "GetMaterialGroups :" & ex.Message
        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try
    End Function
End Module
