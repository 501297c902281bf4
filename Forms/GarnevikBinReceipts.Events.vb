' Handles the bin receipt form's events: entering and checking a docket number, opening, editing,
' deleting and sending batched loads, viewing and deleting the bins of a load, picking master
' data, and keeping the harvest date no later than the received date. Most paths go through
' OpenReceipt. It loads a receipt into mobjReceipt and registers it in CurrentBinLot, a map from
' receipt ID to yard code that allows one load per yard in memory. Panels are shown either by
' SwapPanels or by moving them on and off screen. Code that sets controls itself sets
' mbFormIsLoading first, so the change handlers return early and do not mark the receipt dirty.
Imports System.Reflection
Imports EvreRex.TransparentControls

Imports System.Drawing.Drawing2D
Imports BusinessObjects
Imports BusinessObjects.Common
Imports EvreRex.ComboBox
Imports Atomic.CF.SystemEx

Partial Public Class GarnevikBinReceipts
    Inherits EvreRex.TransparentControls.TForm

#Region "Module Level Private Variables"

    ''' <summary>
    ''' True while code sets controls itself; the change handlers check it and return at once.
    ''' </summary>
    Private mbFormIsLoading As Boolean
    ''' <summary>
    ''' The receipt in memory. Nothing means txtDocketNumber_Validated treats the next docket
    ''' entered as a new one.
    ''' </summary>
    Private mobjReceipt As Receipt
    ''' <summary>
    ''' Edits set this only when a docket number is present, except the received-date wheel, which
    ''' always sets it.
    ''' </summary>
    Private mbIsDirty As Boolean
    ''' <summary>
    ''' Tested in txtDocketNumber_Validated: a receipt with no docket yet and a non-empty value here
    ''' takes the new-docket path.
    ''' </summary>
    Private mszAddThisBin As String = ""
    ''' <summary>
    ''' Records which combo opened the pick list, so btnMasterdataSelect_Click knows where to put
    ''' the chosen row.
    ''' </summary>
    Private mnSelectedMasterdataType As Masterdata
    ''' <summary>
    ''' Docket of the load last shown in the bin view, so that deleting a bin can reload the same
    ''' load.
    ''' </summary>
    Private mszReceiptDeleteBins As String
    ''' <summary>
    ''' Text of the last failed send, kept after the error panel is shown.
    ''' </summary>
    Private mszError As String

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Fills grdLoadOfBins with one BinNumber row per bin of the given docket. The bins are read
    ''' from a fresh Receipt rather than mobjReceipt, so the load in memory is left as it is. The
    ''' view panel is moved to 0,0 to show it, and TVistaButton2 moves it back off screen.
    ''' </summary>
    Private Sub DisplayBinsForALoad(ByVal szDocketNumber As Object)

        Dim dt As DataTable = Nothing
        Dim objReceipt As Receipt
        Dim objdr As DataRow
        Dim szErr As String = String.Empty

        Try

            mbFormIsLoading = True
            pnlViewBins.Location = New Point(0, 0)

            dt = New DataTable("Bins")
            dt.Columns.Add("BinNumber")

            ' Grid styles are built only on the first call; later calls only rebind the data
            ' source.
            If grdLoadOfBins.TableStyles.Count = 0 Then

                FormatGrid(dt, grdLoadOfBins)

            End If

            objReceipt = New Receipt(gobjSettings.DatabaseConnectionString)

            ' On failure, Exit Sub still runs the Finally block, so mbFormIsLoading is cleared,
            ' and the grid keeps its previous data.
            If Not objReceipt.OpenReceipt(CStr(szDocketNumber), -1, szErr) Then

                DisplayMessageBox(Common.ErrorType.Information, btnEdit, "View Bins", szErr, gobjRFConnection.IsConnected)
                Exit Sub

            End If

            For Each objBin In objReceipt.Bins

                objdr = dt.NewRow

                objdr("BinNumber") = objBin.BinNumber

                dt.Rows.Add(objdr)

            Next

            ' Set only after a successful read, so a failed open leaves the earlier docket in
            ' place for bin deletion.
            mszReceiptDeleteBins = CStr(szDocketNumber)

            grdLoadOfBins.DataSource = dt

        Catch ex As Exception

            DisplayMessageBox(Common.ErrorType.Information, Me, "Display Bins For A Load", ex.Message, gobjRFConnection.IsConnected)

        Finally

            mbFormIsLoading = False

        End Try


    End Sub

    ''' <summary>
    ''' One handler for nine buttons, dispatched on the control's Name, so renaming a button breaks
    ''' its case here.
    ''' </summary>
    Private Sub btnBack2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNew3.Click, btnDelete.Click, btnEdit.Click, btnBack2.Click, btnBack3.Click, btnNew.Click, btnViewBins.Click, btnDeleteBin.Click, TVistaButton2.Click

        Dim szMessage As String = String.Empty
        Dim szDeletedDocketNumber As String = String.Empty
        Dim szCurrentReceipt As String = String.Empty
        Dim szBatchedLoads() As String

        Try

            ResetAutoLogon()

            Select Case CType(sender, TVistaButton).Name
                Case "btnBack2"
                    SwapPanels(pnlScanBins, pnlEnvelope)

                Case "btnBack3" 'This will be a "Close" button if no receipts are currently being saved, with a value of "Back" if receipts are in memory.
                    If btnBack3.Text = "Close" Then
                        CloseForm()
                        Exit Sub
                    End If

                    ' Back returns from the batched loads list to the scan panel and refreshes the
                    ' bin summary.
                    SwapPanels(pnlBatchedLoads, pnlScanBins)

                    UpdateBinDetails()

                Case "btnEdit"

                    ' When no load is selected the receipt is left alone, but the harvest date
                    ' wheel is still enabled below.
                    If CurrentlySelectedBatchedLoad.Length > 0 Then

                        'If we are editing an existing batched Receipt then we are running in "IsBeingEdited - Mode"
                        mobjReceipt = New Receipt(gobjSettings.DatabaseConnectionString)
                        mobjReceipt.IsBeingEdited = True

                        ' The fresh object is marked as being edited before OpenReceipt loads the
                        ' selected docket into it and swaps from the batched loads panel to the
                        ' envelope panel.
                        If Not OpenReceipt(CurrentlySelectedBatchedLoad, pnlBatchedLoads, True, szMessage) Then

                            DisplayMessageBox(Common.ErrorType.Information, Me, "Edit Load", szMessage, gobjRFConnection.IsConnected)

                        End If

                    End If

                    'Once a load is being edited, then allow editing for all data
                    iwHarvestDate.Enabled = True

                Case "btnNew"

                    ' Both New buttons clear the receipt; btnNew3 also leaves the batched loads
                    ' list for the envelope panel.
                    ResetReceiptControls()
                    Exit Sub


                Case "btnNew3"

                    ResetReceiptControls()
                    SwapPanels(pnlBatchedLoads, pnlEnvelope)
                    Exit Sub

                Case "btnDelete"

                    If DisplayMessageBox(Common.ErrorType.Confirmation, btnDelete, "Delete Load", "Are you sure you wish to delete this Load and all Bins scanned to it?", gobjRFConnection.IsConnected) = "Yes" Then
                        ' szCurrentReceipt starts empty, so this remembers the docket already in
                        ' memory before OpenReceipt below reloads mobjReceipt with the load being
                        ' deleted.
                        If Not mobjReceipt Is Nothing AndAlso mobjReceipt.DocketNumber <> szCurrentReceipt Then
                            szCurrentReceipt = mobjReceipt.DocketNumber
                        End If

                        szDeletedDocketNumber = CurrentlySelectedBatchedLoad

                        Cursor.Current = Cursors.WaitCursor

                        ' bPopulate False leaves the panels unchanged, and bDeleteLoad True drops
                        ' the load from CurrentBinLot. mobjReceipt then refers to the load to
                        ' delete.
                        If Not OpenReceipt(szDeletedDocketNumber, Nothing, False, szMessage, False, True) Then
                            DisplayMessageBox(Common.ErrorType.Warning, btnDelete, "Delete Load", szMessage, gobjRFConnection.IsConnected)
                        Else
                            If Not mobjReceipt.DeleteReceipt(szMessage) Then

                                DisplayMessageBox(Common.ErrorType.Warning, btnDelete, "Delete Load", szMessage, gobjRFConnection.IsConnected)

                            Else

                                ' Update the batched loads list
                                szBatchedLoads = Common.GarnevikBatchedLoads(gobjSettings.DatabaseConnectionString, False)
                                tlBatchedLoads.Items = szBatchedLoads


                            End If
                        End If


                        ' Buttons that need a load are enabled only while the list has entries;
                        ' when none are left, Back becomes Close.
                        If tlBatchedLoads.Items.GetLength(0) > 0 Then
                            btnSend.Enabled = True
                            btnEdit.Enabled = True
                            btnDelete.Enabled = True
                            btnViewBins.Enabled = True
                        Else
                            btnSend.Enabled = False
                            btnEdit.Enabled = False
                            btnDelete.Enabled = False
                            btnViewBins.Enabled = False
                            btnBack3.Text = "Close"
                            btnBack3.ImageResxIcon = "Close16.png"
                        End If

                        ' If the current receipt has been deleted, clear it from all the controls and 
                        ' current receipt object.
                        If szDeletedDocketNumber = DocketNumber Then
                            ResetReceiptControls()
                            szCurrentReceipt = ""
                        End If


                        ' Open the next receipt
                        If szCurrentReceipt.Length > 0 And tlBatchedLoads.Items.GetLength(0) > 0 Then
                            ' Example: D100 is on the form and D200 is deleted from the list.
                            ' szCurrentReceipt is D100 and mobjReceipt holds D200 after the
                            ' delete, so this reopens D100 and shows the envelope panel. If
                            ' nothing was in memory before, mobjReceipt is dropped instead.
                            If Not OpenReceipt(szCurrentReceipt, pnlBatchedLoads, True, szMessage) Then
                                DisplayMessageBox(Common.ErrorType.Information, Me, "Open Receipt Error", szMessage, gobjRFConnection.IsConnected)
                            End If
                        Else
                            mobjReceipt = Nothing
                        End If

                    End If


                    ' Reached whether or not the user confirmed the delete.
                    Cursor.Current = Cursors.Default

                    Exit Sub

                Case "btnViewBins"

                    If CurrentlySelectedBatchedLoad.Length > 0 Then
                        DisplayBinsForALoad(CurrentlySelectedBatchedLoad)
                        ' Delete Bin is enabled only while the shown load has bins.
                        btnDeleteBin.Enabled = CType(grdLoadOfBins.DataSource, DataTable).Rows.Count > 0
                    End If

                Case "TVistaButton2" 'Close on pnlViewBins

                    ' Moving the panel to x 984 takes it out of view rather than hiding it.
                    pnlViewBins.Location = New Point(984, 0)

                Case "btnDeleteBin"

                    ' A value of -1 means no grid row is current.
                    If grdLoadOfBins.CurrentRowIndex = -1 Then Exit Sub

                    If DisplayMessageBox(Common.ErrorType.Confirmation, btnDeleteBin, "Delete Bin", "Are you sure you wish to delete this Bin?", gobjRFConnection.IsConnected) = "Yes" Then

                        ' The docket variable is reused here to hold the bin number of the chosen
                        ' row.
                        szDeletedDocketNumber = CType(grdLoadOfBins.DataSource, DataTable).Rows(grdLoadOfBins.CurrentRowIndex).Item("BinNumber")

                        If Not DeleteBin(szDeletedDocketNumber, gobjSettings.DatabaseConnectionString, szMessage) Then
                            DisplayMessageBox(Common.ErrorType.Warning, btnDeleteBin, "Delete Bin", szMessage, gobjRFConnection.IsConnected)
                            Exit Sub
                        End If

                        ' The load being edited holds its bins in memory as well.
                        If Not mobjReceipt Is Nothing Then
                            ' Exit For comes right after Remove, so the loop never steps on once
                            ' the collection has changed.
                            For Each binItem As Bin In mobjReceipt.Bins
                                If binItem.BinNumber = szDeletedDocketNumber Then
                                    mobjReceipt.Bins.Remove(binItem)
                                    Exit For
                                End If
                            Next
                        End If

                        ' The bins of the shown load and the load counts are read again.
                        DisplayBinsForALoad(mszReceiptDeleteBins)
                        tlBatchedLoads.Items = Common.GarnevikBatchedLoads(gobjSettings.DatabaseConnectionString, False)
                        btnDeleteBin.Enabled = CType(grdLoadOfBins.DataSource, DataTable).Rows.Count > 0

                    End If

                Case "btnSend"

                    If tlBatchedLoads.Items.GetLength(0) > 0 Then
                        btnSend.Enabled = True
                        btnEdit.Enabled = True
                        btnDelete.Enabled = True

                    Else
                        btnSend.Enabled = False
                        btnEdit.Enabled = False
                        btnDelete.Enabled = False
                    End If


            End Select

        Catch ex As Exception

            'Non fatal, carry on.....
            DisplayMessageBox(Common.ErrorType.Information, Me, "btnback2.Click", ex.Message, gobjRFConnection.IsConnected)

        End Try

    End Sub

    ''' <summary>
    ''' Loads a docket into mobjReceipt and enforces one load per yard code through CurrentBinLot.
    ''' When bPopulate is True it also fills the receipt panel and swaps from pnlOld to pnlEnvelope.
    ''' On failure it returns False with szErrorMessage set. An exception also gives False, the
    ''' default value of the function.
    ''' </summary>
    Private Function OpenReceipt(ByVal szDocketNumber As String, ByRef pnlOld As TPanel, ByVal bPopulateReceiptPanel As Boolean, ByRef szErrorMessage As String, Optional ByVal bPopulate As Boolean = True, Optional ByVal bDeleteLoad As Boolean = False) As Boolean

        Dim szYardCode As String = String.Empty
        Dim bAlreadyOpenLoadForYard As Boolean = False

        Try

            If mobjReceipt Is Nothing Then
                mobjReceipt = New Receipt(gobjSettings.DatabaseConnectionString)
            Else
                ' A docket already in memory returns True at once, without refreshing the panels
                ' or CurrentBinLot.
                If mobjReceipt.DocketNumber = szDocketNumber Then
                    'Already open......
                    Return True
                End If
            End If

            If Not mobjReceipt.OpenReceipt(szDocketNumber, -1, szErrorMessage) Then
                Return False
            End If

            ' A failed yard lookup is only shown to the user; the receipt still opens without
            ' being registered in CurrentBinLot.
            If Not GetUniqueBinLotForAReceipt(mobjReceipt.ReceiptID, szYardCode, mobjReceipt.DatabaseConnectionString, szErrorMessage) Then
                DisplayMessageBox(Common.ErrorType.Information, Me, "GetUniqueBinLotForAReceipt", szErrorMessage, gobjRFConnection.IsConnected)
            Else

                ' Deleting only unregisters the load; no yard check is made.
                If bDeleteLoad Then
                    CurrentBinLot.Remove(mobjReceipt.ReceiptID)
                ElseIf CurrentBinLot.Count = 0 Then
                    'Add to cuurent lot dictionary...
                    CurrentBinLot.Add(mobjReceipt.ReceiptID, szYardCode)
                Else

                    'Check to see if yard code already exists for another load
                    For Each de As DictionaryEntry In CurrentBinLot
                        ' Example: CurrentBinLot holds receipt 5 with yard Y1. Opening receipt 7
                        ' with Y1 finds a match here and is refused, while receipt 7 with Y2 is
                        ' added. Reopening receipt 5 skips its own entry.
                        If de.Key <> mobjReceipt.ReceiptID AndAlso de.Value = szYardCode Then
                            bAlreadyOpenLoadForYard = True
                            Exit For
                        End If
                    Next

                    'Add or refuse to add to current lot dictionary....
                    If Not bAlreadyOpenLoadForYard Then
                        ' An empty yard code is not registered, so such a load does not block
                        ' another; a load already registered is not added twice.
                        If szYardCode.Length > 0 AndAlso Not CurrentBinLot.ContainsKey(mobjReceipt.ReceiptID) Then
                            CurrentBinLot.Add(mobjReceipt.ReceiptID, szYardCode)
                        End If
                    Else
                        'End this operation and remove from memory all traces of the load for the yard
                        szErrorMessage = "You cannot edit a load with Yard " & szYardCode & " as there is already a load with that Yard in memory."
                        ' mobjReceipt still holds the refused load while the caller gets False.
                        Return False
                    End If

                End If

            End If

            ' bPopulate False, used when deleting, skips both filling the panel and swapping.
            If bPopulate Then
                If Not PopulateReceiptPanel(szErrorMessage) Then
                    Return False
                End If

                If Not pnlOld Is Nothing Then
                    SwapPanels(pnlOld, pnlEnvelope)
                End If
            End If

            Return True

        Catch ex As Exception

            szErrorMessage = "OpenReceipt :" & ex.Message

        End Try

    End Function

    ''' <summary>
    ''' Steps the expected quantity by one, an empty box counting as 0; minus stops at 0, so
    ''' these buttons never make it negative.
    ''' </summary>
    Private Sub TVistaButton1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExpectedQuantityPlus.Click, btnExpectedQuantityMinus.Click

        ResetAutoLogon()

        Select Case CType(sender, TVistaButton).Name
            Case "btnExpectedQuantityPlus"
                ' Val turns text that is not a number into 0, so an empty box becomes 1 after
                ' plus.
                txtExpectedQuantity.Text = CInt(Val(txtExpectedQuantity.Text)) + 1
            Case "btnExpectedQuantityMinus"
                If CInt(Val(txtExpectedQuantity.Text)) > 0 Then
                    txtExpectedQuantity.Text = CInt(Val(txtExpectedQuantity.Text)) - 1
                End If
        End Select

        ' Changes count as edits only once a docket has been entered.
        If DocketNumber.Length > 0 Then
            mbIsDirty = True
        End If

        ' The progress bar maximum follows the expected quantity, for example 72 after a reset.
        prgCurrentBinCount.Maximum = CInt(Val(txtExpectedQuantity.Text))

    End Sub

#End Region

#Region "Private Event Methods"

    ''' <summary>
    ''' Closes the form if the button reads Close; otherwise sends every batched receipt while
    ''' connected. A failed send reloads the batched list with the True argument, keeps the error in
    ''' mszError and shows the error panel. A successful send clears CurrentBinLot and the bin
    ''' summary, then reloads the list with False.
    ''' </summary>
    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSend.Click

        Dim szErr As String = String.Empty
        Dim szBatchedLoads() As String = Nothing
        Dim szBtnText As String

        ResetAutoLogon()

        szBtnText = btnSend.Text

        Select Case szBtnText

            Case "Close"
                CloseForm()

            Case Else

                Cursor.Current = Cursors.WaitCursor

                ' Without WiFi nothing is sent and the panels stay as they are.
                If Not gobjRFConnection.IsConnected Then
                    Cursor.Current = Cursors.Default
                    DisplayMessageBox(Common.ErrorType.Information, btnSend, "Send Receipts Failed", "No WiFi connection, please move into coverage range and try again.", gobjRFConnection.IsConnected)
                    Exit Sub
                End If


                If Not SendAllReceipts(gobjSettings.DatabaseConnectionString, szErr) Then


                    Cursor.Current = Cursors.Default
                    'Save failed, which is probably due to not having a WiFi connection
                    ' Display a screen that allows the user to re-try the save or leave for another time.
                    ' This process updates the Send flag on the receipt record and then sends again
                    tlBatchedLoads.Items = GarnevikBatchedLoads(gobjSettings.DatabaseConnectionString, True)
                    mszError = szErr

                    SwapPanels(pnlBatchedLoads, pnlErrorDisplay)

                Else

                    'Claear the dictionary of current loads
                    CurrentBinLot.Clear()

                    'Clear the current bin lists and information
                    UpdateBinDetails()

                    'Only include failed batched loads
                    tlBatchedLoads.Items = GarnevikBatchedLoads(gobjSettings.DatabaseConnectionString, False)

                End If


                'Refresh the list of unsent loads 
                If tlBatchedLoads.Items.GetLength(0) > 0 Then
                    ' The text and icon of btnBack3 follow whether unsent loads remain: Back while
                    ' there are some, Close when there are none.
                    btnSend.Enabled = True
                    btnEdit.Enabled = True
                    btnDelete.Enabled = True
                    btnBack3.Text = "Back"
                    btnBack3.ImageResxIcon = "Back16.png"
                    btnViewBins.Enabled = True
                Else
                    btnSend.Enabled = False
                    btnEdit.Enabled = False
                    btnDelete.Enabled = False
                    btnViewBins.Enabled = False
                    btnBack3.Text = "Close"
                    btnBack3.ImageResxIcon = "Close16.png"
                End If

                Cursor.Current = Cursors.Default

        End Select

    End Sub

    ''' <summary>
    ''' Finds the receipt for the picked lot by matching the row's second column to a yard code in
    ''' CurrentBinLot, then reads its bin count and expected count into the progress bar. Without a
    ''' match it uses the receipt in memory; if there is none, -1 is passed.
    ''' </summary>
    Private Sub tlCurrentLots_SelectedIndexChanged(ByVal sender As Object, ByVal args As EvreRex.SelectedIndexChangedEventArgs) Handles tlCurrentLots.SelectedIndexChanged

        Dim intCurrentCount As Integer = -1
        Dim intMaximumCount As Integer = -1
        Dim intReceiptID As Integer = -1
        Dim dt As DataTable = Nothing

        If mbFormIsLoading Then Exit Sub

        For Each objDE As DictionaryEntry In CurrentBinLot
            'dictionarty of current bin lots down, match to DataSource row number, 
            'then locate the primary key (ReceiptID) and query the SQLCe database
            If objDE.Value = CType(tlCurrentLots.DataSource, DataTable).Rows(tlCurrentLots.SelectedIndex).Item(1) Then
                intReceiptID = objDE.Key
                Exit For
            End If
        Next

        ResetAutoLogon()

        If intReceiptID = -1 Then
            If Not mobjReceipt Is Nothing Then intReceiptID = mobjReceipt.ReceiptID
        End If

        ' Row 0 holds the current count in column 0 and the maximum in column 1. With no rows the
        ' bar is left as it was.
        dt = GarnevikCurrentBinsProgressBarUpdate(gobjSettings.DatabaseConnectionString, intReceiptID)

        If dt.Rows.Count > 0 Then
            intMaximumCount = CInt(dt.Rows(0).Item(1))
            intCurrentCount = CInt(dt.Rows(0).Item(0))
            prgCurrentBinCount.Maximum = intMaximumCount
            prgCurrentBinCount.Value = intCurrentCount
            ' Example: 30 bins out of 72 gives the title "30 of 72".
            prgCurrentBinCount.Title = CStr(intCurrentCount) & " of " & CStr(intMaximumCount)
        End If

    End Sub

    ''' <summary>
    ''' A change marks a receipt with a docket as dirty, and choosing index 0 opens the master data
    ''' pick list for truck companies.
    ''' </summary>
    Private Sub cmbTruckCompany_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTruckCompany.SelectedItemChanged

        Dim szSql As String = String.Empty

        If mbFormIsLoading Then Exit Sub

        ResetAutoLogon()

        If DocketNumber.Length > 0 Then
            mbIsDirty = True
        End If

        ' ResetReceiptControls uses index 1 as the default, so only choosing index 0 opens the
        ' list.
        If cmbTruckCompany.SelectedItemIndex = 0 Then
            mnSelectedMasterdataType = Masterdata.TruckCompany
            PopulateSelectableMasterdata()
        End If

    End Sub
    ''' <summary>
    ''' Works like the truck company handler, for pick gangs.
    ''' </summary>
    Private Sub cmbPickGang_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPickGang.SelectedItemChanged

        If mbFormIsLoading Then Exit Sub

        ResetAutoLogon()

        If DocketNumber.Length > 0 Then
            mbIsDirty = True
        End If

        If cmbPickGang.SelectedItemIndex = 0 Then
            mnSelectedMasterdataType = Masterdata.PickGang
            PopulateSelectableMasterdata()
        End If

    End Sub
    ''' <summary>
    ''' Works like the truck company handler, for target locations.
    ''' </summary>
    Private Sub cmbTargetLocation_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTargetLocation.SelectedItemChanged

        If mbFormIsLoading Then Exit Sub

        ResetAutoLogon()

        If DocketNumber.Length > 0 Then
            mbIsDirty = True
        End If

        If cmbTargetLocation.SelectedItemIndex = 0 Then
            mnSelectedMasterdataType = Masterdata.TargetLocation
            PopulateSelectableMasterdata()
        End If

    End Sub

    ''' <summary>
    ''' Takes the row picked in datMasterdata into the combo the pick list was opened for, and
    ''' returns to the panel underneath, with the scan handlers that PopulateSelectableMasterdata
    ''' removed attached again.
    ''' </summary>
    Private Sub btnMasterdataSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMasterdataSelect.Click

        ' Starts as the truck company combo, so TruckCompany, and any type not listed below, lands
        ' there.
        Dim cmb As RoundComboBox = cmbTruckCompany
        Dim nID As Integer = -1
        Dim nCount As Integer = 0

        ResetAutoLogon()

        Try

            Select Case mnSelectedMasterdataType
                Case Masterdata.TargetLocation
                    cmb = cmbTargetLocation
                Case Masterdata.PickGang
                    cmb = cmbPickGang
                Case Masterdata.BinType
                    cmb = cmbBinType
            End Select

            If datMasterdata.CurrentRowIndex > -1 Then
                ' The ID column of the chosen row is the value to match.
                nID = CInt(CType(datMasterdata.DataSource, DataTable).Rows(datMasterdata.CurrentRowIndex).Item("ID"))
            End If

            ' The ID is looked up in the list the combo is bound to. With no row picked, the combo
            ' stays on "< SELECT >".
            mbFormIsLoading = True
            ' The flag keeps the combo's own change handler from reopening the pick list, so dirty
            ' is set here instead. Example: items with IDs 0, 12 and 15 and an nID of 15 give
            ' index 2.
            For Each objItem As ComboBoxItem In CType(cmb.DataSource, List(Of ComboBoxItem))
                If objItem.ID = nID Then
                    cmb.SelectedItemIndex = nCount
                    If DocketNumber.Length > 0 Then mbIsDirty = True
                    Exit For
                End If
                nCount += 1
            Next
            mbFormIsLoading = False

            ' Moving the pick panel to x 738 takes it out of view.
            pnlSelectMasterdata.Location = New Point(738, 0)
            ' Only combos on the envelope panel bring that panel back to 0,0 and reset the menu.
            If cmb.Parent Is pnlEnvelope Then
                pnlEnvelope.Location = New Point(0, 0)
                Me.Menu = New MainMenu()
            End If

            ' Each scanner is checked for Nothing before its handler is attached.
            If Not gobjScanner1 Is Nothing Then
                AddHandler gobjScanner1.OnScan, AddressOf ScannerHasFired
            End If
            If Not gobjScanner2 Is Nothing Then
                AddHandler gobjScanner2.OnScan, AddressOf ScannerHasFired
            End If

        Catch ex As Exception

            ' The flag is cleared here as well, so an error does not leave every change handler
            ' muted.
            mbFormIsLoading = False
            DisplayMessageBox(Common.ErrorType.Error, Me, "Masterdata Selection Error", ex.Message, gobjRFConnection.IsConnected)

        End Try

    End Sub

    Private Sub btnCloseErrors_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCloseErrors.Click

        ' SwapPanels reloads the batched loads as the error panel gives way to them.
        SwapPanels(pnlErrorDisplay, pnlBatchedLoads)

    End Sub

#Region "Date - IWheel Validation Code"

    ''' <summary>
    ''' Unlike the other handlers, a spin marks the receipt dirty even before a docket is entered.
    ''' </summary>
    Private Sub iwReceivedDate_CylinderSpinningComplete(ByVal sender As Object, ByVal e As EvreRex.iWheel.CylinderSpinningCompleteEventArgs) Handles iwReceivedDate.CylinderSpinningComplete

        If mbFormIsLoading Then Exit Sub

        ResetAutoLogon()
        mbIsDirty = True

    End Sub

