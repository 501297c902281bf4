Partial Public Module Common
    Public Function GetBinReceiptLocationDefaultsIfExists(ByRef nRoomID As Integer, ByRef nRowID As Integer) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim szErrorMessage As String = String.Empty
        Dim objTable As New DataTable
        Dim szSQL As String = "SELECT RoomID, RowID FROM BinReceiptDefaults WHERE MaterialGroupID =" & gobjSettings.CurrentMaterialGroupID & " AND ProductionFacilityID =" & gobjSettings.CurrentSiteID

        Try
            objTable.Columns.Add("RoomID")
            objTable.Columns.Add("RowID")
            objAccessMyData = New DataAccess.AccessMyData(gobjSettings.DatabaseConnectionString)
            If Not objAccessMyData.OpenRecord(szSQL, objTable, szErrorMessage) Then
                Return False
            Else
                nRoomID = objTable.Rows(0).Item("RoomID")
                nRowID = objTable.Rows(0).Item("RowID")
            End If

        Catch ex As Exception
            szErrorMessage = "GetMaterialGroupPalletTypeIDIfExists :" & ex.Message
            Return False
        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try
        Return True

    End Function
End Module
