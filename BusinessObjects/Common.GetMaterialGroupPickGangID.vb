Partial Public Module Common
    Public Function GetMaterialGroupPickGangIDIfExists(ByVal nMaterialGroupID As Integer, ByVal nSiteID As Integer) As Integer
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim szErrorMessage As String = String.Empty
        Dim objTable As New DataTable
        Dim szSQL As String = "SELECT PickingGangID FROM BinReceiptDefaults WHERE MaterialGroupID =" & nMaterialGroupID & " AND ProductionFacilityID =" & nSiteID

        Try
            objTable.Columns.Add("PickingGangID")
            objAccessMyData = New DataAccess.AccessMyData(gobjSettings.DatabaseConnectionString)
            If Not objAccessMyData.OpenRecord(szSQL, objTable, szErrorMessage) Then
                Return 0
            Else
                Return CInt(objTable.Rows(0).Item("PickingGangID"))
            End If

        Catch ex As Exception
            szErrorMessage = "GetMaterialGroupPickGangIDIfExists :" & ex.Message
        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try
        Return -1
    End Function
End Module
