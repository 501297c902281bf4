' Handles barcode scans and button actions for the location form, turning scanned room, row,
' column, height and item codes into saved location records. ScannerHasFired is the central
' routine: the Enter key, the Save button and the pallet-info box all route into it. It moves
' itself onto the UI thread first, then branches on the current screen. On the pallet-info screen
' it looks the pallet up through the web service. Otherwise it collects location parts until the
' part named by the SaveOn setting arrives, then validates with FormIsValid and LocationValidation
' and saves. Other handlers send, delete or download batched and site locations, and most call
' ResetAutoLogon, restarting the timer whose tick closes the form.
Imports System.Net
Imports BusinessObjects.Common
Imports BusinessObjects.TelroVikRFServer

Partial Public Class Location
    Inherits System.Windows.Forms.Form

#Region "Delegates"

    ''' <summary>
    ''' Delegate shapes used to call form methods on the UI thread when the caller is on another
    ''' thread.
    ''' </summary>
    Private Delegate Sub invokeCallback(ByVal value As EventType, ByVal result As EventResult, ByVal szData As String)
    Private Delegate Sub invokeUpdateProperty(ByVal value As String, ByVal szData As String)
    Private Delegate Sub invokeScannerHasFired(ByVal szScan As String)

#End Region

#Region "Declarations"

    ''' <summary>
    ''' Order matches the values of mlSelectedIndex, so ePalletInfo selects the pallet lookup branch
    ''' in ScannerHasFired and every other value selects the location-capture branch.
    ''' </summary>
    Private Enum Screens
        eScan
        ePalletInfo
        eView
        eBatchedSiteLocations
    End Enum

#End Region