#End Region

    ''' <summary>
    ''' A typed quantity sets the progress bar maximum and marks the receipt dirty; an empty box
    ''' leaves both unchanged.
    ''' </summary>
    Private Sub txtExpectedQuantity_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtExpectedQuantity.Validated

        If mbFormIsLoading Then Exit Sub

        ResetAutoLogon()

        If txtExpectedQuantity.Text.Length > 0 Then
            prgCurrentBinCount.Maximum = CInt(txtExpectedQuantity.Text)
            mbIsDirty = True
        End If

    End Sub

#End Region

#Region "Friend Methods"


    ''' <summary>
    ''' Clears the form for a new receipt. The combos go to index 1, both date wheels to today and
    ''' the expected quantity to 72. CurrentBinLot is emptied, and mobjReceipt is set to Nothing so
    ''' the next docket is validated as new. The loading flag keeps the change handlers from marking
    ''' anything dirty meanwhile.
    ''' </summary>
    Private Sub ResetReceiptControls()

        mbFormIsLoading = True

        ' Index 1 is used because choosing index 0 opens the pick list.
        cmbTruckCompany.SelectedItemIndex = 1
        cmbTargetLocation.SelectedItemIndex = 1
        cmbPickGang.SelectedItemIndex = 1
        cmbBinType.SelectedItemIndex = 1
        SetDatesToToday(Now.Month, Now.Day, iwHarvestDate)
        SetDatesToToday(Now.Month, Now.Day, iwReceivedDate)
        txtScannedBin.Text = ""
        txtDocketNumber.Text = ""
        txtExpectedQuantity.Text = "72"
        txtDocketNumber.Focus()
        CurrentBinLot.Clear()
        chkLastLoad.CheckState = CheckState.Unchecked
        lblCurrentLoad.Text = "Current Load Summary"

        SetDefaults()

        mobjReceipt = Nothing
        mbFormIsLoading = False

        iwHarvestDate.Enabled = True

    End Sub

