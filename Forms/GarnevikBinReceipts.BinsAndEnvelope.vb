Imports BusinessObjects
Partial Public Class GarnevikBinReceipts
    Inherits EvreRex.TransparentControls.TForm

    Private Function AddScannedBin(ByRef szErrorMessage As String) As Boolean

        Dim bNewReceipt As Boolean = False
        Dim bIsBinlot As Boolean
        Dim nCurrentReceiptID As Integer = -1
        Dim bIsNineThousand As Boolean = False

        Try

            ' Checked first so a bad scan never reaches the 9000-series prompt or the docket
            ' lookup.
            If (Common.Mod11_IsOkay(txtScannedBin.Text) = False) Then
                szErrorMessage = "Please enter a valid bin number.  Bin Number failed check digit routine."
                Return False
            End If

            'If we are in Edit Mode then we forget about the Lot # etc.....
            If (mobjReceipt Is Nothing) Then  'i.e. we are in a new Yard so we need to enter the yard number etc.
                ' With no receipt loaded, only the check digit is tested and nothing is saved.
                Return True
            End If

            ' The first four characters are the bin lot. CInt below throws if they are not
            ' numeric, and the Catch turns that into an "AddScannedBin :" message.
            Dim szCurrentBinLot As String = Mid(txtScannedBin.Text, 1, 4)

            Dim objBin As BusinessObjects.Bin = New BusinessObjects.Bin(Common.gobjSettings.DatabaseConnectionString) 'Create the Bin Object

            'Check if we are a 9000 series bin in which case we need to store the 8000 series yard number
            If (CInt(szCurrentBinLot) >= 9000) Then
                ' From 9000 up the lot comes from the user, not the bin number. The last entry is
                ' offered as the default at the next prompt.
                szCurrentBinLot = InputBox("Please enter the Bin Lot", "9000 Series Bin Card", mszLastNineThousandSeriesYard)
                mszLastNineThousandSeriesYard = szCurrentBinLot
                bIsNineThousand = True
            End If
            ' Index 0 of each list is the "< SELECT >" line with ID -1, so ID <= 0 means nothing
            ' chosen.
            If (lstBinType(cmbBinType.SelectedItemIndex).ID <= 0) Then
                szErrorMessage = "Please select a Bin Type."
                Return False
            End If
            If (lstPickGang(cmbPickGang.SelectedItemIndex).ID <= 0) Then
                szErrorMessage = "Please select a Pick Gang."
                Return False
            End If

            ' CurrentBinLot maps receipt ID to bin lot. The first bin scanned binds the open
            ' receipt to its lot, and Count = 0 means Add cannot hit a duplicate key.
            If (CurrentBinLot.Count = 0) Then
                'If the Bin Lot is all ready being recognised then then receipt ID is that recognised, otherwise it should be a docket of some Description
                CurrentBinLot.Add(mobjReceipt.ReceiptID, szCurrentBinLot)
                nCurrentReceiptID = mobjReceipt.ReceiptID
            Else
                ' The search is by value, so the first entry in Hashtable enumeration order with
                ' this lot wins.
                For Each entry As DictionaryEntry In CurrentBinLot
                    If (entry.Value = szCurrentBinLot) Then
                        nCurrentReceiptID = entry.Key
                        bIsBinlot = True
                        Exit For
                    End If
                Next

                If (Not (bIsBinlot)) Then
                    ' An entered 9000-series lot must already belong to a docket in this session.
                    ' It is never used to open or start one.
                    If bIsNineThousand = True Then
                        szErrorMessage = "Bin Lot isn't valid for this load, please create a new Docket for this bin."
                        ' Exit Function returns False with the message set.
                        Exit Function
                    End If
                    'We havent got this Bin Lot yet lets see if a Yard with this Number is on the Handheld
                    If (mobjReceipt.OpenReceipt(Nothing, nCurrentReceiptID, szErrorMessage) = False) Then
                        If (szErrorMessage.Length <= 0) Then
                            mszAddThisBin = txtScannedBin.Text
                            Common.DisplayMessageBox(BusinessObjects.Common.ErrorType.Error, Me, "New Docket", "Please enter new Docket Details for Yard " & szCurrentBinLot, BusinessObjects.Common.gobjRFConnection.IsConnected)

                            mobjReceipt = New BusinessObjects.Receipt(BusinessObjects.Common.gobjSettings.DatabaseConnectionString) 'Create the Receipt Object

                            mbIsDirty = True
                            Me.SwapPanels(Me.pnlScanBins, Me.pnlEnvelope)
                            txtDocketNumber.Text = ""
                            txtDocketNumber.Focus()
                            ' True here means the scan was accepted and the docket panel is shown,
                            ' not that a bin was saved. Only the bin text is kept, in
                            ' mszAddThisBin.
                            Return True
                        Else
                            'We have some other problem - must return the error
                            Common.DisplayMessageBox(BusinessObjects.Common.ErrorType.Error, Me, "Error Loading Docket", szErrorMessage, BusinessObjects.Common.gobjRFConnection.IsConnected)
                            Exit Function
                        End If
                    Else
                        'Gotcha'  We have already batched a Docket for this Bin Lot so we need to edit the Docket to Append Bins
                        Common.DisplayMessageBox(BusinessObjects.Common.ErrorType.Error, Me, "Docket Exists", "This Docket is already batched on Hand Held, please Edit the load to append bins to it", BusinessObjects.Common.gobjRFConnection.IsConnected)
                        ' Exit Function returns the Boolean default, False. The message box is the
                        ' only report, and szErrorMessage holds whatever OpenReceipt left in it.
                        Exit Function
                    End If

                End If

            End If

            'Alls good here the yard and Scanned bin are consistant so Add the Bin and see if the bin is recognised by the system
            objBin.ReceiptID = nCurrentReceiptID
            objBin.BinNumber = txtScannedBin.Text
            objBin.PickGangID = lstPickGang(cmbPickGang.SelectedItemIndex).ID
            objBin.HarvestDate = Me.HarvestDate
            objBin.BinTypeID = lstBinType(cmbBinType.SelectedItemIndex).ID
            ' For 9000-series bins this is the entered lot, not the scanned prefix.
            objBin.BinLotID = szCurrentBinLot
            objBin.LocationID = -1
            objBin.RoomID = Me.Room.ID
            objBin.RowID = -1
            objBin.ProductionAreaID = -1
            If (objBin.SaveBin(False, szErrorMessage) = False) Then
                ' This matches SaveBin's message word for word. If that text changes, the docket
                ' lookup is skipped and the plain message is returned.
                If (szErrorMessage = "Bin exists on another Docket.") Then
                    szErrorMessage = "Bin exists on Docket " & Common.GetBinReceipt(objBin.BinNumber, Common.gobjSettings.DatabaseConnectionString)
                End If
                Return False
            End If

            '<<<NOTE>>>>
            'Once the bin is saved we need to check if we should actually be updating a different receipt as the source system 
            'could have the same yard ID in different Receipts
            mobjReceipt.Bins.Add(objBin)

            'We need to recheck that wr haven't swapped Yards
            If mobjReceipt.ReceiptID <> nCurrentReceiptID Then
                mobjReceipt = New BusinessObjects.Receipt(Common.gobjSettings.DatabaseConnectionString) 'Create the Receipt Object
                If mobjReceipt.OpenReceipt(Nothing, nCurrentReceiptID, szErrorMessage) = False Then
                    Common.DisplayMessageBox(BusinessObjects.Common.ErrorType.Error, Me, "Cannot Open Receipt", szErrorMessage, BusinessObjects.Common.gobjRFConnection.IsConnected)
                Else
                    If (PopulateReceiptPanel(szErrorMessage) = False) Then
                        Common.DisplayMessageBox(BusinessObjects.Common.ErrorType.Error, Me, "Cannot Populate Receipt", szErrorMessage, BusinessObjects.Common.gobjRFConnection.IsConnected)
                    End If
                End If
            End If

            'Update the Bin Details 
            Me.UpdateBinDetails()
            Return True

        Catch ex As System.Exception

            szErrorMessage = "AddScannedBin :" & ex.Message

            Return False

        End Try

    End Function

    Private Sub UpdateBinDetails()

        Dim nShowYardIndex As Integer = 0
        Dim szErrorMessage As String = String.Empty

        Try
            'Get the bin information as Docket Count
            Me.tlCurrentLots.DataSource = Common.UpdateBatchedInformationAtScan(mobjReceipt.DatabaseConnectionString, CurrentBinLot)

            'Fix for bug 1405
            'Locate the correct docket in the Treelist to display the information on.
            If CType(Me.tlCurrentLots.DataSource, DataTable).Rows.Count = 1 Then
                'Only one index so this is all we can point to.
                nShowYardIndex = 0
            Else
                For Each row As DataRow In CType(Me.tlCurrentLots.DataSource, DataTable).Rows
                    ' Column 0 holds the docket number, and the matching row's position becomes
                    ' the tree-list index.
                    If (mobjReceipt.DocketNumber = row.Item(0)) Then 'Based on the sequence of the data selected in UpdateBatchedInfomationAtScan
                        'Stop looking as we found our magic Docket :)
                        'FYI This is based on the T-SQL returned list of id's by the stored procedure called in the function. 
                        'If that changes there may be timing issues to keep inline due to functional interdependence.
                        Exit For
                    End If
                    'Ok so we didn't point to our current docket add an index and keep looking
                    nShowYardIndex = nShowYardIndex + 1
                Next
            End If

            Me.tlCurrentLots.SelectedIndex = nShowYardIndex

            ' The bar maximum only grows. Once scanned bins pass it, the expected quantity is
            ' raised to match and saved. For example, with 20 expected, the 21st bin makes both
            ' the maximum and ExpectedQuantity 21.
            If (Me.prgCurrentBinCount.Maximum < mobjReceipt.CurrentBinCount) Then
                Me.prgCurrentBinCount.Maximum = mobjReceipt.CurrentBinCount
                mobjReceipt.ExpectedQuantity = mobjReceipt.CurrentBinCount
                If (mobjReceipt.SaveReceipt(szErrorMessage) = False) Then
                    Common.DisplayMessageBox(BusinessObjects.Common.ErrorType.Error, Me, "SaveReceipt", szErrorMessage, BusinessObjects.Common.gobjRFConnection.IsConnected)
                End If
            End If

            Me.prgCurrentBinCount.Value = mobjReceipt.CurrentBinCount
            Me.prgCurrentBinCount.Title = mobjReceipt.CurrentBinText

        Catch ex As System.Exception

            ' On any failure the list is reset to an empty Docket/Yard/Count table and the bar to
            ' "0 of 0", so no stale counts stay on screen.
            Dim dt As DataTable = New DataTable("CurrentLots")
            dt.Columns.Add("Docket", System.Type.GetType("System.String"))
            dt.Columns.Add("Yard", System.Type.GetType("System.String"))
            dt.Columns.Add("Count", System.Type.GetType("System.String"))
            Me.tlCurrentLots.DataSource = dt

            dt = New DataTable("Bins")
            dt.Columns.Add("Bin", System.Type.GetType("System.String"))
            Me.tlCurrentLots.UpdateControl()
            Me.prgCurrentBinCount.Value = 0
            Me.prgCurrentBinCount.Title = "0 of 0"

        End Try

    End Sub

    Private Sub SetupControls()

        'would be better if this was set to the first installing date for each commodity )
        Me.SetDatesToToday(Now.Month, Now.Day, Me.iwHarvestDate)
        Me.SetDatesToToday(Now.Month, Now.Day, Me.iwReceivedDate)

        'Setups up the combo boxes and lists to populate the combo boxes
        Me.LoadCombos()
        Me.txtDocketNumber.Focus()
        Me.txtDocketNumber.SelectAll()

        'ActiveInClassInitialize
        CurrentBinLot = New Hashtable


        ' This setting toggles Enabled only, while LoadTargetLocationCombo decides by Visible.
        If Common.gobjSettings.BinReceiptsAllowOverrideSite Then
            lblSite.Enabled = True
            cmbSite.Enabled = True

        Else
            lblSite.Enabled = False
            cmbSite.Enabled = False
        End If

    End Sub

    Private Sub PopulateSelectableMasterdata()

        Try

            ' This pops up when the masterdata button is pressed 
            pnlEnvelope.Location = New Point(738, 0)

            pnlSelectMasterdata.Location = New Point(0, 0)

            Dim dt As DataTable = New DataTable("Masterdata")
            dt.Columns.Add("ID")
            dt.Columns.Add("Description")

            Dim lst As List(Of ComboBoxItem) = New List(Of ComboBoxItem)

            ' An unmatched type leaves lst empty, and the grid shows no rows.
            Select Case mnSelectedMasterdataType

                Case Masterdata.TruckCompany
                    lst = lstTruckingCompany
                Case Masterdata.TargetLocation
                    lst = lstTargetLocation
                Case Masterdata.PickGang
                    lst = lstPickGang
                Case Masterdata.BinType
                    lst = lstBinType

            End Select

            Dim dr As DataRow

            For Each combo As ComboBoxItem In lst
                ' ID -1 marks the placeholder, which keeps it out of the grid.
                If (combo.ID > -1) Then 'Don't want the first line as it's a self prompt line i.e. (< SELECT >)
                    dr = dt.NewRow()
                    dr("ID") = combo.ID
                    dr("Description") = combo.Description
                    dt.Rows.Add(dr)
                End If
            Next

            datMasterdata.DataSource = dt
            Me.Menu = Nothing

            ' Scan handlers are detached while the masterdata panel is up, so scans do not reach
            ' ScannerHasFired during selection.
            If Not Common.gobjScanner1 Is Nothing Then
                RemoveHandler Common.gobjScanner1.OnScan, AddressOf ScannerHasFired
            End If
            If Not Common.gobjScanner2 Is Nothing Then
                RemoveHandler Common.gobjScanner2.OnScan, AddressOf ScannerHasFired
            End If


        Catch ex As Exception

            Common.DisplayMessageBox(BusinessObjects.Common.ErrorType.Error, Me, "Masterdata Selection Error", ex.Message, BusinessObjects.Common.gobjRFConnection.IsConnected)

        End Try

    End Sub

    Private Sub LoadCombos()

        Dim szErrorMessage As String = String.Empty
        Dim szSQL As String = String.Empty


        Try
            'Removed IDs here to allow false data can be handled- this may not be a good idea though. 
            'Populate the default "Headings" on the Comboboxes, also here there is a space in the Description so as AutoComplete and move to the next 
            'control, it doesn't random fill in the Box but auto moves to the next control and therefore doesn't destruct the autofield with a selection.
            Dim nCombos As ComboBoxItem
            ' Each list starts with a "< SELECT >" entry at index 0 with ID -1. FormIsValid,
            ' SetDefaults and the ID <= 0 checks rely on it. The lists are appended to, not
            ' cleared, so a second call adds duplicate entries.
            nCombos = New ComboBoxItem
            nCombos.ID = -1
            nCombos.Description = "< SELECT >"
            lstTruckingCompany.Add(nCombos)

            nCombos = New ComboBoxItem
            nCombos.ID = -1
            nCombos.SiteID = -1
            nCombos.Description = "< SELECT >"
            lstTargetLocation.Add(nCombos)

            nCombos = New ComboBoxItem
            nCombos.ID = -1
            nCombos.Description = "< SELECT >"
            lstPickGang.Add(nCombos)

            nCombos = New ComboBoxItem
            nCombos.ID = -1
            nCombos.Description = "< SELECT >"
            lstBinType.Add(nCombos)

            'Load up the combo box with static information
            Dim i As Masterdata = Masterdata.TruckCompany
            ' Walks Masterdata by integer value from TruckCompany up to 3. Table and ID column
            ' names come from the enum name, so PickGang reads table "PickGang" with column
            ' "PickGangID".
            Do
                szSQL = String.Empty

                Dim dt As DataTable

                ' Target locations come from the Room table, with RoomID as the ID and
                ' ProductionFacilityID as the site.
                If i = Masterdata.TargetLocation Then
                    dt = New DataTable("Room")
                    dt.Columns.Add("RoomID", System.Type.GetType("System.String"))
                    dt.Columns.Add("ProductionFacilityID", System.Type.GetType("System.String"))
                    szSQL = "SELECT RoomID,Description,ProductionFacilityID FROM Room"
                Else
                    dt = New DataTable(i.ToString)
                    dt.Columns.Add(i.ToString & "ID", System.Type.GetType("System.String"))
                End If
                dt.Columns.Add("Description", System.Type.GetType("System.String"))

                If (Not (Common.GetMasterdata(dt, Common.gobjSettings.DatabaseConnectionString, szErrorMessage, szSQL))) Then
                    ' A failure with a message aborts the whole load before any combo is bound. A
                    ' failure with no message skips only this type and carries on.
                    If (szErrorMessage.Length > 0) Then
                        Exit Sub
                    End If
                Else
                    For Each row As DataRow In dt.Rows
                        nCombos = New ComboBoxItem

                        If i = Masterdata.TargetLocation Then
                            nCombos.ID = CInt(row.Item("RoomID"))
                        Else
                            nCombos.ID = CInt(row.Item(i.ToString & "ID"))
                        End If
                        Select Case i.ToString
                            Case Masterdata.TruckCompany.ToString
                                nCombos.Description = Common.MeasureString(cmbTruckCompany, CStr(row.Item("Description")))
                                lstTruckingCompany.Add(nCombos)
                            Case Masterdata.TargetLocation.ToString
                                nCombos.Description = Common.MeasureString(cmbTargetLocation, CStr(row.Item("Description")))
                                nCombos.SiteID = CInt(row.Item("ProductionFacilityID"))
                                lstTargetLocation.Add(nCombos)
                            Case Masterdata.PickGang.ToString
                                nCombos.Description = Common.MeasureString(cmbPickGang, CStr(row.Item("Description")))
                                lstPickGang.Add(nCombos)
                            Case Masterdata.BinType.ToString
                                nCombos.Description = Common.MeasureString(cmbBinType, CStr(row.Item("Description")))
                                lstBinType.Add(nCombos)
                            Case Masterdata.BinLot.ToString
                                lstBinLots.Add(nCombos)
                        End Select
                    Next
                End If

                i = CType((CInt(i) + 1), Masterdata)
            Loop While CInt(i) <= 3
            ' Target location is not bound here. LoadTargetLocationCombo binds a site-filtered
            ' copy instead.
            Me.cmbTruckCompany.DataSource = lstTruckingCompany
            Me.cmbPickGang.DataSource = lstPickGang
            Me.cmbBinType.DataSource = lstBinType


            'Set up the generic sites combo box 
            LoadSiteCombo()
            Me.LoadTargetLocationCombo() ' The combo based on the Site Selection

            'Default Handling
            SetDefaults()


        Catch ex As System.Exception
            'Don't catch the error just pass it up to the calling function to handle.
            Throw ex
        End Try

    End Sub

    Private Sub LoadTargetLocationCombo()

        'Loads the combo which will be based on the selected site

        Dim lstTarget As New List(Of ComboBoxItem)

        Dim nToSelect As Integer
        Dim nSiteSelected As Integer

        'check if site is visible ( what about if site is filtered ? )
        nSiteSelected = Common.gobjSettings.CurrentSiteID
        ' The site combo is read only when it is visible. Otherwise the current site from settings
        ' applies.
        If Me.cmbSite.Visible Then
            nSiteSelected = lstSites(Me.cmbSite.SelectedItemIndex).ID
        End If

        Dim nCombos As New ComboBoxItem
        nCombos.ID = -1
        nCombos.SiteID = -1
        nCombos.Description = "< SELECT >"
        lstTarget.Add(nCombos)

        Dim oTarget As ComboBoxItem
        For Each oTarget In lstTargetLocation

            nCombos = New ComboBoxItem
            ' Only locations on the chosen site are copied. The copies keep ID and Description but
            ' not SiteID.
            If oTarget.SiteID = nSiteSelected Then
                nCombos.ID = oTarget.ID
                nCombos.Description = oTarget.Description
                lstTarget.Add(nCombos)

            End If

        Next
        Me.cmbTargetLocation.DataSource = lstTarget
        Me.cmbTargetLocation.SelectedItemIndex = 0

        'Now get the defaults for this particular location combo as it will be refiltered everytime a different site is selected
        nToSelect = -1
        Dim nLineToSelect As Integer = -1
        Common.GetBinReceiptLocationDefaultsIfExists(nToSelect, nLineToSelect)
        Try
            ' Only a positive default ID is looked up.
            If nToSelect > 0 Then

                Dim nCounter As Integer = 0
                For Each Location As ComboBoxItem In lstTarget
                    cmbTargetLocation.SelectedItemIndex = nCounter
                    If Location.ID = nToSelect Then Exit For
                    nCounter += 1
                Next
            End If

        Catch ex As Exception
            'Something went wrong so fall back to the first line
            cmbTargetLocation.SelectedItemIndex = 0

        End Try

    End Sub

    Private Sub SetDefaults()

        Dim bFlag As Boolean = False

        'Note the site defaulting is now done in LoadSiteCombo as that happens first but in order to look the same as bin barcoding I will leave the code in.
        With Common.gobjSettings

            cmbTruckCompany.SelectedItemIndex = 0 'Start with a blank
            ' lookup to see if there is anything for this particular site.  We are using the quicker SetItemIndex to avoid the object search and only set the SelectedItemIndex during loading of the form

            .BinReceiptTruckCompanyDefault = Common.GetMaterialGroupTruckCompanyIDIfExists(.CurrentMaterialGroupID, .CurrentSiteID)
            ' -1 means no stored default for this material group and site.
            If (.BinReceiptTruckCompanyDefault > -1) Then
                ' We have a proper value stored, use a counter to locate it in the list of combo items.
                Dim nCounter As Integer
                nCounter = 0
                For Each Company As ComboBoxItem In lstTruckingCompany

                    ' bFlag is set only on a match, so an unmatched default leaves the placeholder
                    ' at index 0 selected.
                    If Company.ID = .BinReceiptTruckCompanyDefault Then
                        bFlag = True
                        Exit For
                    Else
                        nCounter = nCounter + 1
                    End If

                Next
                ' lets just check thise worked 
                If bFlag Then cmbTruckCompany.SelectedItemIndex = nCounter
            End If

            '-----Defaults Location to the first line which is the Label ------------------
            cmbTargetLocation.SelectedItemIndex = 0 'Start with a blank

            ' bFlag is shared by the three searches and must be cleared before each one.
            bFlag = False

            '-----Defaults Pickgang to the first live which is the Label ------------------
            cmbPickGang.SelectedItemIndex = 0 ' Start with a blank
            ' lookup to see if there is anything for this particular site.  We are using the quicker SetItemIndex to avoid the object search and only set the SelectedItemIndex during loading of the form
            .BinReceiptPickGangDefault = Common.GetMaterialGroupPickGangIDIfExists(.CurrentMaterialGroupID, .CurrentSiteID)
            If (.BinReceiptPickGangDefault > -1) Then
                Dim nCounter As Integer
                nCounter = 0
                For Each Pickgang As ComboBoxItem In lstPickGang

                    cmbPickGang.SelectedItemIndex = nCounter
                    If Pickgang.ID = .BinReceiptPickGangDefault Then
                        bFlag = True
                        Exit For
                    Else
                        nCounter = nCounter + 1
                    End If
                Next
                ' lets just check thise worked. Without a match the search above has left the last
                ' gang selected, so the placeholder is selected again.
                If bFlag Then cmbPickGang.SelectedItemIndex = nCounter Else cmbPickGang.SelectedItemIndex = 0

            End If
            ' Cleared again for the bin type search.
            bFlag = False
            cmbBinType.SelectedItemIndex = 0 'Start with a blank

            ' lookup to see if there is anything for this particular site.  We are using the quicker SetItemIndex to avoid the object search and only set the SelectedItemIndex during loading of the form
            .BinReceiptBinTypeDefault = Common.GetMaterialGroupPalletTypeIDIfExists(.CurrentMaterialGroupID, .CurrentSiteID)
            If (.BinReceiptBinTypeDefault > -1) Then
                Dim nCounter As Integer
                nCounter = 0
                For Each BinType As ComboBoxItem In lstBinType

                    If BinType.ID = .BinReceiptBinTypeDefault Then
                        bFlag = True
                        Exit For
                    Else
                        nCounter = nCounter + 1
                    End If
                Next
                ' lets just check thise worked 
                If bFlag Then cmbBinType.SelectedItemIndex = nCounter
            End If

        End With

    End Sub

    Private Sub SetDatesToToday(ByVal nMonth As Integer, ByVal nDay As Integer, ByVal iw As EvreRex.iWheel.iWheel)

        'This routine can be called with iwHarvestDate or iwReceivedDate passed as iw.
        'It loops through the wheel and sets the date to today's date
        Try
            For Each Cyl As EvreRex.iWheel.Cylinder In iw.Cylinders
                Select Case Cyl.Name
                    Case "Month"
                        For cnt As Integer = 0 To Cyl.Items - 1
                            Cyl.SelectedIndex = cnt
                            ' Wheel items are zero-based, so month or day n selects index n - 1.
                            ' For example, March (3) gives index 2 and day 15 gives index 14.
                            If cnt = nMonth Then
                                Cyl.SelectedIndex = cnt - 1
                                Exit For
                            End If
                        Next
                    Case "Day"
                        For cnt As Integer = 0 To Cyl.Items - 1
                            Cyl.SelectedIndex = cnt
                            If cnt = nDay Then
                                Cyl.SelectedIndex = cnt - 1
                                Exit For
                            End If
                        Next
                End Select
            Next
        Catch ex As Exception
            Common.DisplayMessageBox(BusinessObjects.Common.ErrorType.Error, Me, "SetDatesToToday", ex.Message, BusinessObjects.Common.gobjRFConnection.IsConnected)
        End Try

    End Sub


