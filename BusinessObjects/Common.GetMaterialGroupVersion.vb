Partial Public Module Common
    Public Function GetMaterialGroupVersion(ByRef szHash As String, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim dat As DataTable
        Dim szSQL As String = String.Empty

        Try
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            dat = New DataTable("MaterialGroupVersion")
            dat.Columns.Add("MaterialGroupVersion", Type.GetType("System.String"))

            szSQL = "SELECT Value as MaterialGroupVersion FROM SystemSetting WHERE Description = 'MaterialGroupVersion'"
            If Not objAccessMyData.OpenRecord(szSQL, dat, szErrorMessage) Then
                If szErrorMessage.Length > 0 Then
                    Return False
                Else
                    szErrorMessage = ""
                End If
            Else
                szHash = dat.Rows(0).Item("MaterialGroupVersion")
            End If
            Return True
        Catch ex As Exception
            szErrorMessage = "GetMaterialGroupVersion :" & ex.Message
        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try
    End Function
End Module
