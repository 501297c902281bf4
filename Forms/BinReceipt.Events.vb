' Handles user input on a bin-receipt form: quantity buttons, selection lists, date wheels, docket
' and bin scanning, temperature fields, and sending batched loads. Two flags are shared across the
' handlers. mbFormIsLoading stops change handlers from marking the form dirty while
' ResetReceiptControls sets the controls programmatically, and mbIsDirty records unsaved edits.
' Most interactions call ResetAutoLogon, which restarts the mtmr inactivity timer; its Tick closes
' the form. Choosing a site refills the room list, and choosing a room refills the row list, with
' stored defaults applied at each step.
#Region "Namespaces"
Imports System.Collections.Generic
Imports System.Threading
Imports System.Linq
Imports System.Windows.Forms
Imports System.Drawing
Imports System.ComponentModel
Imports Microsoft.VisualBasic
Imports System.Math
Imports EvreRex
Imports EvreRex.TransparentControls
Imports EvreRex.RoundTextBox
Imports EvreRex.RoundComboBox
Imports EvreRex.iWheel
Imports EvreRex.TouchList
Imports EvreRex.WaitingBar
Imports EvreRex.ProgressBar
Imports EvreRex.Constants
Imports BusinessObjects
Imports BusinessObjects.Presentation
Imports DataAccess
#End Region

Partial Public Class BinReceipt
    Inherits System.Windows.Forms.Form

#Region "Member Variables"

    Private Enum Masterdata
        TruckCompany
        PickGang
        BinType
        BinLot
    End Enum

#End Region