#Region " Basic Form Routines"

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        ResetAutoLogon()
        Me.CloseForm()

    End Sub

    Private Sub CloseForm()

        Common.UnSetupScanner()

        ' Handlers are removed before Close so no scan event reaches this form after it closes.
        If Not Common.gobjScanner1 Is Nothing Then
            RemoveHandler Common.gobjScanner1.OnScan, AddressOf ScannerHasFired
        End If
        If Not Common.gobjScanner2 Is Nothing Then
            RemoveHandler Common.gobjScanner2.OnScan, AddressOf ScannerHasFired
        End If

        Me.Close()

    End Sub

    Private Sub btnNext1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext1.Click, btnNext2.Click

        Dim szErrorMessage As String = ""

        ' One handler serves both Next buttons, dispatched on control name. A False from
        ' SwapPanels leaves the current panel shown.
        Select Case CType(sender, EvreRex.TransparentControls.TVistaButton).Name

            Case "btnNext1"

                If (Not (Me.SwapPanels(Me.pnlEnvelope, Me.pnlScanBins))) Then Exit Sub

            Case "btnNext2"

                If (Not (Me.SwapPanels(Me.pnlScanBins, Me.pnlBatchedLoads))) Then Exit Sub

        End Select

    End Sub

    Private Function FormIsValid(ByVal pnlPanel As EvreRex.TransparentControls.TPanel, ByRef szErrorMessage As String) As Boolean

        ' Only pnlEnvelope has rules, so any other panel is always valid.
        Select Case pnlPanel.Name

            Case "pnlEnvelope"

                If (Me.txtDocketNumber.Text.Length = 0) Then
                    szErrorMessage = "Please enter a Docket Number."
                    Return False
                End If

                ' Only presence is checked here.
                If (Me.txtExpectedQuantity.Text.Length = 0) Then
                    szErrorMessage = "Please enter an Expected Qunatity."
                    Return False
                End If

                ' Index 0 is the placeholder line.
                If (Me.cmbTruckCompany.SelectedItemIndex = 0) Then
                    szErrorMessage = "Please select a Truck Company."
                    Return False
                End If

        End Select
        Return True

    End Function

    Private Function PopulateReceiptPanel(ByRef szErrorMessage As String) As Boolean

        'Populate the start of a new Docket.
        'If were arent in edit mode then we should populate a default selection based on permissable variables.

        Try

            ' The Finally block clears mbFormIsLoading on every path, including exceptions.
            mbFormIsLoading = True

            ' With no receipt loaded, the fields are left unchanged and True is returned.
            If (Not (mobjReceipt Is Nothing)) Then

                Me.txtDocketNumber.Text = mobjReceipt.DocketNumber

                Dim nCount As Integer = 0
                For Each oTrucking As ComboBoxItem In lstTruckingCompany
                    If (oTrucking.ID = mobjReceipt.TruckCompanyID) Then
                        cmbTruckCompany.SelectedItemIndex = nCount
                        Exit For
                    End If
                    nCount += 1
                Next

                nCount = 0
                ' Looked up in the site's list that cmbTargetLocation is bound to.
                For Each oLocation As ComboBoxItem In DirectCast(cmbTargetLocation.DataSource, List(Of ComboBoxItem))
                    If (oLocation.ID = mobjReceipt.TargetLocationID) Then
                        cmbTargetLocation.SelectedItemIndex = nCount
                        Exit For
                    End If
                    nCount += 1
                Next

                ' Both wheels take the receipt's received date.
                SetDatesToToday(mobjReceipt.ReceivedDate.Month, mobjReceipt.ReceivedDate.Day, Me.iwHarvestDate)
                SetDatesToToday(mobjReceipt.ReceivedDate.Month, mobjReceipt.ReceivedDate.Day, Me.iwReceivedDate)

                txtExpectedQuantity.Text = CStr(mobjReceipt.ExpectedQuantity)
                chkLastLoad.CheckState = If(mobjReceipt.LastLoad, CheckState.Checked, CheckState.Unchecked)

            End If
            Return True

        Catch ex As System.Exception
            ' No Return follows, so the function returns the Boolean default, False.
            szErrorMessage = "PopulateReceiptPanel :" & ex.Message
        Finally
            mbFormIsLoading = False
        End Try

    End Function

#End Region


End Class
