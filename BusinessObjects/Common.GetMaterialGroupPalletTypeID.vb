Partial Public Module Common
    Public Function GetMaterialGroupPalletTypeIDIfExists(ByVal nMaterialGroupID As Integer, ByVal nSiteID As Integer) As Integer
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim szErrorMessage As String = String.Empty
        Dim objTable As New DataTable
        'Does the material type exist in the PalletType table ?
        Dim szSQL As String = "SELECT PalletTypeID FROM BinReceiptDefaults WHERE MaterialGroupID =" & nMaterialGroupID & " AND ProductionFacilityID =" & nSiteID

        Try
            objTable.Columns.Add("PalletTypeID")
            objAccessMyData = New DataAccess.AccessMyData(gobjSettings.DatabaseConnectionString)
            If Not objAccessMyData.OpenRecord(szSQL, objTable, szErrorMessage) Then
                Return 0
            Else
                Return CInt(objTable.Rows(0).Item("PalletTypeID"))
            End If

        Catch ex As Exception
            szErrorMessage = "GetMaterialGroupPalletTypeIDIfExists :" & ex.Message
        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try
        Return -1
    End Function
End Module
