Imports BusinessObjects.TelroVikRFServer
Imports System.Windows.Forms

Partial Public Module Common

    Public Function CheckForMasterdataAndDownload(ByVal nType As MasterDataType, ByRef szErrorMessage As String, Optional ByRef szReport As String = Nothing, Optional ByVal bBinReceiptLocationsOnly As Boolean = False) As Boolean

        Dim bWasLocationDataSetReturned As Boolean = False
        Dim bDeleteExisting As Boolean
        Dim objDataSet As New DataSet("Masterdata")
        bDeleteExisting = False
        Dim objAccessLocalData As DataAccess.AccessMyData
        Dim szMasterDataVersion As String = String.Empty
        objAccessLocalData = New DataAccess.AccessMyData(gobjSettings.DatabaseConnectionString)
        Dim db As New DataTable("MasterdataVersion")
        Dim objTable As DataTable

        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            If szReport IsNot Nothing Then szReport = "Masterdata returned from TelroVik :" & vbCrLf & vbCrLf
            If gobjRFConnection.IsConnected Then
                db.Columns.Add("Value")
                RaiseEvent EventHasOccurred(EventType.MasterdataProgress, EventResult.Success, "Start")
                RaiseEvent EventHasOccurred(EventType.MasterdataProgress, EventResult.Success, "Checking " & nType.ToString & " version")
                If bBinReceiptLocationsOnly = True Then
                    If Not gobjTelroVikWeb.GetMasterDataWithSubType(szErrorMessage, objDataSet, nType, gobjSettings.CurrentSiteID, szMasterDataVersion, MasterdataSubType.BinReceiptLocations) Then
                        Return False
                    End If
                Else
                    If Not gobjTelroVikWeb.GetMasterData(szErrorMessage, objDataSet, nType, gobjSettings.CurrentSiteID, szMasterDataVersion) Then
                        Return False
                    End If
                End If

                'If the MEasterdata version is the same don't download the masterdata.
                If Not objAccessLocalData.OpenRecord("SELECT Value FROM SystemSetting WHERE Description ='" & nType.ToString & "MasterdataVersion'", db, szErrorMessage) Then
                    If szErrorMessage.Length > 0 Then Return False
                End If
                If db.Rows.Count > 0 Then
                    If db.Rows(0).Item("Value") = szMasterDataVersion Then
                        Return True
                    End If
                End If
                'Unless a single yard is used per docket, remove the TargetLocation table.
                If gobjSettings.SingleYardPerDocket = False Then
                    If objDataSet.Tables.Contains("TargetLocation") Then
                        objDataSet.Tables.Remove(objDataSet.Tables("TargetLocation"))
                    End If
                End If
                'If new downoad the Masterdata from the Server
                RaiseEvent EventHasOccurred(EventType.MasterdataProgress, EventResult.Success, objDataSet.Tables.Count)
                'For each table in the masterdata send to the sqllite database
                For Each objTable In objDataSet.Tables
                    bWasLocationDataSetReturned = False
                    bDeleteExisting = False
                    If objTable.TableName <> "Row" Then
                        If objTable.Rows.Count = 0 Then
                            If objTable.TableName = "ThirdParties" Then
                                szErrorMessage = "No External Bin Locations data returned from TelroVik."
                            Else
                                szErrorMessage = "No " & objTable.TableName & " data returned from TelroVik."
                            End If
                            Return False
                        End If
                    End If

                    Select Case objTable.TableName
                        Case "PickingGang"
                            objTable.TableName = "PickGang"
                        Case "TruckingCompany"
                            objTable.TableName = "TruckCompany"
                        Case "MarketHold"
                            objTable.Columns.Remove("ProductRestrictionDescription")
                            objTable.Columns("Code").ColumnName = "Description"
                        Case "QCPins"
                            bDeleteExisting = True
                            objTable.TableName = "QCPin"
                            objTable.Columns(1).ColumnName = "Description"
                            objTable.Columns(2).ColumnName = "Type"
                        Case "Defects"
                            objTable.TableName = "Defect"
                            bDeleteExisting = True
                            objTable.Columns.Remove("DefectGroupId")
                            objTable.Columns.Remove("DefectGroupDescription")
                            objTable.Columns(1).ColumnName = "Description"
                            objTable.Columns(2).ColumnName = "Type"
                        Case "SampleSizes"
                            objTable.TableName = "SampleSize"
                            objTable.Columns(1).ColumnName = "Description"
                            objTable.Columns(2).ColumnName = "Type"
                            bDeleteExisting = True
                        Case "Room"
                            bWasLocationDataSetReturned = True
                        Case "Row"
                            bWasLocationDataSetReturned = True
                        Case "ProductionArea"
                            bDeleteExisting = True
                        Case "TargetLocation"
                            bWasLocationDataSetReturned = True
                            objTable.TableName = "Room"
                    End Select
                    If szReport IsNot Nothing Then
                        szReport &= objTable.TableName & " - " & objTable.Rows.Count & " rows" & vbCrLf
                    End If
                    RaiseEvent EventHasOccurred(EventType.MasterdataProgress, EventResult.Success, "Saving " & objTable.TableName & " data")
                    If bWasLocationDataSetReturned = True Then
                        If Not SaveSiteLocationMasterdata(objTable, gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
                    Else
                        If Not SaveMasterdata(objTable, gobjSettings.DatabaseConnectionString, szErrorMessage, bDeleteExisting) Then Return False
                    End If

                Next

            Else
                szErrorMessage = "This functionality requires a WiFi connection, please move back into coverage range and try again."
                Return False
            End If

            If szReport IsNot Nothing Then
                szReport &= vbCrLf & "Masterdata returned successfully."
            End If

            'Then update the MasterdataVErsion Table with the new Version Hash.
            If Not ExecuteWithParameters(gobjSettings.DatabaseConnectionString, "INSERT INTO SystemSetting (Description,Value) SELECT @p0,'' WHERE NOT EXISTS (SELECT 1 FROM SystemSetting WHERE Description = @p0)", szErrorMessage, nType.ToString & "MasterdataVersion") Then Return False
            If Not objAccessLocalData.ExecuteNonQuery("UPDATE SystemSetting SET Value = '" & Replace(szMasterDataVersion, "'", "''") & "' WHERE Description ='" & nType.ToString & "MasterdataVersion'", szErrorMessage) Then Return False
            Return True

        Catch ex As Exception
            szErrorMessage = "CheckForMasterdataAndDownload:" & ex.Message
        Finally
            RaiseEvent EventHasOccurred(EventType.MasterdataProgress, EventResult.Success, "Stop")
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Function
End Module
