Imports BusinessObjects.TelroVikRFServer
Imports System.Windows.Forms

Partial Public Module Common
    ''' <summary>
    ''' The twelve table deletes run in a fixed order and stop at the first failure, leaving earlier
    ''' tables already processed. The five masterdata resets follow, and then the defaults are
    ''' cleared and saved. Every step uses gobjSettings' connection string, while the defaults are
    ''' written to the objSettings passed in.
    ''' </summary>
    Public Function PurgeAllMasterdataAndResetAllDefaults(ByRef objSettings As Settings, ByVal ctrl As Control, ByRef szErrorMessage As String) As Boolean

        Try
            ' The Finally block restores the cursor on every exit, including the early Return
            ' False paths.
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' DeleteMasterdataByTable fills szErrorMessage on failure, and that text is returned
            ' to the caller without a message box here.
            If Not DeleteMasterdataByTable("TruckCompany", gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
            If Not DeleteMasterdataByTable("PickGang", gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
            If Not DeleteMasterdataByTable("TargetLocation", gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
            If Not DeleteMasterdataByTable("BinType", gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
            If Not DeleteMasterdataByTable("Room", gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
            If Not DeleteMasterdataByTable("Row", gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
            If Not DeleteMasterdataByTable("ThirdParties", gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
            If Not DeleteMasterdataByTable("MarketHold", gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
            If Not DeleteMasterdataByTable("Defect", gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
            If Not DeleteMasterdataByTable("SampleSIze", gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
            If Not DeleteMasterdataByTable("QCPin", gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
            If Not DeleteMasterdataByTable("Grower", gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
            ' Unlike the table deletes, a reset failure is shown to the user through
            ' DisplayMessageBox before returning False, with the RF connection state passed along.
            If Not ResetMasterdata(MasterDataType.BinReceipts, gobjSettings.DatabaseConnectionString, szErrorMessage) Then
                DisplayMessageBox(ErrorType.eDisplay, ctrl, "Masterdata Error", szErrorMessage, gobjRFConnection.IsConnected)
                Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End If
            If Not ResetMasterdata(MasterDataType.BinTransfer, gobjSettings.DatabaseConnectionString, szErrorMessage) Then
                DisplayMessageBox(ErrorType.eDisplay, ctrl, "Masterdata Error", szErrorMessage, gobjRFConnection.IsConnected)
                Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End If
            If Not ResetMasterdata(MasterDataType.EmptyBinTransfer, gobjSettings.DatabaseConnectionString, szErrorMessage) Then
                DisplayMessageBox(ErrorType.eDisplay, ctrl, "Masterdata Error", szErrorMessage, gobjRFConnection.IsConnected)
                Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End If
            If Not ResetMasterdata(MasterDataType.ConditionChecking, gobjSettings.DatabaseConnectionString, szErrorMessage) Then
                DisplayMessageBox(ErrorType.eDisplay, ctrl, "Masterdata Error", szErrorMessage, gobjRFConnection.IsConnected)
                Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End If
            If Not ResetMasterdata(MasterDataType.Locations, gobjSettings.DatabaseConnectionString, szErrorMessage) Then
                DisplayMessageBox(ErrorType.eDisplay, ctrl, "Masterdata Error", szErrorMessage, gobjRFConnection.IsConnected)
                Windows.Forms.Cursor.Current = Cursors.Default
                Return False
            End If
            ' Minus one is written to each stored default selection for receipts, transfers and
            ' empty bins, so no masterdata row is preselected after the purge.
            With objSettings
                .BinReceiptBinTypeDefault = -1
                .BinReceiptPickGangDefault = -1
                .BinReceiptTargetLocationDefault = -1
                .BinReceiptTruckCompanyDefault = -1
                .BinTransferLoadoutSiteDefault = -1
                .BinTransferTransferSiteDefault = -1
                .EmptyBinBinTypeDefault = -1
                .EmptyBinTruckCoDefault = -1
                ' Returns False with a fixed message when the settings file cannot be saved, after
                ' all tables have already been deleted and reset.
                If Not .SaveSettings Then
                    szErrorMessage = "Cannot save Settings File."
                    Return False
                End If
            End With
        Catch ex As Exception
            ' The exception text is prefixed with the function name, so the caller can tell where
            ' it came from.
            szErrorMessage = "PurgeAllMasterdataAndResetAllDefaults :" & ex.Message
            Return False
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

        ' True is reached only after every delete, every reset and the settings save succeed.
        Return True
    End Function
End Module
