' Handles barcode scans and fills the lookup lists for the bin receipt form. A scanned master-data
' code is matched against the first word of each list item's description, and the matching combo
' entry is selected. A scanned ten-digit bin number is checked and saved as a Bin on the current
' receipt; the count display is then refreshed and any lot temperature is copied onto the bin.
' LoadCombos builds the truck company, pick gang, bin type, site, room and row lists from the
' database, and AddScannedBin reads them back by the combos' selected indexes, so each list's
' order has to match its combo. In pick block mode, the first scan of a new lot sets the bin lot
' and turns TLabel10 red instead of saving a bin.
Imports BusinessObjects
Imports BusinessObjects.Common

Partial Public Class BinReceipt
    Inherits System.Windows.Forms.Form

#Region " Barcode Scanning "

#Region " Set Sort Columns "

    ''' <summary>
    ''' Selects the truck company whose description's first word equals the scanned value. For
    ''' example, "ABC Haulage Ltd" has its first space at position 4, so Mid takes 3 characters and
    ''' "ABC" is compared with szValue.
    ''' </summary>
    Private Sub SetTruckCompany(ByVal szValue As String)

        Dim bFound As Boolean = False
        Dim sMessage As String = String.Empty
        Dim sFirstWordinDescription As String = String.Empty

        ' The flag stays True while the selection is stepped through each item, so code that
        ' checks it can tell these changes from user picks. It is cleared at the end whether or
        ' not a match was found.
        mbFormIsLoading = True

        ' The message shows the scanned value with its last character dropped.
        sMessage = "No Truck Companies found to match scanned Truck Company " & Mid(szValue, 1, Len(szValue) - 1)

        For nCount As Integer = 0 To lstTruckingCompany.Count - 1

            ' The selection is moved to each item before it is tested, so on a match the combo is
            ' already on the right entry when the loop exits. With no match, it stays on the last
            ' item.
            cmbTruckCompany.SelectedItemIndex = nCount

            ' A description with no space is compared whole.
            If InStr(lstTruckingCompany(nCount).Description, " ") > 0 Then

                sFirstWordinDescription = Mid(lstTruckingCompany(nCount).Description, 1, InStr(lstTruckingCompany(nCount).Description, " ") - 1)
            Else
                sFirstWordinDescription = lstTruckingCompany(nCount).Description
            End If

            If sFirstWordinDescription = szValue Then
                bFound = True
                Exit For
            End If
        Next
        ' A matched truck company counts as an edit only when a docket number has already been
        ' entered.
        If bFound And Me.DocketNumber.Length > 0 Then mbIsDirty = True

        If Not bFound Then
            DisplayMessageBox(ErrorType.Error, Me, "No Masterdata Found", sMessage, gobjRFConnection.IsConnected)
        End If

        mbFormIsLoading = False

    End Sub

    ''' <summary>
    ''' Same first-word match as SetTruckCompany, applied to lstPickGang and cmbPickGang. Unlike the
    ''' truck company, a match here does not set mbIsDirty.
    ''' </summary>
    Private Sub SetPickGang(ByVal szValue As String)

        Dim bFound As Boolean = False
        Dim sMessage As String = String.Empty
        Dim sFirstWordinDescription As String = String.Empty

        mbFormIsLoading = True

        For nCount As Integer = 0 To lstPickGang.Count - 1

            ' The message is built inside the loop, so it is only set when the list has at least
            ' one item.
            sMessage = "No Pick Gangs found to match scanned Pick Gang " & Mid(szValue, 1, Len(szValue) - 1)

            cmbPickGang.SelectedItemIndex = nCount


            If InStr(lstPickGang(nCount).Description, " ") > 0 Then

                sFirstWordinDescription = Mid(lstPickGang(nCount).Description, 1, InStr(lstPickGang(nCount).Description, " ") - 1)
            Else
                sFirstWordinDescription = lstPickGang(nCount).Description
            End If

            If sFirstWordinDescription = szValue Then
                bFound = True
                Exit For
            End If
        Next

        If Not bFound Then
            DisplayMessageBox(ErrorType.Error, Me, "No Masterdata Found", sMessage, gobjRFConnection.IsConnected)
        End If

        mbFormIsLoading = False
    End Sub

    ''' <summary>
    ''' Same first-word match as SetPickGang, applied to lstBinType and cmbBinType.
    ''' </summary>
    Private Sub SetBinType(ByVal szValue As String)

        Dim bFound As Boolean = False
        Dim sMessage As String = String.Empty
        Dim sFirstWordinDescription As String = String.Empty

        mbFormIsLoading = True

        For nCount As Integer = 0 To lstBinType.Count - 1

            sMessage = "No Bin Types found to match scanned Bin Type " & Mid(szValue, 1, Len(szValue) - 1)
            cmbBinType.SelectedItemIndex = nCount


            If InStr(lstBinType(nCount).Description, " ") > 0 Then

                sFirstWordinDescription = Mid(lstBinType(nCount).Description, 1, InStr(lstBinType(nCount).Description, " ") - 1)
            Else
                sFirstWordinDescription = lstBinType(nCount).Description
            End If

            If sFirstWordinDescription = szValue Then
                bFound = True
                Exit For
            End If
        Next

        If Not bFound Then
            DisplayMessageBox(ErrorType.Error, Me, "No Masterdata Found", sMessage, gobjRFConnection.IsConnected)
        End If

        mbFormIsLoading = False

    End Sub

    ''' <summary>
    ''' Same first-word match as SetTruckCompany, applied to the site's room list that cmbRoom shows.
    ''' </summary>
    Private Sub SetRoom(ByVal szValue As String)

        ' Matching is against lstSiteFilteredRooms by index, so that list must be in the same
        ' order as the items cmbRoom shows.
        Dim bFound As Boolean = False
        Dim sMessage As String = String.Empty
        Dim sFirstWordinDescription As String = String.Empty

        mbFormIsLoading = True

        For nCount As Integer = 0 To lstSiteFilteredRooms.Count - 1

            sMessage = "No Rooms found to match scanned Room " & Mid(szValue, 1, Len(szValue) - 1)
            cmbRoom.SelectedItemIndex = nCount


            If InStr(lstSiteFilteredRooms(nCount).Description, " ") > 0 Then

                sFirstWordinDescription = Mid(lstSiteFilteredRooms(nCount).Description, 1, InStr(lstSiteFilteredRooms(nCount).Description, " ") - 1)
            Else
                sFirstWordinDescription = lstSiteFilteredRooms(nCount).Description
            End If

            If sFirstWordinDescription = szValue Then
                bFound = True
                Exit For
            End If
        Next
        If Not bFound Then
            DisplayMessageBox(ErrorType.Error, Me, "No Masterdata Found", sMessage, gobjRFConnection.IsConnected)
        End If

        mbFormIsLoading = False

    End Sub

    ''' <summary>
    ''' Puts the lot taken from a bin number into txtBinLot. AddScannedBin compares later scans
    ''' against this text to spot a change of lot.
    ''' </summary>
    Private Sub SetBinLotByScan(ByVal szBinLot As String)
        txtBinLot.Text = szBinLot

    End Sub
#End Region

#Region " Bin Capture "

    ''' <summary>
    ''' Validates the scanned bin text, builds a Bin from the current combo selections, and saves it
    ''' against mobjReceipt. Returns True for "nothing to do" cases as well as for success; False
    ''' means szErrorMessage holds the reason.
    ''' </summary>
    Private Function AddScannedBin(ByRef szErrorMessage As String) As Boolean

        Dim nLotID As Integer = -1
        Dim objBin As Bin

        Try

            Cursor.Current = Cursors.WaitCursor

            ' With no receipt loaded, the scan is ignored rather than reported.
            If mobjReceipt Is Nothing Then
                Return True
            End If

            ' Text shorter than 5 characters is treated as a partial scan and ignored quietly.
            ' Only lengths 5 to 9 and non-numeric text reach the error below.
            If txtScannedBin.Text.Length < 5 Then
                Return True
            End If

            If txtScannedBin.Text.Length <> 10 Or Not IsNumeric(txtScannedBin.Text) Then
                szErrorMessage = "Invalid Bin scanned"
                Return False

            End If

            ' The first four digits are the bin lot. For example, "1234567890" gives lot "1234".
            Dim sBinLot As String = Mid(txtScannedBin.Text, 1, 4)

            ' Lots of 9000 and above do not carry a real lot, so the user types one in. Whatever
            ' is entered replaces the four digits for the rest of this method.
            If CInt(sBinLot) >= 9000 Then
                sBinLot = InputBox("Please enter the Bin Lot", "9000 Series Bin Card")
            End If


            ' In pick block mode a scan must pass a three-way check before a bin is saved. An
            ' empty or different bin lot is taken as a lot change: the scan only sets the lot,
            ' loads its areas and returns True without saving.
            If gobjSettings.BinReceiptsUsePickBlock Then

                Select Case True

                    Case txtBinLot.Text.Length = 0

                        'bin lot will  be scanned and blank
                        SetBinLotByScan(sBinLot)
                        Call LoadProductAreaByBunLotID()
                        ' The red label marks "lot set, block not yet chosen". The third case
                        ' below relies on this colour.
                        TLabel10.BackColor = Color.Red
                        Dim snd As New Sound("\Windows\decode.wav")
                        snd.Play()

                        Return True

                    Case txtBinLot.Text <> sBinLot
                        'bin lot will be scanned on a different lot
                        SetBinLotByScan(sBinLot)
                        Call LoadProductAreaByBunLotID()
                        TLabel10.BackColor = Color.Red
                        Dim snd As New Sound("\Windows\decode.wav")
                        snd.Play()
                        Return True

                    ' The lot matches, but the label is still red, so no pick block has been
                    ' confirmed. Only once the label is no longer red does the scan fall through
                    ' to saving.
                    Case TLabel10.BackColor = Color.Red 'we have the correct bin lot if we get here
                        szErrorMessage = "Please select a valid Pick Block."
                        Return False

                End Select

            End If

            objBin = New Bin(mobjReceipt.DatabaseConnectionString)
            objBin.ReceiptID = mobjReceipt.ReceiptID
            objBin.BinNumber = txtScannedBin.Text
            ' IDs are read by the combos' selected indexes, which relies on each list being the
            ' data source of its combo in the same order.
            objBin.PickGangID = lstPickGang.Item(cmbPickGang.SelectedItemIndex).ID
            objBin.HarvestDate = HarvestDate
            objBin.BinTypeID = lstBinType.Item(cmbBinType.SelectedItemIndex).ID
            objBin.BinLotID = CInt(sBinLot)
            ' Location is not captured here, so -1 is stored.
            objBin.LocationID = -1

            ' A missing or out-of-range room selection falls back to -1, the same ID the "<None>"
            ' entries carry.
            Try
                objBin.RoomID = lstSiteFilteredRooms.Item(cmbRoom.SelectedItemIndex).ID
            Catch ex As Exception
                objBin.RoomID = -1
            End Try

            Try
                objBin.RowID = lstLocationRow.Item(cmbRow.SelectedItemIndex).ID
            Catch ex As Exception
                objBin.RowID = -1
            End Try

            If gobjSettings.BinReceiptsUsePickBlock Then

                ' The production area is only set in pick block mode. Otherwise the Bin keeps
                ' whatever default it has.
                objBin.ProductionAreaID = lstProductionArea.Item(cmbPickBlock.SelectedItemIndex).ID
            End If

            If Not objBin.SaveBin(False, szErrorMessage) Then
                ' The duplicate-bin message from SaveBin is replaced by one naming the docket that
                ' already holds this bin.
                If szErrorMessage = "Bin exists on another Docket." Then
                    szErrorMessage = "Bin exists on Docket " & GetBinReceipt(objBin.BinNumber, gobjSettings.DatabaseConnectionString)
                End If
                Return False
            End If

            ' The order matters here. The bin is saved first, then added to the receipt's Bins so
            ' that UpdateBinDetails counts it. If the temperature step then fails, the bin remains
            ' saved and listed.
            mobjReceipt.Bins.Add(objBin)

            UpdateBinDetails()

            If Not SetTemperatureForBinIfOneExists(txtScannedBin.Text, objBin.BinLotID, szErrorMessage) Then
                Return False
            End If

            Return True

        Catch ex As Exception
            ' The function ends without a Return here, so it yields False with this message.
            szErrorMessage = "AddScannedBin :" & ex.Message

        Finally

            Cursor.Current = Cursors.Default
            ' Clears the local reference only. The Bin object stays in mobjReceipt.Bins.
            objBin = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Copies the temperature recorded for the bin's lot on this receipt onto the scanned bin.
    ''' Returns True when no such temperature exists; returns False only when the update or the
    ''' lookup fails.
    ''' </summary>
    Private Function SetTemperatureForBinIfOneExists(szBinNumber As String, nBinLotID As Integer, ByRef szErrorMessage As String) As Boolean

        Dim objReceiptBinLots As New DataTable
        ' Starts at 0, so a lot with no temperature, or one that does not parse, is skipped by the
        ' greater-than-zero check.
        Dim mdcTemperature As Decimal
        Dim szReceiptBinLotTemperature As String = String.Empty

        mdcTemperature = 0

        Try

            objReceiptBinLots = GetBinLotsForReceipt(mobjReceipt.ReceiptID, gobjSettings.DatabaseConnectionString)

            ' Only the rows of the scanned bin's lot are checked. UpdateBinTemperature is called
            ' for such a row holding a positive temperature.
            For Each objBinLot As DataRow In objReceiptBinLots.Rows

                ' Lot IDs are compared as text. For example, lot 1234 matches only a BinLotID
                ' field whose text is "1234".
                If objBinLot.Item("Temperature").ToString.Length > 0 AndAlso objBinLot.Item("BinLotID").ToString = CStr(nBinLotID) Then

                    Try
                        ' A temperature that cannot be converted is ignored, leaving
                        ' mdcTemperature at its previous value.
                        mdcTemperature = CDec(objBinLot.Item("Temperature").ToString)
                    Catch ex As Exception
                    End Try

                    If mdcTemperature > 0 Then
                        If Not Common.UpdateBinTemperature(szBinNumber, CStr(mdcTemperature), gobjSettings.DatabaseConnectionString, szErrorMessage) Then
                            Return False
                        End If
                    End If

                End If

            Next

            Return True

        Catch ex As Exception
            ' With no Return after this, the function yields False and the caller reports the
            ' message.
            szErrorMessage = "SetTemperatureForBinIfOneExists :" & ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Refreshes the current-lot list, progress bar and count label from mobjReceipt.
    ''' </summary>
    Private Sub UpdateBinDetails()

        Dim objEmptyTable As DataTable

        Try

            tlCurrentLots.DataSource = mobjReceipt.CurrentLots
            ' The bar's range is the receipt's expected quantity and its value is the number of
            ' bins counted so far.
            prgCurrentBinCount.Maximum = mobjReceipt.ExpectedQuantity
            prgCurrentBinCount.Value = mobjReceipt.CurrentBinCount
            prgCurrentBinCount.Title = mobjReceipt.CurrentBinText

            ' The bar colour shows how the count compares with the form's ExpectedQuantity. For
            ' example, with 20 expected, 18 bins is yellow, 21 is red and 20 is light green.
            Select Case True

                Case mobjReceipt.CurrentBinCount < ExpectedQuantity
                    prgCurrentBinCount.GradientColors.Color1 = Color.YellowGreen
                    prgCurrentBinCount.GradientColors.Color2 = Color.Yellow
                    prgCurrentBinCount.GradientColors.Color3 = Color.Yellow
                    prgCurrentBinCount.GradientColors.Color4 = Color.YellowGreen

                Case mobjReceipt.CurrentBinCount > ExpectedQuantity
                    prgCurrentBinCount.GradientColors.Color1 = Color.OrangeRed
                    prgCurrentBinCount.GradientColors.Color2 = Color.Red
                    prgCurrentBinCount.GradientColors.Color3 = Color.Red
                    prgCurrentBinCount.GradientColors.Color4 = Color.OrangeRed

                Case Else
                    prgCurrentBinCount.GradientColors.Color1 = Color.LightGreen
                    prgCurrentBinCount.GradientColors.Color2 = Color.LightGreen
                    prgCurrentBinCount.GradientColors.Color3 = Color.LightGreen
                    prgCurrentBinCount.GradientColors.Color4 = Color.LightGreen
            End Select

            prgCurrentBinCount.Update()

            TLabel9.Text = "Current Load - " & mobjReceipt.DocketNumber
            ' The label counts the Bins collection, while the bar uses CurrentBinCount.
            lblBinCount.Text = mobjReceipt.Bins.Count & " of " & mobjReceipt.ExpectedQuantity

        Catch ex As Exception

            ' On any failure, such as no receipt being loaded, the lot list is bound to an empty
            ' CurrentLots table with the three expected columns, and the bar is reset to zero.
            objEmptyTable = New DataTable
            objEmptyTable = New DataTable("CurrentLots")

            objEmptyTable.Columns.Add("Docket", System.Type.GetType("System.String"))
            objEmptyTable.Columns.Add("LotNumber", System.Type.GetType("System.String"))
            objEmptyTable.Columns.Add("Count", System.Type.GetType("System.String"))

            tlCurrentLots.DataSource = objEmptyTable
            tlCurrentLots.ForceRefresh()
            prgCurrentBinCount.Value = 0
            prgCurrentBinCount.Title = "0 of 0"

        Finally

            ' Both lists are always left with nothing selected, on success or failure.
            tlCurerentBins.SelectedIndex = -1
            tlCurrentLots.SelectedIndex = -1

        End Try

    End Sub

