Partial Public Module Common
    Public Function GetLastLoggedInUser(ByRef szUsername As String, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim dat As DataTable
        Dim szSQL As String = String.Empty

        Try
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            dat = New DataTable("LastLoggedInUser")
            dat.Columns.Add("Username", Type.GetType("System.String"))

            szSQL = "SELECT Value as Username FROM SystemSetting WHERE Description = 'LastUserLogin'"
            If Not objAccessMyData.OpenRecord(szSQL, dat, szErrorMessage) Then
                If szErrorMessage.Length > 0 Then
                    Return False
                Else
                    szErrorMessage = ""
                End If
            Else
                szUsername = dat.Rows(0).Item("Username")
            End If
            Return True
        Catch ex As Exception
            szErrorMessage = "GetMasterdata :" & ex.Message
        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try

    End Function
End Module