#Region "Controls"

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Both quantity buttons share this handler and are told apart by control Name, so renaming
    ''' either button stops it working. An empty box counts as 0. Minus stops at 0, so the
    ''' buttons never make the quantity negative.
    ''' </summary>
    Private Sub TVistaButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                     Handles btnExpectedQuantityMinus.Click, btnExpectedQuantityPlus.Click
        ' The sender is cast to TVistaButton, and Val reads only the leading number. So "7"
        ' becomes "8" on Plus, while "abc" is treated as 0 and becomes "1".
        Select Case CType(sender, TVistaButton).Name
            Case "btnExpectedQuantityPlus"
                Me.txtExpectedQuantity.Text = CInt(Val(Me.txtExpectedQuantity.Text)) + 1
            Case "btnExpectedQuantityMinus"
                If CInt(Val(Me.txtExpectedQuantity.Text)) > 0 Then
                    Me.txtExpectedQuantity.Text = CInt(Val(Me.txtExpectedQuantity.Text)) - 1
                End If
        End Select
        ' Quantity changes count as unsaved edits only once a docket number has been entered.
        If Me.DocketNumber.Length > 0 Then
            mbIsDirty = True
        End If
        ' The progress bar's maximum follows the expected quantity, so an entry of 24 makes the
        ' bin-count bar run out of 24.
        Me.prgCurrentBinCount.Maximum = CInt(Val(Me.txtExpectedQuantity.Text))
        ResetAutoLogon()
    End Sub

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click
        Dim szError As String = String.Empty
        ResetAutoLogon()
        ' This button also serves as Close after a successful send, and the branch is chosen by
        ' its caption text. The caption "Close" must stay in step with the one set below.
        Select Case btnSend.Text
            Case "Close"
                CloseForm()
            Case Else
                Cursor.Current = Cursors.WaitCursor
                ' If sending fails, the error text is kept in mszError and the error panel
                ' replaces the batched-loads panel. btnCloseErrors_Click swaps them back.
                If SendAllReceipts(gobjSettings.DatabaseConnectionString, szError) = False Then
                    mszError = szError
                    SwapPanels(Me.pnlBatchedLoads, Me.pnlErrorDisplay)
                Else
                    UpdateBinDetails()
                    ' The batched-loads list is reloaded with False here, while
                    ' btnCloseErrors_Click reloads it with True.
                    tlBatchedLoads.Items = BatchedLoads(gobjSettings.DatabaseConnectionString, False)
                    Me.btnEdit.Enabled = False
                    Me.btnDelete.Enabled = False
                    btnSend.Enabled = True
                    ' The caption change is what sends the next click down the Close branch above.
                    btnSend.Text = "Close"
                    btnSend.ImageResxIcon = "Close16.png"
                    Me.btnBack3.Enabled = False
                End If
                Cursor.Current = Cursors.Default
        End Select

    End Sub

    Private Sub tlCurrentLots_SelectedIndexChanged(ByVal sender As Object, ByVal args As SelectedIndexChangedEventArgs) Handles tlCurrentLots.SelectedIndexChanged
        ' Any selection in the current-lots list is cleared straight away, so that list only
        ' displays data.
        Me.tlCurrentLots.SelectedIndex = -1
    End Sub

    Private Sub cmbTruckCompany_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTruckCompany.SelectedItemChanged
        ' Returning early while loading keeps programmatic resets in ResetReceiptControls from
        ' marking the form dirty.
        If mbFormIsLoading = True Then Exit Sub
        If Me.DocketNumber.Length > 0 Then
            mbIsDirty = True
        End If
        ResetAutoLogon()
    End Sub

    Private Sub cmbPickGang_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPickGang.SelectedItemChanged
        If mbFormIsLoading = True Then Exit Sub
        If Me.DocketNumber.Length > 0 Then
            mbIsDirty = True
        End If
        ResetAutoLogon()
    End Sub

    Private Sub cmbTargetLocation_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSite.SelectedItemChanged
        If mbFormIsLoading = True Then Exit Sub
        If Me.DocketNumber.Length > 0 Then
            mbIsDirty = True
        End If
        ResetAutoLogon()
        ' The combo index is used directly as an index into lstSites, so the combo's item order
        ' must match that list.
        gobjSettings.CurrentSiteID = lstSites(cmbSite.SelectedItemIndex).ID

        RePopulateRoomsBySite()
        Me.SetDefaults()

    End Sub

    ''' <summary>
    ''' Builds the room list for the current site with "&lt; SELECT &gt;" (ID -1) at index 0, then
    ''' selects the stored default room if one exists. It then rebuilds the rows for whichever room
    ''' ends up selected.
    ''' </summary>
    Private Sub RePopulateRoomsBySite()
        Dim nSiteID As Integer = gobjSettings.CurrentSiteID
        Dim ci As ComboBoxItem
        lstSiteFilteredRooms.Clear()

        '  Remove the data source
        cmbRoom.DataSource = Nothing

        '  Add a blank option that we can always default to
        ci = New ComboBoxItem
        ci.ID = -1
        ci.SiteID = -1
        ci.Description = "< SELECT >"
        lstSiteFilteredRooms.Add(ci)

        ' Rooms from other sites are skipped. A ComboBoxItem is created on every pass, but only
        ' items for matching rooms are added.
        For Each oRoom In lstLocationRoom
            ci = New ComboBoxItem
            If oRoom.SiteID = nSiteID Then
                ci.ID = oRoom.ID
                ci.Description = oRoom.Description
                lstSiteFilteredRooms.Add(ci)
            End If
        Next

        ' The list is rebound only after it is fully built, since the data source was detached
        ' earlier.
        cmbRoom.DataSource = lstSiteFilteredRooms

        cmbRoom.SelectedItemIndex = 0

        Dim nDefaultRoomID As Integer = -1
        Dim nDefaultRowID As Integer = -1

        ' Both values are passed by reference and start at -1, and -1 afterwards means no default
        ' is stored.
        GetBinReceiptLocationDefaultsIfExists(nDefaultRoomID, nDefaultRowID)

        If nDefaultRoomID > -1 Then
            Dim i As Integer = 0

            ' This is a linear search for the default room. If that room is not at this site, the
            ' selection stays at index 0 from the step above.
            For Each r As ComboBoxItem In CType(cmbRoom.DataSource, List(Of ComboBoxItem))
                If r.ID = nDefaultRoomID Then
                    cmbRoom.SelectedItemIndex = i
                    cmbRoom.Invalidate()
                    Exit For
                End If
                i = i + 1
            Next
        Else
            cmbRoom.SelectedItemIndex = 0
            cmbRow.SelectedItemIndex = 0
        End If


        ' If "< SELECT >" is still selected, ID -1 is passed to the row rebuild.
        RePopulateRowsByRoom(lstSiteFilteredRooms(cmbRoom.SelectedItemIndex).ID)
    End Sub

    ''' <summary>
    ''' Rebuilds the row list for one room and selects the stored default row when it is found in
    ''' that list.
    ''' </summary>
    Private Sub RePopulateRowsByRoom(ByVal nRoomID As Integer)
        Dim ci As ComboBoxItem
        lstSiteFilteredRows.Clear()
        cmbRow.DataSource = Nothing

        For Each oRoom In lstLocationRow
            ci = New ComboBoxItem
            ' The "< None >" entry (ID -1) and the rows of the given room are kept.
            If oRoom.ID = -1 OrElse oRoom.RoomID = nRoomID Then
                ci.ID = oRoom.ID
                ci.Description = oRoom.Description
                lstSiteFilteredRows.Add(ci)
            End If
        Next

        cmbRow.DataSource = lstSiteFilteredRows

        Dim nDefaultRoomID As Integer = -1
        Dim nDefaultRowID As Integer = -1

        GetBinReceiptLocationDefaultsIfExists(nDefaultRoomID, nDefaultRowID)

        ' When a default row exists but is not in the filtered list, the selection is not changed
        ' here.
        If nDefaultRowID > -1 Then
            Dim i As Integer = 0
            For Each r As ComboBoxItem In CType(cmbRow.DataSource, List(Of ComboBoxItem))
                If r.ID = nDefaultRowID Then
                    cmbRow.SelectedItemIndex = i
                    cmbRow.Invalidate()
                    Exit For
                End If
                i = i + 1
            Next
        Else
            cmbRow.SelectedItemIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' A received date later than today is pushed back to today's month and day and does not mark
    ''' the form dirty. For example, 15 March picked on 10 March resets the wheel to 10 March.
    ''' </summary>
    Private Sub iwReceivedDate_CylinderSpinningComplete(ByVal sender As Object, ByVal e As EvreRex.iWheel.CylinderSpinningCompleteEventArgs) Handles iwReceivedDate.CylinderSpinningComplete
        Try

            If mbFormIsLoading = True Then Exit Sub

            If Me.ReceivedDate > Today() Then
                Me.SetDatesToToday(Now.Month, Now.Day, Me.iwReceivedDate)
            Else

                mbIsDirty = True
                ResetAutoLogon()
            End If
        Catch ex As Exception
            Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Validated fires when focus leaves the box. Only a non-empty quantity marks the form dirty.
    ''' </summary>
    Private Sub txtExpectedQuantity_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtExpectedQuantity.Validated
        If mbFormIsLoading Then Exit Sub

        If txtExpectedQuantity.Text.Length > 0 Then
            mbIsDirty = True
        End If
        ResetAutoLogon()
    End Sub

    ''' <summary>
    ''' Returns every receipt control to its starting state. mbFormIsLoading stays True throughout,
    ''' so the handlers that check it ignore these programmatic changes until it is set back to
    ''' False at the end.
    ''' </summary>
    Private Sub ResetReceiptControls()
        mbFormIsLoading = True

        Me.cmbTruckCompany.SelectedItemIndex = 0
        Me.cmbPickGang.SelectedItemIndex = 0
        Me.cmbBinType.SelectedItemIndex = 0
        Me.SetDatesToToday(Now.Month, Now.Day, iwHarvestDate)
        SetDatesToToday(Now.Month, Now.Day, Me.iwReceivedDate)

        Me.txtScannedBin.Text = ""
        Me.txtDocketNumber.Text = ""
        Me.txtDocketNumber.Focus()


        ' Clearing the receipt means the next docket validation takes the open-receipt path in
        ' EnvelopeKeyPress.
        mobjReceipt = Nothing

        Me.TLabel9.Text = "Current Load Summary"
        UpdateBinDetails()

        Me.prgCurrentBinCount.Value = 0
        Me.prgCurrentBinCount.Title = "0 of 0"
        Me.tlCurerentBins.SelectedIndex = -1
        Me.tlCurrentLots.SelectedIndex = -1
        Me.txtScannedBin.Text = ""
        Me.chkProblemLoad.Checked = False
        Me.txtComment.Text = ""
        Me.lblBinCount.Text = ""
        Me.btnDeleteBin.Enabled = False
        Me.txtExpectedQuantity.Text = gobjSettings.BinReceiptExpectedQuantity

        SetDefaults()
        ' The site index is advanced on each pass and the loop stops at the matching ID. With site
        ' IDs 3, 7 and 9 and current site 7, the index ends at 1; with no match it ends on the
        ' last site. The loading flag keeps the site handler from refilling rooms here.
        Dim i As Integer = 0
        For Each c In lstSites
            Me.cmbSite.SelectedItemIndex = i
            If c.ID = gobjSettings.CurrentSiteID Then
                Exit For
            End If
            i = i + 1
        Next

        Me.txtBinLot.Text = String.Empty

        Me.cmbPickBlock.SelectedItemIndex = 0

        Me.txtTemperature.Text = String.Empty
        Me.txtTempAvg.Text = String.Empty
        Me.txtTempMin.Text = String.Empty
        Me.txtTempMax.Text = String.Empty

        mbFormIsLoading = False

    End Sub

    Private Sub txtDocketNumber_EnterPressed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDocketNumber.EnterPressed
        Dim szError As String = String.Empty
        ' An empty docket is ignored. Otherwise focus moves to a label, so the docket box loses
        ' focus and its Validated handler runs EnvelopeKeyPress.
        If Me.txtDocketNumber.Text.Length = 0 Then Exit Sub
        Me.TLabel3.Focus()

    End Sub

    ''' <summary>
    ''' Up and Down move focus along a fixed chain: docket, truck company, site, received date,
    ''' expected quantity. Combos are expanded as they are entered. The sender is matched by control
    ''' Name, and Down from expected quantity has no target.
    ''' </summary>
    Private Sub cmb_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtExpectedQuantity.KeyDown, cmbTruckCompany.KeyDown, iwReceivedDate.KeyDown, cmbSite.KeyDown
        ResetAutoLogon()
        Select Case e.KeyCode
            Case Keys.Up
                Select Case CType(sender, Control).Name
                    Case "cmbTruckCompany"
                        Me.txtDocketNumber.Focus()
                        Me.txtDocketNumber.SelectAll()
                    Case "cmbSite"
                        Me.cmbTruckCompany.Focus()
                        Me.cmbTruckCompany.IsExpanded = True
                    Case "iwReceivedDate"
                        Me.cmbSite.Focus()
                        Me.cmbSite.IsExpanded = True
                    Case "txtExpectedQuantity"
                        Me.iwReceivedDate.Focus()
                End Select
            Case Keys.Down
                Select Case CType(sender, Control).Name
                    Case "cmbTruckCompany"
                        Me.cmbSite.Focus()
                        Me.cmbSite.IsExpanded = True
                    Case "cmbSite"
                        Me.iwReceivedDate.Focus()
                    Case "iwReceivedDate"
                        Me.txtExpectedQuantity.Focus()
                        Me.txtExpectedQuantity.SelectAll()
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' If no receipt is loaded, OpenReceipt is called with the docket. False with error text shows
    ''' the error, and False with no text marks the form dirty. True means the docket already exists
    ''' and the user is asked whether to update it. If a receipt is loaded and the docket has
    ''' changed, the stored receipt is renumbered.
    ''' </summary>
    Private Sub EnvelopeKeyPress()

        Dim szError As String = String.Empty
        ResetAutoLogon()

        If ((Me.txtDocketNumber.Text.Length = 0)) = True Then Exit Sub

        Select Case ((Me.mobjReceipt Is Nothing))
            Case True

                If OpenReceipt(DocketNumber, Nothing, True, szError, True) = False Then

                    If szError.Length > 0 Then
                        DisplayMessageBox(ErrorType.Error, Me.txtDocketNumber, "Cannot Open Receipt", szError, gobjRFConnection.IsConnected)
                        mobjReceipt = Nothing
                        Exit Sub
                    Else
                        mbIsDirty = True
                    End If
                Else
                    ' Answering "Yes" keeps the receipt that was just opened. Any other answer
                    ' drops it and returns the user to the docket box.
                    If DisplayMessageBox(ErrorType.Question, Me.txtDocketNumber, "Update Receipt", "A Receipt with this Docket Number already exists, Update?", gobjRFConnection.IsConnected) = "Yes" Then
                    Else
                        mobjReceipt = Nothing
                        Me.txtDocketNumber.SelectAll()
                        Me.txtDocketNumber.Focus()
                    End If
                End If

            Case False
                ' The in-memory docket number is changed only after UpdateReceiptNumber succeeds,
                ' so a failed rename leaves the old number in place.
                If Me.mobjReceipt.DocketNumber <> DocketNumber Then
                    If mobjReceipt.UpdateReceiptNumber(Me.mobjReceipt.DocketNumber, Me.DocketNumber, szError) = False Then
                        DisplayMessageBox(ErrorType.Error, Me.txtDocketNumber, "Cannot Open Receipt", szError, gobjRFConnection.IsConnected)
                        Exit Sub
                    End If
                    Me.mobjReceipt.DocketNumber = Me.DocketNumber
                End If
            Case Else
                Debugger.Break()
        End Select
    End Sub

    Private Sub txtDocketNumber_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDocketNumber.Validated
        EnvelopeKeyPress()
    End Sub

    Private Sub txtScannedBin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScannedBin.KeyDown

        ' Only scans of exactly 10 characters go to ScannerHasFired. Other lengths are ignored and
        ' the text stays in the box.
        If (e.KeyCode = Keys.Return) Or e.KeyCode = Keys.Enter Then
            If (Me.txtScannedBin.Text.Length) = 10 Then
                ResetAutoLogon()
                ScannerHasFired(Me.txtScannedBin.Text)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reloads the batched loads after an error is shown. Send, Edit and Delete are enabled only
    ''' when the list has entries; when it is empty, the back button becomes Close.
    ''' </summary>
    Private Sub btnCloseErrors_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCloseErrors.Click
        ResetAutoLogon()
        Me.tlBatchedLoads.Items = BatchedLoads(gobjSettings.DatabaseConnectionString, True)
        If Me.tlBatchedLoads.Items.GetLength(0) > 0 Then
            Me.btnSend.Enabled = True
            Me.btnEdit.Enabled = True
            Me.btnDelete.Enabled = True
        Else
            btnSend.Enabled = False
            btnEdit.Enabled = False
            btnDelete.Enabled = False
            btnBack3.Text = "Close"
            btnBack3.ImageResxIcon = "Close16.png"
        End If
        SwapPanels(Me.pnlErrorDisplay, Me.pnlBatchedLoads)
        UpdateBinDetails()
    End Sub

    ''' <summary>
    ''' Turning the timer off and back on restarts its full countdown, so each call postpones the
    ''' automatic close. When AutoLogout is off, the timer is left untouched.
    ''' </summary>
    Private Sub ResetAutoLogon()
        If gobjSettings.AutoLogout = False Then
            Exit Sub
        Else
            mtmr.Enabled = False
            mtmr.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' This runs only when a whole timer interval passes with no call to ResetAutoLogon.
    ''' </summary>
    Private Sub mtmr_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtmr.Tick
        CloseForm()
    End Sub

    Private Sub btnBack4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack4.Click
        ' Returns from the bin-details panel to the scan-bins panel.
        SwapPanels(Me.pnlBinDetails, Me.pnlScanBins)
    End Sub

    Private Sub chkLastLoad_CheckStateChanged1(ByVal sender As Object, ByVal e As System.EventArgs)
        If mbFormIsLoading = True Then Exit Sub
        mbIsDirty = True
        ResetAutoLogon()
    End Sub

    ''' <summary>
    ''' Clamps each of the first two harvest-date cylinders separately so that neither index is
    ''' above the matching received-date cylinder.
    ''' </summary>
    Private Sub ForceHarvestDateToBeReceiptDate()
        If iwHarvestDate.Cylinders(0).SelectedIndex > iwReceivedDate.Cylinders(0).SelectedIndex Then
            iwHarvestDate.Cylinders(0).SelectedIndex = iwReceivedDate.Cylinders(0).SelectedIndex
        End If

        If iwHarvestDate.Cylinders(1).SelectedIndex > iwReceivedDate.Cylinders(1).SelectedIndex Then
            iwHarvestDate.Cylinders(1).SelectedIndex = iwReceivedDate.Cylinders(1).SelectedIndex
        End If
        Exit Sub

    End Sub

    Private Sub iwHarvestDate_CylinderSpinningComplete(ByVal sender As Object, ByVal e As EvreRex.iWheel.CylinderSpinningCompleteEventArgs) Handles iwHarvestDate.CylinderSpinningComplete
        Try
            ' Unlike the received-date handler, this one neither checks the loading flag nor marks
            ' the form dirty. It only clamps a harvest date that is later than the received date.
            If Me.HarvestDate > Me.ReceivedDate Then
                ForceHarvestDateToBeReceiptDate()
            Else
            End If
        Catch ex As Exception
            Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Problem-load and comment edits mark the form dirty but do not restart the auto-logout timer.
    ''' </summary>
    Private Sub chkProblemLoad_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProblemLoad.CheckStateChanged
        If mbFormIsLoading = True Then Exit Sub
        mbIsDirty = True
    End Sub

    Private Sub txtComment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComment.TextChanged
        If mbFormIsLoading = True Then Exit Sub
        mbIsDirty = True
    End Sub

    Private Sub tlCurerentBins_RowItemClicked(ByVal sender As Object, ByVal args As EvreRex.RowItemClickedEventArgs) Handles tlCurerentBins.RowItemClicked

        ' Delete Bin is enabled only when the table bound to the bins list has rows.
        If CType(Me.tlCurerentBins.DataSource, DataTable).Rows.Count > 0 Then
            Me.btnDeleteBin.Enabled = True
        Else
            Me.btnDeleteBin.Enabled = False
        End If

    End Sub

    Private Sub cmbBinLot_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LoadProductAreaByBunLotID()


    End Sub
    Private Sub cmbPickBlock_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPickBlock.SelectedItemChanged
        ' Index 0 of the pick-block list counts as nothing chosen, and the label is coloured red
        ' in that case.
        If cmbPickBlock.SelectedItemIndex > 0 Then
            Me.TLabel10.BackColor = Color.Transparent
        Else
            Me.TLabel10.BackColor = Color.Red
        End If
    End Sub

    Private Sub txtBinLot_EnterPressed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBinLot.EnterPressed
        ' A bin lot is accepted only when it is exactly four characters and numeric. For example,
        ' "0123" passes and "12a4" shows the message. An accepted lot sets the lot, loads the
        ' product area and plays the sound file from the device path.
        If (txtBinLot.Text.Length = 4 And IsNumeric(txtBinLot.Text)) Then
            SetBinLotByScan(txtBinLot.Text)
            LoadProductAreaByBunLotID()
            TLabel10.BackColor = Color.Red
            Dim s As New Sound("\Windows\decode.wav")
            s.Play()
        Else
            DisplayMessageBox(ErrorType.Information, Me, "Invalid Bin Lot", "Please enter a valid Bin Lot", False)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the min, avg and max fields, this handler does not check the loading flag. So
    ''' clearing a non-empty temperature in ResetReceiptControls also sets mbTempHasBeenEntered and
    ''' mbIsDirty.
    ''' </summary>
    Private Sub txtTemperature_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTemperature.TextChanged
        mbTempHasBeenEntered = True
        mbIsDirty = True
    End Sub

    Private Sub txtTempAvg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTempAvg.TextChanged
        If mbFormIsLoading = True Then Exit Sub
        mbIsDirty = True
    End Sub

    Private Sub txtTempMax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTempMax.TextChanged
        If mbFormIsLoading = True Then Exit Sub
        mbIsDirty = True
    End Sub

    Private Sub txtTempMin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTempMin.TextChanged
        If mbFormIsLoading = True Then Exit Sub
        mbIsDirty = True
    End Sub



#End Region
End Class
