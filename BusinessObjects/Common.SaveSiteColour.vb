Partial Public Module Common
    Public Function SaveSiteColour(ByVal szDescription As String, ByVal szColour As String, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessLocalData As DataAccess.AccessMyData = Nothing
        Dim szSQL As String = String.Empty

        Try
            objAccessLocalData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            'Update the colour of the material group.
            szSQL = "UPDATE MaterialGroup Set Colour = '" & Replace(szColour, "'", "''") & "' WHERE Description ='" & Replace(szDescription, "'", "''") & "'"
            If Not objAccessLocalData.ExecuteNonQuery(szSQL, szErrorMessage) Then Return False
            Return True
        Catch ex As Exception
            szErrorMessage = "SaveSiteColour :" & ex.Message
        Finally
            If objAccessLocalData IsNot Nothing Then objAccessLocalData.Dispose()
        End Try

    End Function
End Module