#Region "Mehtods"

    ''' <summary>
    ''' Refreshes the Room and Row count labels from the local database; each count is fetched
    ''' separately, so one failure shows a warning and leaves that label unchanged while the other
    ''' can still update.
    ''' </summary>
    Private Sub UpdateBatchedSiteLocationCount()

        Dim lRecordCount As Integer
        Dim szErrorMessage As String = ""

        If Not GetRecordCount(lRecordCount, "SELECT COUNT(*) FROM Room", gobjSettings.DatabaseConnectionString, szErrorMessage) Then
            DisplayMessageBox(ErrorType.Warning, Me, "Room Count", szErrorMessage, gobjRFConnection.IsConnected)
        Else
            lblBatchedRooms.Text = lRecordCount.ToString
        End If

        If Not GetRecordCount(lRecordCount, "SELECT COUNT(*) FROM Row", gobjSettings.DatabaseConnectionString, szErrorMessage) Then
            DisplayMessageBox(ErrorType.Warning, Me, "Row Count", szErrorMessage, gobjRFConnection.IsConnected)
        Else
            lblBatchedRows.Text = lRecordCount.ToString
        End If

    End Sub

    ''' <summary>
    ''' Checks the visible required fields in the order Room, Row, Column, Height, Item, and puts
    ''' focus on the first one that fails so the user can correct it straight away; returns False
    ''' with the message in szErrorMessage.
    ''' </summary>
    Private Function FormIsValid(ByRef szErrorMessage As String) As Boolean

        Try

            ' Room is checked before the Validation.None shortcut, so a required Room is still
            ' enforced even when validation is off.
            If txtRoom.Visible And gobjSettings.RequiredRoom Then
                If txtRoom.Text.Length = 0 Then
                    szErrorMessage = "Room is a required field."
                    txtRoom.Focus()
                    txtRoom.SelectAll()
                    FormIsValid = False
                    Exit Function
                End If
            End If

            'if validation is None only care about Name
            If gobjSettings.ValidationType = BusinessObjects.Common.Validation.None Then
                FormIsValid = True
                Exit Function
            End If

            ' Row, Column and Height are enforced only when the box is visible and its setting
            ' marks it as required.
            If txtRow.Visible And gobjSettings.RequiredRow Then
                If txtRow.Text.Length = 0 Then
                    szErrorMessage = "Row is a required field."
                    txtRow.Focus()
                    txtRow.SelectAll()
                    FormIsValid = False
                    Exit Function
                End If
            End If

            If txtColumn.Visible And gobjSettings.RequiredCol Then
                If txtColumn.Text.Length = 0 Then
                    szErrorMessage = "Column is a required field."
                    txtColumn.Focus()
                    txtColumn.SelectAll()
                    FormIsValid = False
                    Exit Function
                End If
            End If
            If txtHeight.Visible And gobjSettings.RequiredHei Then
                If txtHeight.Text.Length = 0 Then
                    szErrorMessage = "Height is a required field."
                    txtHeight.Focus()
                    txtHeight.SelectAll()
                    FormIsValid = False
                    Exit Function
                End If
            End If

            ' Item must always be present and numeric once validation is on; for example
            ' "00012345" passes and "A0012345" fails.
            If txtItem.Text.Length = 0 Then
                szErrorMessage = "Item is a required field."
                txtItem.Focus()
                txtItem.SelectAll()
                FormIsValid = False
                Exit Function
            Else
                If Not IsNumeric(txtItem.Text) Then
                    szErrorMessage = "Item isn't a valid Pallet/Bin number."
                    txtItem.Focus()
                    txtItem.SelectAll()
                    FormIsValid = False
                    Exit Function
                End If
            End If
            FormIsValid = True
            Exit Function
        Catch ex As Exception
            ' On an exception the function falls out of the Try without assigning a result, so it
            ' returns the default False and the message starts with ":".
            szErrorMessage = ":" & ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Central handler for scanned or typed input; depending on the screen and the scan's prefix it
    ''' stores one location part, moves focus to the next field, or validates and saves the whole
    ''' location.
    ''' </summary>
    Private Sub ScannerHasFired(ByVal szScan As String)

        Dim szErrorMessage As String = ""
        Dim textbx As EvreRex.RoundTextBox.RoundTextBox = Nothing
        Dim cPallets As DataSet = New DataSet("PalletLOData")
        Dim obj As BusinessObjects.Location
        Dim mySound As Sound
        Try

            ' The wait cursor is set before the thread check, and the Finally block restores it on
            ' whichever thread runs it.
            Cursor.Current = Cursors.WaitCursor

            ' When called off the UI thread, the call re-enters through Invoke, which blocks until
            ' the UI-thread run completes; the Finally block then still runs on this thread too.
            If Me.InvokeRequired Then
                Dim f As New invokeScannerHasFired(AddressOf ScannerHasFired)
                f = New invokeScannerHasFired(AddressOf ScannerHasFired)
                Me.Invoke(f, szScan)
                Exit Sub
            End If

            ResetAutoLogon()

            Select Case mlSelectedIndex

                Case Screens.ePalletInfo

                    ' Only 20-, 10- and 8-character scans are accepted; a 20-character scan keeps
                    ' characters 13 to 20, so "ABCDEFGHIJKL12345678" becomes "12345678". Any other
                    ' length is silently ignored.
                    Select Case szScan.Length
                        Case 20
                            PalletInfoScan = Mid(szScan, 13, 8)

                        Case 10, 8
                            PalletInfoScan = szScan

                        Case Else

                            Exit Sub

                    End Select

                    'Check for connection, if disconnected display error message
                    If Not gobjRFConnection.IsConnected Then
                        DisplayMessageBox(ErrorType.Stop, Me, "No WiFi", "Please move into a WiFi coverage area and try again.", gobjRFConnection.IsConnected)
                        Exit Sub
                    End If

                    ' The enquiry needs a live connection, which is why connectivity is checked
                    ' first; on success the labels below show the first row of the first returned
                    ' table.
                    If Not gobjTelroVikWeb.Enquiry(PalletInfoScan, cPallets, gobjSettings.CurrentMaterialGroupID, szErrorMessage) Then
                        DisplayMessageBox(ErrorType.Stop, Me, "Enquiry Error", szErrorMessage, gobjRFConnection.IsConnected)
                        Exit Sub
                    End If

                    lblLOPriority.Text = cPallets.Tables(0).Rows(0)("LoadoutPriority").ToString
                    lblMatIndicator.Text = cPallets.Tables(0).Rows(0)("MaturityIndicator").ToString
                    lblOrderNumber.Text = cPallets.Tables(0).Rows(0)("OrderNumber").ToString
                    lblPreloadStatus.Text = cPallets.Tables(0).Rows(0)("PreloadStatus").ToString
                    lblPalletStatus.Text = cPallets.Tables(0).Rows(0)("PalletStatus").ToString

                    ' Builds the location text as room-row-position-level, for example "A-3-12-2".
                    lblLocation.Text = cPallets.Tables(0).Rows(0)("LocationRoom").ToString & "-" & _
                        cPallets.Tables(0).Rows(0)("LocationRow").ToString & "-" & _
                        cPallets.Tables(0).Rows(0)("position").ToString & "-" & _
                        cPallets.Tables(0).Rows(0)("level").ToString

                Case Else
                    ' Prefixes are tested in the order room, row, column, height, so if two
                    ' prefixes share a start the earlier one wins; the length check matters
                    ' because StartsWith on an empty prefix would match every scan.
                    Select Case True
                        Case szScan.StartsWith(gobjSettings.RoomPrefix) And gobjSettings.RoomPrefix.Length > 0
                            ' Drops the first character of the scan, so with room prefix "R" the
                            ' scan "R12" stores "12". When this part is not the SaveOn part, focus
                            ' moves to the next field and no save happens.
                            Room = Mid(szScan, 2, Len(szScan) - 1)
                            If gobjSettings.SaveOn <> SaveOn.SaveOnRoom Then
                                txtRow.Focus()
                                txtRow.SelectAll()
                                Exit Sub
                            End If

                        Case szScan.StartsWith(gobjSettings.RowPrefix) And gobjSettings.RowPrefix.Length > 0
                            Row = Mid(szScan, 2, Len(szScan) - 1)
                            If gobjSettings.SaveOn <> SaveOn.SaveOnRow Then
                                ' Focus skips to the next visible field: Column, then Height, then
                                ' Item.
                                If txtColumn.Visible Then
                                    txtColumn.Focus()
                                    txtColumn.SelectAll()
                                    Exit Sub
                                End If
                                If txtHeight.Visible Then
                                    txtHeight.Focus()
                                    txtHeight.SelectAll()
                                    Exit Sub
                                End If
                                txtItem.Focus()
                                txtItem.SelectAll()
                                Exit Sub
                            End If

                        Case szScan.StartsWith(gobjSettings.ColPrefix) And gobjSettings.ColPrefix.Length > 0
                            Col = Mid(szScan, 2, Len(szScan) - 1)
                            If gobjSettings.SaveOn <> SaveOn.SaveOnCol Then
                                If txtHeight.Visible Then
                                    txtHeight.Focus()
                                    txtHeight.SelectAll()
                                    Exit Sub
                                End If
                                txtItem.Focus()
                                txtItem.SelectAll()
                                Exit Sub
                            End If

                        Case szScan.StartsWith(gobjSettings.HeiPrefix) And gobjSettings.HeiPrefix.Length > 0
                            Hei = Mid(szScan, 2, Len(szScan) - 1)
                            If gobjSettings.SaveOn <> SaveOn.SaveOnHei Then
                                txtItem.Focus()
                                txtItem.SelectAll()
                                Exit Sub
                            End If

                        Case Else

                            ' A scan matching no prefix is treated as the item, using the same
                            ' length rules as the pallet lookup; an unrecognised length plays the
                            ' decode sound three times and stops.
                            Select Case szScan.Length
                                Case 20
                                    Item = Mid(szScan, 13, 8)
                                Case 8, 10
                                    Item = szScan
                                Case Else
                                    mySound = New Sound("\Windows\decode.wav")
                                    mySound.Play()
                                    mySound.Play()
                                    mySound.Play()
                                    Exit Sub
                            End Select
                            ' The item only triggers a save when SaveOn is SaveOnItem; otherwise
                            ' it is just stored.
                            If gobjSettings.SaveOn <> SaveOn.SaveOnItem Then
                                Exit Sub
                            End If
                    End Select

                    'Validate Form
                    If Not FormIsValid(szErrorMessage) Then
                        DisplayMessageBox(ErrorType.Stop, Me, "Validation Error", szErrorMessage, gobjRFConnection.IsConnected)
                        Dim mysound3 As New Sound("\Windows\decode.wav")
                        mysound3.Play()
                        mysound3.Play()
                        mysound3.Play()
                        Exit Sub
                    End If

                    'Save the received Room & Shelf information
                    obj = New BusinessObjects.Location(gobjSettings.DatabaseConnectionString)

                    obj.Item = Item
                    obj.Room = Room.ToUpper
                    obj.Row = Row.ToUpper
                    obj.Col = Col
                    obj.Hei = Hei
                    obj.User = gobjSettings.LastUserLogin
                    obj.DateTime = (Now.ToShortDateString & " " & (Format(Now, "HH:mm")))
                    obj.User = gobjSettings.CurrentAppUserID
                    obj.DeviceName = Dns.GetHostName()

                    If Not LocationValidation(gobjSettings.ValidationType, obj, gobjSettings.DatabaseConnectionString, szErrorMessage) Then
                        DisplayMessageBox(ErrorType.Stop, Me, "Validation Error", szErrorMessage, gobjRFConnection.IsConnected)
                        Dim mysound2 As New Sound("\Windows\decode.wav")
                        mysound2.Play()
                        mysound2.Play()
                        mysound2.Play()
                        ' Picks the field to focus from the wording of the validation message;
                        ' checks run in the order Room, Row, Col, Hei, and the first match wins.
                        Select Case True
                            Case szErrorMessage.Contains("Room") : textbx = Me.txtRoom
                            Case szErrorMessage.Contains("Row") : textbx = Me.txtRow
                            Case szErrorMessage.Contains("Col") : textbx = Me.txtColumn
                            Case szErrorMessage.Contains("Hei") : textbx = Me.txtHeight
                        End Select
                        If Not textbx Is Nothing Then
                            textbx.Focus()
                            textbx.SelectAll()
                        End If
                        Exit Sub
                    End If

                    ' On a failed save the error text is shown here, and the entered values
                    ' stay in place.
                    If Not obj.SaveLocation(szErrorMessage) Then
                        DisplayMessageBox(ErrorType.Stop, Me, "Save Location Error", szErrorMessage, gobjRFConnection.IsConnected)
                        Exit Sub
                    End If


            End Select

        Catch ex As Exception
            DisplayMessageBox(ErrorType.Stop, Me, "Scanner Has Fired", ex.Message, gobjRFConnection.IsConnected)
        Finally
            ' Runs after every outcome, including early exits, so the scan box regains focus on
            ' the matching device type.
            ReFocusScanTextbox()
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Sends all batched locations; only on success is the list re-bound with no selection and the
    ''' count refreshed, so after a failure the list still shows the unsent records.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSend.Click

        Dim szErrorMessage As String = ""

        ResetAutoLogon()

        If Not SendAllLocations(gobjSettings.DatabaseConnectionString, szErrorMessage) Then
            MsgBox(szErrorMessage, MsgBoxStyle.Critical, "Location Send Error")
        Else
            tlBatchedLocations.DataSource = BusinessObjects.Location.BatchedLocations(gobjSettings.DatabaseConnectionString)
            tlBatchedLocations.SelectedIndex = -1
            tlBatchedLocations.ForceRefresh()
            UpdateBatchedLocationCount()
        End If

    End Sub

    ''' <summary>
    ''' Deletes the selected batched row; does nothing when no row is selected.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        Dim szErrorMessage As String = ""
        Dim szLineIDZendetec As String = ""
        Dim szLineID As String = ""
        Dim szRoom As String = ""
        Dim szRow As String = ""

        ResetAutoLogon() 'Reset Autologon Event

        If tlBatchedLocations.SelectedIndex = -1 Then Exit Sub
        'Remove Batched Location Record

        szLineIDZendetec = CType(CType(tlBatchedLocations.DataSource, DataTable).Rows(tlBatchedLocations.SelectedIndex).Item(0), String)
        ' Columns 0 and 2 of the bound table supply the two line IDs.
        szLineID = CType(CType(tlBatchedLocations.DataSource, DataTable).Rows(tlBatchedLocations.SelectedIndex).Item(2), String)

        ' Column 1 holds a dash-separated location; for "A-3-12" the room is "A" and the row is
        ' "3", so the value needs at least one dash.
        szRoom = Split(CType(CType(tlBatchedLocations.DataSource, DataTable).Rows(tlBatchedLocations.SelectedIndex).Item(1), String), "-")(0)
        szRow = Split(CType(CType(tlBatchedLocations.DataSource, DataTable).Rows(tlBatchedLocations.SelectedIndex).Item(1), String), "-")(1)

        If Not DeleteBatchedLocation(szLineIDZendetec, szLineID, szRoom, szRow, gobjSettings.DatabaseConnectionString, szErrorMessage) Then
            DisplayMessageBox(ErrorType.Warning, btnDelete, "Delete Record Error", szErrorMessage, gobjRFConnection.IsConnected)
            Exit Sub
        End If

        'Refresh Batched Locations TouchList
        tlBatchedLocations.DataSource = BusinessObjects.Location.BatchedLocations(gobjSettings.DatabaseConnectionString)
        tlBatchedLocations.SelectedIndex = -1
        tlBatchedLocations.ForceRefresh()
        UpdateBatchedLocationCount()

        AnEventHasOccurred(EventType.DeleteRecord, EventResult.Success, "")


    End Sub

    ''' <summary>
    ''' Passes the Item box text through the same path as a scan, so the text is handled by its
    ''' prefix and length like any barcode.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        'Send Item for processing.
        ScannerHasFired(txtItem.Text)

    End Sub

    ''' <summary>
    ''' Downloads site-location master data and saves each returned table locally; when disconnected
    ''' it returns True without downloading anything.
    ''' </summary>
    Private Function CheckForMasterdataAndDownload(ByRef szErrorMessage As String) As Boolean

        Dim cMasterdata As DataSet
        Dim szResultStatus As String = String.Empty
        Dim Table As DataTable

        Try
            cMasterdata = New DataSet("Masterdata")

            'Check for connection, if disconnected display error message
            If gobjRFConnection.IsConnected Then

                If Not gobjTelroVikWeb.GetMasterData(szErrorMessage, cMasterdata, MasterDataType.SiteLocations, gobjSettings.CurrentSiteID, szResultStatus) Then Return False

                'Check and Save Data
                For Each Table In cMasterdata.Tables
                    ' An empty table stops the loop with an error, but tables saved earlier in the
                    ' loop stay saved.
                    If Table.Rows.Count = 0 Then
                        szErrorMessage = "No " & Table.TableName & " data returned from TelroVik for Site ID " & gobjSettings.CurrentSiteID
                        Return False
                    End If

                    If Not SaveSiteLocationMasterdata(Table, gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
                Next

            End If

            Return True

        Catch ex As Exception
            ' The exception path leaves no explicit result, so the function returns False with
            ' this prefixed message.
            szErrorMessage = "CheckForMasterdataAndDownload:" & ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Runs the master-data download, then refreshes the site-location count and list, and enables
    ''' btnBack4 only after a successful download while connected.
    ''' </summary>
    Private Function DownloadLocationData(ByRef szErrorMessage As String) As Boolean

        Dim lRecordCount As Integer = 0

        Try
            'Check for connection, if disconnected display error message
            If gobjRFConnection.IsConnected Then
                Cursor.Current = Cursors.WaitCursor
                'Check and download lookup data
                If Not CheckForMasterdataAndDownload(szErrorMessage) Then
                    Return False
                End If

                UpdateBatchedSiteLocationCount()

                'Refresh Batched Locations TouchList
                tlSiteLocations.DataSource = BusinessObjects.Location.GetBatchedSiteLocationData(gobjSettings.DatabaseConnectionString)
                tlSiteLocations.SelectedIndex = -1

                btnBack4.Enabled = True
            End If
            ' A disconnected device also reaches here and reports success without changing any
            ' data.
            Return True
        Catch ex As Exception
            szErrorMessage = "DownloadLocationData :" & ex.Message
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    Private Sub btnGetLocations_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetLocations.Click

        Dim szErrorMessage As String = ""

        ResetAutoLogon()

        'Check and download data
        If Not DownloadLocationData(szErrorMessage) Then
            DisplayMessageBox(ErrorType.Warning, btnGetLocations, "Get Locations Error", szErrorMessage, gobjRFConnection.IsConnected)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Shows the last stored send error, if there is one, when the label is double-tapped.
    ''' </summary>
    Private Sub lblBatched_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBatched.DoubleClick

        If mszErrorMessage.Length = 0 Then Exit Sub
        DisplayMessageBox(ErrorType.Warning, Me, "Send Location Error", mszErrorMessage, gobjRFConnection.IsConnected)

    End Sub

    Private Sub txtItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItem.KeyDown

        Select Case e.KeyCode
            ' Enter submits the Item box text exactly as a scan would.
            Case Keys.Enter, Keys.Return
                ScannerHasFired(txtItem.Text)
        End Select

    End Sub

    ''' <summary>
    ''' When auto-logout is on, toggling Enabled restarts the timer's countdown, so each user action
    ''' postpones the automatic close.
    ''' </summary>
    Private Sub ResetAutoLogon()

        'Reset Autologon if selected
        If gobjSettings.AutoLogout Then
            mtmr.Enabled = False
            mtmr.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Fires only after a full timer interval with no ResetAutoLogon call, and closes the form.
    ''' </summary>
    Private Sub mtmr_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtmr.Tick

        CloseForm()

    End Sub


    Private Sub txtPalletInfoScan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPalletInfoScan.KeyDown

        If e.KeyCode = Keys.Enter Then
            ' Sends LOPalletNumber rather than the raw text of the key's box; ScannerHasFired then
            ' applies the pallet-info length rules.
            ScannerHasFired(LOPalletNumber)
        End If

    End Sub

    Private Sub ReFocusScanTextbox()

        Try
            ' Refocusing happens only when GetDeviceType returns "CV31"; any error here is ignored
            ' so it cannot mask the result of the calling routine.
            If GetDeviceType() <> "CV31" Then Exit Sub
            txtScanFocus.Focus()
            txtScanFocus.SelectAll()
        Catch ex As Exception
            'Do nothing.
        End Try

    End Sub
#End Region

End Class