#End Region

#Region "Validate Docket Number"

    ''' <summary>
    ''' Checks the docket's check digit when the settings require it; otherwise any docket is
    ''' accepted. A leading D is dropped first, so "D" followed by digits is checked as the digits
    ''' alone. The docket passes only if CalculateCheckDigit returns it unchanged; otherwise the
    ''' returned value is named in the message. An exception gives False, the default value of the
    ''' function.
    ''' </summary>
    Private Function ValidateDocketNumberMod11(ByVal szDocketNumber As String, ByRef szErrorMessage As String) As Boolean

        'This type of check digit is also not acceptable for use with Code39 as it will give a false MOD43 check digit,
        'but will OK for Codebar, Codabar, I25, ITF..

        Dim szCheckDigit As String = String.Empty

        Try

            If Not gobjSettings.EnforceMod11CheckDigitCheckForBinReceipts Then
                Return True
            End If

            'The first digit (the digit at the start of the receipt) will not normally have a Mod11 check direct because it is 
            'Not normally numeric. So the ScanningService strips it off of the receipt number that it is reading before it feeds it back 
            'to the application. But if the current receipt number does start with a D, then ignoring the first character and then calculating the 
            'Mod11 check digit..

            If szDocketNumber.StartsWith("D") Then szDocketNumber = Mid(szDocketNumber, 2, szDocketNumber.Length - 1)

            szCheckDigit = CalculateCheckDigit(szDocketNumber)

            If szCheckDigit <> szDocketNumber Then
                'Receipt number has a failed check digit test.....

                szErrorMessage = "Docket Number " & szDocketNumber & " does not have the correct check Mod11 digit." & vbNewLine & _
                                 "Docket Number should be " & szCheckDigit

                ' The computed value replaces the typed docket in the box.
                txtDocketNumber.Text = szCheckDigit

                Return False
            End If

            Return True

        Catch ex As Exception

            szErrorMessage = "ValidateDocketNumberMod11 :" & ex.Message

        End Try

    End Function

#Region "This is the new control"

    ''' <summary>
    ''' Decides what a typed docket means from the state of mobjReceipt. With no receipt in memory,
    ''' a valid docket that opens belongs to an existing receipt and is refused, while one that
    ''' fails with no message is taken as new. A receipt with no docket yet and a pending bin needs
    ''' a docket not already used in the Receipt table. A receipt with a different docket has its
    ''' stored record renamed.
    ''' </summary>
    Private Sub txtDocketNumber_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtDocketNumber.Validated

        Dim szErrorMessage As String = String.Empty
        Dim intCount As Integer
        Dim szErr As String

        ' Select Case True runs only the first case whose condition is True.
        Select Case True
            Case (txtDocketNumber.Text.Length = 0)
                Exit Sub
            Case (mobjReceipt Is Nothing)
                If Not ValidateDocketNumberMod11(DocketNumber, szErrorMessage) Then
                    DisplayMessageBox(Common.ErrorType.Information, txtDocketNumber, "Bad Docket Number", szErrorMessage, gobjRFConnection.IsConnected)
                    mobjReceipt = Nothing
                Else
                    ' A failed open with an empty message is treated as a new docket and marks the
                    ' form dirty.
                    If Not OpenReceipt(DocketNumber, Nothing, True, szErrorMessage) Then
                        If szErrorMessage.Length > 0 Then
                            DisplayMessageBox(Common.ErrorType.Warning, txtDocketNumber, "Cannot Open Receipt", szErrorMessage, gobjRFConnection.IsConnected)
                            mobjReceipt = Nothing
                        Else
                            mbIsDirty = True
                        End If
                    Else
                        ' OpenReceipt registered the load in CurrentBinLot; it is removed again
                        ' because the receipt is not kept.
                        CurrentBinLot.Remove(mobjReceipt.ReceiptID)
                        DisplayMessageBox(Common.ErrorType.Information, txtDocketNumber, "Receipt Exists", "A Receipt with this Docket Number already exists, please edit it if you wish to append Bins", gobjRFConnection.IsConnected)
                        mobjReceipt = Nothing
                        txtDocketNumber.Text = ""
                        txtDocketNumber.Focus()
                    End If
                End If
            Case Not (mobjReceipt Is Nothing)
                If mobjReceipt.DocketNumber Is Nothing And mszAddThisBin.Length > 0 Then

                    If Not ValidateDocketNumberMod11(DocketNumber, szErrorMessage) Then
                        DisplayMessageBox(Common.ErrorType.Warning, txtDocketNumber, "Bad Docket Number", szErrorMessage, gobjRFConnection.IsConnected)
                        mobjReceipt = Nothing

                    Else
                        intCount = -1
                        szErr = String.Empty
                        ' Single quotes are doubled so the docket stays one SQL string literal. If
                        ' the count cannot be read, intCount stays -1, which passes as unused.
                        GetRecordCount(intCount, "SELECT COUNT(*) FROM Receipt WHERE DocketNumber ='" & DocketNumber.Replace("'", "''") & "'", gobjSettings.DatabaseConnectionString, szErrorMessage)
                        If intCount > 0 Then
                            DisplayMessageBox(Common.ErrorType.Information, Me, "Docket Already Found", "Docket Number is already used, please enter another.", gobjRFConnection.IsConnected)
                            txtDocketNumber.Text = ""
                            txtDocketNumber.Focus()
                            txtDocketNumber.SelectAll()
                        Else
                            mbIsDirty = True
                        End If
                    End If

                ElseIf mobjReceipt.DocketNumber <> DocketNumber Then

                    If Not ValidateDocketNumberMod11(DocketNumber, szErrorMessage) Then
                        DisplayMessageBox(Common.ErrorType.Warning, txtDocketNumber, "Bad Docket Number", szErrorMessage, gobjRFConnection.IsConnected)
                        mobjReceipt = Nothing

                    ElseIf Not mobjReceipt.UpdateReceiptNumber(mobjReceipt.DocketNumber, DocketNumber, szErrorMessage) Then

                        DisplayMessageBox(Common.ErrorType.Warning, txtDocketNumber, "Cannot Open Receipt", szErrorMessage, gobjRFConnection.IsConnected)
                        Exit Sub

                    Else
                        ' The object takes the new docket only after the stored record has been
                        ' renamed.
                        mobjReceipt.DocketNumber = DocketNumber
                    End If

                End If
        End Select

    End Sub

