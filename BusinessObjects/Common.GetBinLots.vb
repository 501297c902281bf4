Partial Public Module Common
    Public Function GetBinLots(ByRef dat As DataTable, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim szSQL As String = "SELECT BinLotID, Description FROM BinLot"

        Try
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            If Not objAccessMyData.OpenRecord(szSQL, dat, szErrorMessage) Then Return False
            Return True
        Catch ex As Exception
            szErrorMessage = "GetBinLots :" & ex.Message
        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try
    End Function
End Module
