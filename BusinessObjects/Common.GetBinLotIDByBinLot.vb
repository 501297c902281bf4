Partial Public Module Common
    Public Function GetBinLotIDByBinLot(ByVal szBinLot As String, ByRef nBinLotIDs As List(Of Integer), ByVal nProduceID As Integer, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim dat As New DataTable("BinLot")
        Dim szSQL As String = "SELECT BinLotID, Description FROM BinLot WHERE Description = '" & Replace(szBinLot, "'", "''") & "'"

        Try
            dat.Columns.Add("BinLotID")
            dat.Columns.Add("Description")
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            If Not objAccessMyData.OpenRecord(szSQL, dat, szErrorMessage) AndAlso szErrorMessage.Length > 0 Then Return False
            For Each dr As DataRow In dat.Rows
                nBinLotIDs.Add(CInt(dr("BinLotID")))
            Next
            If nBinLotIDs.Count = 0 Then
                szErrorMessage = "Bin Lot not found"
                Return False
            End If
            Return True
        Catch ex As Exception
            szErrorMessage = "GetBinLots :" & ex.Message
        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try
    End Function
End Module