#End Region
#End Region

#Region " Form Setup "

    ''' <summary>
    ''' Puts the form in its starting state: dates set to today, focus on the docket number, and
    ''' site and pick block controls shown or enabled according to the settings.
    ''' </summary>
    Private Sub SetupControls()

        SetDatesToToday(Now.Month, Now.Day, iwHarvestDate)
        SetDatesToToday(Now.Month, Now.Day, iwReceivedDate)
        txtDocketNumber.Focus()
        txtDocketNumber.SelectAll()

        ' The site combo can only be changed when the settings allow overriding the site.
        If gobjSettings.BinReceiptsAllowOverrideSite Then
            lblSite.Enabled = True
            cmbSite.Enabled = True
        Else
            lblSite.Enabled = False
            cmbSite.Enabled = False
        End If


        If gobjSettings.BinReceiptsUsePickBlock Then

            ' In pick block mode the label is relabelled and starts transparent. AddScannedBin
            ' later turns it red to mark a lot still waiting for its pick block.
            TLabel10.Text = " Bin Lot                          Block"
            TLabel10.TextAlignHorizontal = StringAlignment.Near
            TLabel10.BackColor = Color.Transparent
            TLabel10.ForeColor = Color.Black
            txtBinLot.Visible = True
            cmbPickBlock.Visible = True
        End If

    End Sub