#End Region


    ''' <summary>
    ''' Typed bins take the same path as scanned ones, but only when Enter is pressed with exactly
    ''' ten characters in the box.
    ''' </summary>
    Private Sub txtScannedBin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScannedBin.KeyDown

        If (e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Enter) AndAlso txtScannedBin.Text.Length = 10 Then
            ScannerHasFired(txtScannedBin.Text)
        End If

    End Sub

    ''' <summary>
    ''' Each spin of the harvest wheel pulls it back to the received date if it has gone past it.
    ''' </summary>
    Private Sub iwHarvestDate_CylinderSpinningComplete(ByVal sender As Object, ByVal e As EvreRex.iWheel.CylinderSpinningCompleteEventArgs) Handles iwHarvestDate.CylinderSpinningComplete

        ForceHarvestDateToBeReceiptDate()

    End Sub

    ''' <summary>
    ''' Toggling the last load box counts as an edit only once a docket exists.
    ''' </summary>
    Private Sub chkLastLoad_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkLastLoad.CheckStateChanged

        If DocketNumber.Length > 0 Then
            mbIsDirty = True
        End If

        ResetAutoLogon()

    End Sub

    ''' <summary>
    ''' Keeps the harvest wheel's date no later than the received wheel's: the month is pulled back
    ''' to the received month, and the day only when both wheels then show the same month.
    ''' </summary>
    Private Sub ForceHarvestDateToBeReceiptDate()

        ' Example: the received wheel shows month index 2 and day index 9. A harvest of 3 and 14
        ' becomes 2 and 14, then 2 and 9. A harvest of 1 and 20 stays as it is, since an earlier
        ' month may have any day.
        If iwHarvestDate.Cylinders(0).SelectedIndex > iwReceivedDate.Cylinders(0).SelectedIndex Then
            iwHarvestDate.Cylinders(0).SelectedIndex = iwReceivedDate.Cylinders(0).SelectedIndex
        End If

        If iwHarvestDate.Cylinders(0).SelectedIndex = iwReceivedDate.Cylinders(0).SelectedIndex AndAlso iwHarvestDate.Cylinders(1).SelectedIndex > iwReceivedDate.Cylinders(1).SelectedIndex Then
            iwHarvestDate.Cylinders(1).SelectedIndex = iwReceivedDate.Cylinders(1).SelectedIndex
        End If

    End Sub


#End Region

End Class
