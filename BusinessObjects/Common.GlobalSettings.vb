Partial Public Module Common
    Public Function CheckForGlobalSettingsAndDownloadIfRequired(ByRef szErrorMessage As String) As Boolean
        Dim objAccessLocalData As New DataAccess.AccessMyData(gobjSettings.DatabaseConnectionString)
        Dim db As New DataTable("Settings")
        Dim objDataSet As New DataSet("GlobalSettings")
        Dim szHash As String = String.Empty
        Dim bAlertUserToSETTINGSChange As Boolean = False
        Dim szSQL As String = String.Empty

        Try
            If gobjRFConnection.IsConnected = False Then
                Return True
            End If

            db.Columns.Add("Value")

            'Firstly get the current system setting bin receipt controls hash from the the local database.
            If Not objAccessLocalData.OpenRecord("SELECT Value FROM SystemSetting WHERE Description ='GlobalSettings'", db, szErrorMessage) Then
                If szErrorMessage.Length > 0 Then Return False
            End If
            If gobjRFConnection.IsConnected = False Then
                Return True
            End If

            'If the system setting bin receipt controls in the local database is the same as on the server then don't download.
            If Not gobjTelroVikWeb.GetGlobalSettings(objDataSet, szHash, szErrorMessage) Then
                Return False
            End If
            If db.Rows.Count > 0 Then
                If db.Rows(0).Item("Value") = szHash Then
                    Return True
                End If
            End If

            'If no settings returned ignore.
            If objDataSet.Tables(0).Rows.Count = 0 Then Return True

            'Set the Device setting Paramaters
            With gobjSettings
                Dim dr As DataRow

                For Each dr In objDataSet.Tables(0).Rows
                    Select Case dr("Description").ToString
                        Case "BinReceiptDefaultBinType"
                            .BinReceiptBinTypeDefault = dr("Value").ToString
                        Case "BinReceiptDefaultPickGang"
                            .BinReceiptPickGangDefault = dr("Value").ToString
                        Case "BinReceiptDefaultTruckingCompany"
                            .BinReceiptTruckCompanyDefault = dr("Value").ToString
                        Case "BinReceiptSingleYardPerDocket"
                            .SingleYardPerDocket = dr("Value").ToString
                        Case "BinReceiptDefaultTargetLocation"
                            .BinReceiptTargetLocationDefault = dr("Value").ToString
                        Case "DocketNumberPrefix"
                            .BinReceiptDocketNumberPrefix = dr("Value").ToString
                        Case "TruckCompanyPrefix"
                            .BinReceiptTruckCompanyPrefix = dr("Value").ToString
                        Case "PickGangPrefix"
                            .BinReceiptPickGangPrefix = dr("Value").ToString
                        Case "AlertUserToSettingsChange"
                            bAlertUserToSETTINGSChange = CBool(dr("Value"))
                        Case "AllowUsersToChangeGlobalSettings"
                            .AllowUsersToChangeGlobalSettings = dr("Value")
                        Case "AutoLogout"
                            .AutoLogout = dr("Value")
                        Case "AutoLogoutTime"
                            .AutoLogoutTime = CInt(dr("Value"))
                        Case "AdminPassword"
                            szSQL = "DELETE FROM SystemSetting WHERE Description ='AdminPassword'"
                            If Not objAccessLocalData.ExecuteNonQuery(szSQL, szErrorMessage) Then Return False
                            szSQL = "INSERT INTO SystemSetting (Description,Value) VALUES ('AdminPassword','" & Replace(dr("Value").ToString, "'", "''") & "')"
                            If Not objAccessLocalData.ExecuteNonQuery(szSQL, szErrorMessage) Then Return False
                        Case "SyncDeviceTimeWithServer"
                            .TimeSync = dr("Value")
                        Case "DisableAutoMasterdataCheck"
                            .BinReceiptAutoMasterdataDownload = dr("Value")
                        Case "BinTransferDefaultTruckCompany"
                            .BinTransferTruckCompanyDefault = dr("Value")
                        Case "BinTransferDefaultToTransfer"
                            .BinTransferTransferSiteDefault = dr("Value")
                        Case "BinTransferDefaultToLoadout"
                            .BinTransferLoadoutSiteDefault = dr("Value")
                        Case "EmptyBinTransferDefaultTruckCompany"
                            .EmptyBinTruckCoDefault = dr("Value")
                        Case "EmptyBinTransferDefaultBinType"
                            .EmptyBinBinTypeDefault = dr("Value")
                        Case "LocationMode"
                            .LocationMode = dr("Value")
                        Case "LocationSaveOn"
                            .SaveOn = dr("Value")
                        Case "LocationValidation"
                            .ValidationType = dr("Value")
                        Case "AutoRFSend"
                            .AutoRFSend = dr("Value")
                        Case "AutoRFSendDuration"
                            .AutoRFSendFrequency = dr("Value")
                        Case "LocationUsePalletInformationScreen"
                            .UsePalletInformationScreen = dr("Value")
                        Case "LocationRoomPrefix"
                            .RoomPrefix = dr("Value").ToString
                        Case "LocationRowPrefix"
                            .RowPrefix = dr("Value").ToString
                        Case "LocationColumnPrefix"
                            .ColPrefix = dr("Value").ToString
                        Case "LocationHeightPrefix"
                            .HeiPrefix = dr("Value").ToString
                        Case "LocationRowRequired"
                            .RequiredRow = dr("Value")
                        Case "LocationColumnRequired"
                            .RequiredCol = dr("Value")
                        Case "LocationHeightRequired"
                            .RequiredHei = dr("Value")
                        Case "DocketNumberMod11CheckDigitCheck"
                            .EnforceMod11CheckDigitCheckForBinReceipts = dr("Value")
                        Case "BinReceiptRoom"
                            .BinReceiptRoomPrefix = dr("Value").ToString
                        Case "BinReceiptBinType"
                            .BinReceiptBinTypePrefix = dr("Value").ToString
                        Case Else
                            If dr("Description").ToString.Contains("|") Then
                                If Not SetSpecialGlobalSettings(dr("Description").ToString, dr("Value").ToString, szErrorMessage) Then
                                    Return False
                                End If
                            Else
                                szErrorMessage = "Setting " & dr("Description").ToString & " with Value " & dr("Value").ToString & " not recognised."
                            End If

                    End Select
                Next

                .RequiredRoom = True

                'Save the Settings 
                If Not .SaveSettings Then
                    szErrorMessage = "Cannot save Settings File."
                    Return False
                End If
            End With

            'Update the settings value in the SystemSetting table to the retrieved setting value.
            If Not ExecuteWithParameters(gobjSettings.DatabaseConnectionString, "INSERT INTO SystemSetting (Description,Value) SELECT @p0,'' WHERE NOT EXISTS (SELECT 1 FROM SystemSetting WHERE Description = @p0)", szErrorMessage, "GlobalSettings") Then Return False
            If Not objAccessLocalData.ExecuteNonQuery("UPDATE SystemSetting SET Value = '" & Replace(szHash, "'", "''") & "' WHERE Description ='GlobalSettings'", szErrorMessage) Then Return False
            If bAlertUserToSETTINGSChange Then
                MsgBox("Global Settings have changed", MsgBoxStyle.Information, "Global settings have changed.")
            End If

            'Following code is temporary until the settingsfile is turned off.
            db.Rows.Clear()
            If Not objAccessLocalData.OpenRecord("SELECT Value FROM SystemSetting WHERE Description ='AdminPassword'", db, szErrorMessage) Then
                If szErrorMessage.Length > 0 Then Return False
            Else
                gobjSettings.AdminPassword = db.Rows(0).Item("Value")
            End If

            If objDataSet.Tables(1).Rows.Count > 0 Then
                'Delete all the data in the BinReceiptDefaults table first.
                szSQL = "DELETE FROM BinReceiptDefaults"
                If Not objAccessLocalData.ExecuteNonQuery(szSQL, szErrorMessage) Then Return False
            End If
            For Each drDefault As DataRow In objDataSet.Tables(1).Rows
                szSQL = "INSERT INTO BinReceiptDefaults (MaterialGroupID, ProductionFacilityID, TruckingCompanyID, PickingGangID, PalletTypeID, RoomID , RowID ) VALUES (" & CInt(drDefault("MaterialGroupID")) & "," & CInt(drDefault("ProductionFacilityID")) & "," & CInt(drDefault("TruckingCompanyID")) & "," & CInt(drDefault("PickingGangID")) & "," & CInt(drDefault("PalletTypeID")) & "," & CInt(drDefault("LocationRoomID")) & "," & CInt(drDefault("LocationRowID")) & ")"
                If Not objAccessLocalData.ExecuteNonQuery(szSQL, szErrorMessage) Then Return False
            Next

            Return True

        Catch ex As Exception
            If ex.Message.Contains("remote name could not be resolved") Then
                Return True
            End If
            szErrorMessage = "CheckForGlobalSettingsANdDownloadIfRequired :" & ex.Message
        Finally
            objAccessLocalData.Dispose()
            objAccessLocalData = Nothing
        End Try

    End Function

    Public Function SetSpecialGlobalSettings(ByVal szDescription As String, ByVal szValue As String, ByRef szErrorMessage As String) As Boolean
        Dim szParts() As String = Split(szDescription, "|")

        Try
            Select Case True
                Case szParts(0).Contains("MGC")
                    If Not SaveSiteColour(szParts(1), szValue, gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
            End Select
            Return True
        Catch ex As Exception
            szErrorMessage = ":" & ex.Message
        End Try

    End Function
End Module
