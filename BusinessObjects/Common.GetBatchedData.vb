Partial Public Module Common
    Public Function GetBatchedData(ByVal szSQL As String, ByRef dat As DataTable, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim szTempSQL As String = String.Empty
        Dim objTable As DataTable = Nothing
        Dim szFieldNames As String = String.Empty

        Try
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            If dat.Columns.Count = 0 Then
                szTempSQL = "PRAGMA table_info(" & dat.TableName & ")"
                objTable = New DataTable
                objTable.Columns.Add("name")

                'Find out the field names of the requested table.
                If Not objAccessMyData.OpenRecord(szTempSQL, objTable, szErrorMessage) Then Return False
                'dAn attempt to put the field names into the datatable in the correct order.
                For Each dr As DataRow In objTable.Rows
                    dat.Columns.Add(dr("name").ToString)
                    szFieldNames &= dr("name").ToString & ","
                Next
                szFieldNames = Mid(szFieldNames, 1, Len(szFieldNames) - 1)
                szSQL = Replace(szSQL, "*", szFieldNames)
            End If

            If Not objAccessMyData.OpenRecord(szSQL, dat, szErrorMessage) Then
                If szErrorMessage.Length > 0 Then Return False
            End If
            Return True
        Catch ex As Exception
            szErrorMessage = "GetSites :" & ex.Message
        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try
    End Function
End Module