#Region " Load Combos "

    ''' <summary>
    ''' Fills the truck company, pick gang and bin type lists from master data, binds them to their
    ''' combos, and then loads sites, rooms and rows. Lists are added to, not cleared, so each call
    ''' appends another copy.
    ''' </summary>
    Private Sub LoadCombos()

        Dim objCmbDT As DataTable
        Dim objComboItem As ComboBoxItem
        Dim szErrorMessage As String = String.Empty

        ' this subtraction is so the Measurestring doesn't return a Length longer than the Combo box... this happens for
        ' all Combo boxes.
        mnMaxLength = mnMaxLength - 1

        Try
            ' Covers every Masterdata value from TruckCompany to BinType in enum order. Each
            ' table's ID column is named after the value, for example "PickGangID".
            For nMasterdata As Masterdata = Masterdata.TruckCompany To Masterdata.BinType

                objCmbDT = New DataTable(nMasterdata.ToString)
                objCmbDT.Columns.Add(nMasterdata.ToString & "ID", System.Type.GetType("System.String"))
                objCmbDT.Columns.Add("Description", System.Type.GetType("System.String"))

                ' If a read fails, its message is shown, and an empty table shows none. Either way
                ' loading moves on to the next list.
                If Not GetMasterdata(objCmbDT, gobjSettings.DatabaseConnectionString, szErrorMessage, "") Then
                    If szErrorMessage.Length > 0 Then DisplayMessageBox(ErrorType.Error, Me, "LoadCombos", szErrorMessage, gobjRFConnection.IsConnected)
                    Continue For
                End If
                ' Only the three combo-backed values and BinLot are handled. BinLot items keep
                ' their ID with no description, and any other value in the range is read but not
                ' stored.
                For Each objRow As DataRow In objCmbDT.Rows
                    objComboItem = New ComboBoxItem
                    objComboItem.ID = CInt(objRow.Item(nMasterdata.ToString & "ID"))

                    Select Case nMasterdata.ToString

                        Case Masterdata.TruckCompany.ToString
                            ' Descriptions go through MeasureString against their combo, which
                            ' uses the reduced mnMaxLength.
                            objComboItem.Description = MeasureString(cmbTruckCompany, CStr(objRow.Item("Description")))
                            lstTruckingCompany.Add(objComboItem)

                        Case Masterdata.PickGang.ToString
                            objComboItem.Description = MeasureString(cmbPickGang, CStr(objRow.Item("Description")))
                            lstPickGang.Add(objComboItem)

                        Case Masterdata.BinType.ToString
                            objComboItem.Description = MeasureString(cmbBinType, CStr(objRow.Item("Description")))
                            lstBinType.Add(objComboItem)

                        Case Masterdata.BinLot.ToString
                            lstBinLots.Add(objComboItem)

                    End Select

                Next
            Next

            cmbTruckCompany.DataSource = lstTruckingCompany
            cmbPickGang.DataSource = lstPickGang
            cmbBinType.DataSource = lstBinType

            ' LoadLocationRows replaces lstLocationRow with a new list. Because it runs after
            ' LoadLocationRooms, the row placeholder that LoadLocationRooms adds is discarded.
            LoadSiteCombo()
            LoadLocationRooms()
            LoadLocationRows()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Loads all sites into cmbSite and selects the current site from the settings. If the read
    ''' fails, the message is shown and the combo is left unbound.
    ''' </summary>
    Private Sub LoadSiteCombo()

        Dim objCmbDT As DataTable
        Dim objComboItem As ComboBoxItem
        Dim szErrorMessage As String = String.Empty

        objCmbDT = New DataTable("Site")

        ' These columns have no type given, so they default to String and are converted with CInt
        ' and CStr below.
        objCmbDT.Columns.Add("SiteID")
        objCmbDT.Columns.Add("Description")

        If Not GetSites(objCmbDT, gobjSettings.DatabaseConnectionString, szErrorMessage) Then
            DisplayMessageBox(ErrorType.Error, Me, "LoadSiteCombo", szErrorMessage, gobjRFConnection.IsConnected)
            Exit Sub
        End If

        For Each objRow As DataRow In objCmbDT.Rows

            objComboItem = New ComboBoxItem
            objComboItem.ID = CInt(objRow.Item("SiteID"))
            objComboItem.Description = MeasureString(cmbSite, CStr(objRow.Item("Description")))
            lstSites.Add(objComboItem)

        Next

        cmbSite.DataSource = lstSites

        Dim nCount As Integer = 0

        ' Steps the selection until the ID matches CurrentSiteID. For example, with site IDs 3, 5
        ' and 7 and a current site of 5, it stops at index 1. With no match, the last site stays
        ' selected.
        For Each objCSIte As ComboBoxItem In lstSites

            cmbSite.SelectedItemIndex = nCount

            If objCSIte.ID = gobjSettings.CurrentSiteID Then
                Exit For
            End If

            nCount += 1
        Next


    End Sub

    ''' <summary>
    ''' Reads every room, whatever its site, into lstLocationRoom without binding cmbRoom. Each item
    ''' records its site in SiteID, taken from ProductionFacilityID.
    ''' </summary>
    Private Sub LoadLocationRooms()

        Dim objCmbDT As DataTable
        Dim objComboItem As ComboBoxItem
        Dim szErrorMessage As String = String.Empty
        Dim szSQL As String = String.Empty

        Try
            objCmbDT = New DataTable("Room")
            objCmbDT.Columns.Add("RoomID", System.Type.GetType("System.String"))
            objCmbDT.Columns.Add("Description", System.Type.GetType("System.String"))
            objCmbDT.Columns.Add("ProductionFacilityID", System.Type.GetType("System.String"))

            ' A "<None>" entry with ID -1 goes first in both the room and row lists, so index 0
            ' always means no location.
            objComboItem = New ComboBoxItem
            objComboItem.ID = -1
            objComboItem.Description = "<None>"
            lstLocationRoom.Add(objComboItem)

            objComboItem = New ComboBoxItem
            objComboItem.ID = -1
            objComboItem.Description = "<None>"
            lstLocationRow.Add(objComboItem)

            szSQL = "SELECT RoomID,Description,ProductionFacilityID FROM Room"

            ' A failed read exits quietly and shows no message, leaving only the placeholders in
            ' the lists.
            If Not GetMasterdata(objCmbDT, gobjSettings.DatabaseConnectionString, szErrorMessage, szSQL) Then
                Exit Sub
            End If

            For Each objRow As DataRow In objCmbDT.Rows

                objComboItem = New ComboBoxItem
                objComboItem.ID = CInt(objRow.Item("RoomID"))
                objComboItem.Description = MeasureString(cmbRoom, CStr(objRow.Item("Description")))
                objComboItem.SiteID = CInt(objRow.Item("ProductionFacilityID"))
                lstLocationRoom.Add(objComboItem)

            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Same as LoadLocationRooms, but only rooms of the current site are read, and the list is
    ''' bound to cmbRoom. Items are appended to lstLocationRoom, which is not cleared first.
    ''' </summary>
    Private Sub LoadLocationRoomComboBySite()

        Dim objCmbDT As DataTable
        Dim objComboItem As ComboBoxItem
        Dim szErrorMessage As String = String.Empty
        Dim szSQL As String = String.Empty

        Try
            objCmbDT = New DataTable("Room")
            objCmbDT.Columns.Add("RoomID", System.Type.GetType("System.String"))
            objCmbDT.Columns.Add("Description", System.Type.GetType("System.String"))
            objCmbDT.Columns.Add("ProductionFacilityID", System.Type.GetType("System.String"))

            objComboItem = New ComboBoxItem
            objComboItem.ID = -1
            objComboItem.Description = "<None>"
            lstLocationRoom.Add(objComboItem)

            objComboItem = New ComboBoxItem
            objComboItem.ID = -1
            objComboItem.Description = "<None>"
            lstLocationRow.Add(objComboItem)

            ' The site ID is added to the SQL text as a number.
            szSQL = "SELECT RoomID,Description,ProductionFacilityID FROM Room WHERE ProductionFacilityID =" & gobjSettings.CurrentSiteID

            If Not GetMasterdata(objCmbDT, gobjSettings.DatabaseConnectionString, szErrorMessage, szSQL) Then
                Exit Sub
            End If

            For Each objRow As DataRow In objCmbDT.Rows

                objComboItem = New ComboBoxItem
                objComboItem.ID = CInt(objRow.Item("RoomID"))
                objComboItem.Description = MeasureString(cmbRoom, CStr(objRow.Item("Description")))
                objComboItem.SiteID = CInt(objRow.Item("ProductionFacilityID"))
                lstLocationRoom.Add(objComboItem)

            Next

            cmbRoom.DataSource = lstLocationRoom

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds lstLocationRow from scratch with a "&lt; None &gt;" entry and every row. Each row
    ''' records its RoomID so rows can later be matched to a room. This method does not bind the
    ''' list to cmbRoom or cmbRow.
    ''' </summary>
    Private Sub LoadLocationRows()

        Dim objCmbDT As DataTable
        Dim objComboItem As ComboBoxItem
        Dim szErrorMessage As String = String.Empty
        Dim szSQL As String = String.Empty

        Try
            lstLocationRow = New List(Of ComboBoxItem)

            objComboItem = New ComboBoxItem
            objComboItem.ID = -1
            objComboItem.Description = "< None >"
            lstLocationRow.Add(objComboItem)

            objCmbDT = New DataTable("Row")
            objCmbDT.Columns.Add("RowID", System.Type.GetType("System.String"))
            objCmbDT.Columns.Add("Description", System.Type.GetType("System.String"))
            objCmbDT.Columns.Add("RoomID", System.Type.GetType("System.String"))

            szSQL = "SELECT Row.RowID, Row.Description, Row.RoomID FROM Row"

            If Not GetMasterdata(objCmbDT, gobjSettings.DatabaseConnectionString, szErrorMessage, szSQL) Then
                Exit Sub
            End If

            For Each objRow As DataRow In objCmbDT.Rows

                objComboItem = New ComboBoxItem
                objComboItem.ID = CInt(objRow.Item("RowID"))
                objComboItem.Description = MeasureString(cmbRow, CStr(objRow.Item("Description")))
                objComboItem.RoomID = CInt(objRow.Item("RoomID"))
                lstLocationRow.Add(objComboItem)

            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Every change of the room selection hands off to LoadLocationRowComboBasedUponRoom.
    ''' </summary>
    Private Sub cmbRoom_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRoom.SelectedItemChanged

        Call LoadLocationRowComboBasedUponRoom()

    End Sub

End Class
