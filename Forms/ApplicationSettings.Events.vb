' Event handlers for the settings form. Unless the form is still loading, each handler copies its
' control's new value into the shared gobjSettings object, sets mbIsDirty and relabels btnSave as
' "Save & Close". btnSave then writes gobjSettings to storage only when mbIsDirty is set. One
' click handler moves between five settings panels. Leaving the first panel after a web service
' field was edited checks the address, reloads the site data and purges masterdata before the
' address is stored. LoadCombos fills the bin combo lists from local masterdata tables, each list
' headed by a placeholder item with ID -1.
#Region "   Imports"

Imports EvreRex.TransparentControls
Imports EvreRex.RoundComboBox
Imports EvreRex.ToolBar
Imports EvreRex.TouchList
Imports EvreRex.WaitingBar
Imports EvreRex.RoundTextBox
Imports EvreRex.iWheel
Imports EvreRex.ProgressBar
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports OpenNETCF.Windows.Forms
Imports BusinessObjects
Imports BusinessObjects.Common
Imports BusinessObjects.TelroVikRFServer
#End Region


Partial Public Class ApplicationSettings
    Inherits System.Windows.Forms.Form

#Region "   Events"

#Region "   Panels"
#Region "   Round Panel"
    ''' <summary>
    ''' Despite its name, this handler is wired only to btnClose1; btnBack4 is routed through
    ''' btnNext1_Click. Closing here skips the save path, so pending edits in gobjSettings are not
    ''' written by this handler.
    ''' </summary>
    Private Sub btnBack4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose1.Click
        Me.CloseForm()
    End Sub

    ''' <summary>
    ''' One handler serves every panel navigation button and the save button. Adding a new
    ''' navigation button means adding it to this Handles list and giving it a matching Case below.
    ''' </summary>
    Private Sub btnNext1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext1.Click, btnSave.Click, btnBack5.Click, btnBack2.Click, btnNext2.Click, btnBack3.Click, _
         btnNext3.Click, btnBack4.Click, btnNext4.Click
        Dim sError As String = String.Empty


        ' ResetAutoLogout runs before any branch, so every button routed here goes through it,
        ' including presses that later exit early.
        Me.ResetAutoLogout()
        ' Dispatch is by the control's Name string, so renaming a button in the designer silently
        ' drops it out of every Case. The cast requires every sender to be a TVistaButton.
        Select Case CType(sender, TVistaButton).Name
            Case "btnNext1"
                ' The three flags are set only by the Validated handlers of txtServer, txtFolder
                ' and txtFile. When none of those fields was edited, Next goes straight to panel 2
                ' with no network work.
                If mbWebserviceServer Or mbWebserviceDirectory Or mbWebserviceFile Then
                    Cursor.Current = Cursors.WaitCursor
                    ' All three remote steps need a live RF connection. Without one, the flags
                    ' stay set and the panel does not change, so the next press of Next tries
                    ' again.
                    If gobjRFConnection.IsConnected Then
                        ' The address is the plain concatenation of server, folder and file with
                        ' no separator added, so each part must carry its own delimiters. The same
                        ' string is stored at the end of this branch.
                        If Not ValidateWebservice(Me.WebserviceServer & Me.WebserviceFolder & Me.WebserviceFile, sError) Then
                            MsgBox(sError)
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If

                        ' The steps run in a fixed order: the address is checked first, then the
                        ' site data is reloaded, then masterdata is purged. A failure at any step
                        ' shows sError, restores the cursor and leaves
                        ' gobjSettings.WebserviceAddress unchanged.
                        If Not SiteHasChangedReloadCombo(sError) Then
                            MsgBox(sError)
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If
                        'Reset all masterdata
                        If Not PurgeAllMasterdataAndResetAllDefaults(gobjSettings, Me, sError) Then
                            MsgBox(sError)
                            Cursor.Current = Cursors.Default
                            Exit Sub
                        End If

                        Cursor.Current = Cursors.Default

                        ' The new address is written into gobjSettings only after every step has
                        ' succeeded, and it marks the form dirty so that Save will persist it.
                        mbIsDirty = True
                        btnSave.Text = "Save & Close"
                        gobjSettings.WebserviceAddress = Me.WebserviceServer & Me.WebserviceFolder & Me.WebserviceFile
                    Else
                        DisplayMessageBox(ErrorType.Information, Me, "Outside RF Range", "You currently have no connection to a WiFi network, please move into range of one and try again.", gobjRFConnection.IsConnected)
                        Cursor.Current = Cursors.Default
                        Exit Sub

                    End If
                    ' The flags are cleared only on the success path. Every early exit above
                    ' leaves them set, so the checks repeat on the next press.
                    mbWebserviceServer = False
                    mbWebserviceDirectory = False
                    mbWebserviceFile = False
                End If
                SwapPanels(pnlSettings1, pnlSettings2)
            Case "btnNext2"
                SwapPanels(pnlSettings2, pnlSettings3)
            Case "btnBack2"
                SwapPanels(pnlSettings2, pnlSettings1)
            Case "btnBack3"
                SwapPanels(pnlSettings3, pnlSettings2)
            Case "btnBack4"
                SwapPanels(pnlSettings4, pnlSettings3)
            Case "btnNext3"
                SwapPanels(pnlSettings3, pnlSettings4)
            Case "btnNext4"
                SwapPanels(pnlSettings4, pnlSettings5)
            Case "btnBack5"
                SwapPanels(pnlSettings5, pnlSettings4)
            Case "btnSave"
                ' Saving happens only when some handler set mbIsDirty. A failed save shows an
                ' error, but the form still closes on the next line, and the unsaved changes
                ' remain only in gobjSettings.
                If mbIsDirty Then
                    If Not gobjSettings.SaveSettings() Then
                        DisplayMessageBox(ErrorType.Error, btnSave, "Save Settings Error", "", gobjRFConnection.IsConnected)
                    Else
                        AnEventHasOccurred(EventType.Settings_Saved, EventResult.Successful, "")
                    End If
                End If

                Me.CloseForm()
        End Select
    End Sub

#End Region

#Region "   Combos (Index based ones only)"
    ''' <summary>
    ''' Index-based combo: the selected index is mapped through lstValidationTypes to an ID. Each
    ''' validation type fixes which location parts are required and locks those checkboxes so the
    ''' user cannot clear them.
    ''' </summary>
    Private Sub cmbValidationType_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbValidationType.SelectedItemChanged
        Try
            ' While the form is loading, the stored ValidationType is shown as it is and the
            ' checkboxes keep their loaded states.
            If mbFormIsLoading Then
                Exit Sub
            End If
            mbIsDirty = True
            gobjSettings.ValidationType = Me.lstValidationTypes.Item(cmbValidationType.SelectedItemIndex).ID
            ' All four checkboxes are re-enabled first so that locks from a previously chosen type
            ' do not carry over.
            chkRequiredRoom.Enabled = True
            chkRequiredRow.Enabled = True
            chkRequiredCol.Enabled = True
            chkRequiredHei.Enabled = True
            ' Types 0 to 2 require Room, then Room and Row, then Room, Row and Column. Type 3
            ' requires Room, Row and Height but not Column. Types 4 and 5 check all four boxes but
            ' leave them enabled. Each CheckState change fires that box's CheckStateChanged
            ' handler, which writes the matching Required flag into gobjSettings because the form
            ' is not loading.
            Select Case gobjSettings.ValidationType
                Case 0
                    chkRequiredRoom.CheckState = CheckState.Checked
                    chkRequiredRow.CheckState = CheckState.Unchecked
                    chkRequiredCol.CheckState = CheckState.Unchecked
                    chkRequiredHei.CheckState = CheckState.Unchecked
                    chkRequiredRoom.Enabled = False
                Case 1
                    chkRequiredRoom.CheckState = CheckState.Checked
                    chkRequiredRow.CheckState = CheckState.Checked
                    chkRequiredCol.CheckState = CheckState.Unchecked
                    chkRequiredHei.CheckState = CheckState.Unchecked
                    chkRequiredRoom.Enabled = False
                    chkRequiredRow.Enabled = False
                Case 2
                    chkRequiredRoom.CheckState = CheckState.Checked
                    chkRequiredRow.CheckState = CheckState.Checked
                    chkRequiredCol.CheckState = CheckState.Checked
                    chkRequiredHei.CheckState = CheckState.Unchecked
                    chkRequiredRoom.Enabled = False
                    chkRequiredRow.Enabled = False
                    chkRequiredCol.Enabled = False
                Case 3
                    chkRequiredRoom.CheckState = CheckState.Checked
                    chkRequiredRow.CheckState = CheckState.Checked
                    chkRequiredHei.CheckState = CheckState.Checked
                    chkRequiredCol.CheckState = CheckState.Unchecked
                    chkRequiredRoom.Enabled = False
                    chkRequiredRow.Enabled = False
                    chkRequiredHei.Enabled = False
                Case 4
                    chkRequiredRoom.CheckState = CheckState.Checked
                    chkRequiredRow.CheckState = CheckState.Checked
                    chkRequiredCol.CheckState = CheckState.Checked
                    chkRequiredHei.CheckState = CheckState.Checked
                Case 5
                    chkRequiredRoom.CheckState = CheckState.Checked
                    chkRequiredRow.CheckState = CheckState.Checked
                    chkRequiredCol.CheckState = CheckState.Checked
                    chkRequiredHei.CheckState = CheckState.Checked
            End Select
            btnSave.Text = "Save & Close"
        Catch ex As Exception
            ' Errors, such as an index outside lstValidationTypes, are reported against the combo
            ' rather than raised.
            DisplayMessageBox(ErrorType.Error, Me.cmbValidationType, "Error", ex.Message, gobjRFConnection.IsConnected)
        End Try
    End Sub

#End Region

#Region "   Textboxes"
    ''' <summary>
    ''' The prefix text boxes commit on Validated, so a value reaches gobjSettings only when focus
    ''' leaves the box, not on each keystroke.
    ''' </summary>
    Private Sub txtRoomPrefix_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRoomPrefix.Validated
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        gobjSettings.RoomPrefix = Me.RoomPrefix
        btnSave.Text = "Save & Close"
    End Sub
    Private Sub txtRowPrefix_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRowPrefix.Validated
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        gobjSettings.RowPrefix = Me.RowPrefix
        btnSave.Text = "Save & Close"
    End Sub
    Private Sub txtColPrefix_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtColPrefix.Validated
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        gobjSettings.ColPrefix = Me.ColPrefix
        btnSave.Text = "Save & Close"
    End Sub
    Private Sub txtHeiPrefix_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHeiPrefix.Validated
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        gobjSettings.HeiPrefix = Me.HeiPrefix
        btnSave.Text = "Save & Close"
    End Sub

#End Region

#Region "   Combos (ID and list based ones)"
    ''' <summary>
    ''' The Save On choices depend on the location mode. Mode 0 offers Room, Row, Column and Height
    ''' with IDs 0 to 3, and mode 1 offers only Item with ID 4. For any other mode ID, lstSaveOn
    ''' stays empty and cmbSaveOn keeps its previous source.
    ''' </summary>
    Private Sub cmbLocationMode_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLocationMode.SelectedItemChanged
        Dim objItem As ComboBoxItem


        ' The list is rebuilt even while the form is loading, so the Save On combo always matches
        ' the selected mode, including the mode set during load.
        lstSaveOn = New List(Of ComboBoxItem)
        Try
            Select Case lstLocationMode.Item(cmbLocationMode.SelectedItemIndex).ID
                Case 0
                    objItem = New ComboBoxItem
                    objItem.ID = 0
                    objItem.Description = "Room"
                    lstSaveOn.Add(objItem)

                    objItem = New ComboBoxItem
                    objItem.ID = 1
                    objItem.Description = "Row"
                    lstSaveOn.Add(objItem)

                    objItem = New ComboBoxItem
                    objItem.ID = 2
                    objItem.Description = "Column"
                    lstSaveOn.Add(objItem)

                    objItem = New ComboBoxItem
                    objItem.ID = 3
                    objItem.Description = "Height"
                    lstSaveOn.Add(objItem)

                    ' Rebinding resets cmbSaveOn's selection. The SaveOn value stored below is
                    ' therefore read from whatever item the rebound combo selects, not from the
                    ' earlier choice.
                    cmbSaveOn.DataSource = lstSaveOn
                Case 1
                    objItem = New ComboBoxItem
                    objItem.ID = 4
                    objItem.Description = "Item"
                    lstSaveOn.Add(objItem)

                    cmbSaveOn.DataSource = lstSaveOn
            End Select
            If Not mbFormIsLoading Then
                mbIsDirty = True
                gobjSettings.LocationMode = lstLocationMode.Item(cmbLocationMode.SelectedItemIndex).ID
                ' SaveOn is saved together with LocationMode, so switching modes never leaves a
                ' SaveOn ID from the other mode's list. For example, moving from mode 0 to mode 1
                ' stores ID 4.
                gobjSettings.SaveOn = lstSaveOn.Item(cmbSaveOn.SelectedItemIndex).ID
                btnSave.Text = "Save & Close"
            End If
        Catch ex As Exception
            ' Any exception during this handler only breaks into an attached debugger; no message
            ' is shown and the settings already written stay as they are.
            Debugger.Break()
        End Try
    End Sub
    Private Sub cmbSaveOn_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSaveOn.SelectedItemChanged
        Try
            If Not mbFormIsLoading Then
                mbIsDirty = True
                gobjSettings.SaveOn = lstSaveOn.Item(cmbSaveOn.SelectedItemIndex).ID
                btnSave.Text = "Save & Close"
            End If
        Catch ex As Exception
            Debugger.Break()
        End Try
    End Sub
    Private Sub cmbSite_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSite.SelectedItemChanged
        Try
            If Not mbFormIsLoading Then
                mbIsDirty = True
                ' mbSiteHasChanged records the site switch separately from mbIsDirty. The site ID
                ' and description are written together from the same lstSites entry.
                mbSiteHasChanged = True
                gobjSettings.CurrentSiteID = lstSites.Item(cmbSite.SelectedItemIndex).ID
                gobjSettings.CurrentSiteDescription = lstSites.Item(cmbSite.SelectedItemIndex).Description
                btnSave.Text = "Save & Close"
            End If
        Catch ex As Exception
            Debugger.Break()
        End Try

    End Sub

#End Region

#Region "   Checkboxes"
    Private Sub chkRequiredRoom_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRequiredRoom.CheckStateChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        btnSave.Text = "Save & Close"
        ' The cast maps Unchecked (0) to False and both Checked (1) and Indeterminate (2) to True.
        gobjSettings.RequiredRoom = CType(chkRequiredRoom.CheckState, Boolean)
    End Sub
    Private Sub chkRequiredRow_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRequiredRow.CheckStateChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        btnSave.Text = "Save & Close"
        gobjSettings.RequiredRow = CType(chkRequiredRow.CheckState, Boolean)
    End Sub
    Private Sub chkRequiredCol_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRequiredCol.CheckStateChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        btnSave.Text = "Save & Close"
        gobjSettings.RequiredCol = CType(chkRequiredCol.CheckState, Boolean)

    End Sub
    Private Sub chkRequiredHei_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRequiredHei.CheckStateChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        btnSave.Text = "Save & Close"
        gobjSettings.RequiredHei = CType(chkRequiredHei.CheckState, Boolean)
    End Sub
    Private Sub chkAutoRF_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoRF.CheckStateChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        btnSave.Text = "Save & Close"

        ' AutoRFSend is stored as a flag only; the send frequency is committed separately by
        ' txtAutoRFFrequency_Validated.
        gobjSettings.AutoRFSend = CType(chkAutoRF.CheckState, Boolean)
    End Sub

#End Region

#Region "   Combos (Item Objecte based ones)"
    Private Sub cmbScanner1_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbScanner1.SelectedItemChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        ' Each scanner combo has its own type list, so each index is mapped through its own list:
        ' lstScanner1Types here and lstScanner2Types for scanner 2.
        gobjSettings.Scanner1Type = lstScanner1Types.Item(cmbScanner1.SelectedItemIndex).ID
        btnSave.Text = "Save & Close"
    End Sub
    Private Sub cmbScanner2_SelectedItemChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbScanner2.SelectedItemChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        gobjSettings.Scanner2Type = lstScanner2Types.Item(cmbScanner2.SelectedItemIndex).ID
        btnSave.Text = "Save & Close"

    End Sub
#End Region

    Private Sub chkSingleYardPerDocket_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSingleYardPerDocket.CheckStateChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        btnSave.Text = "Save & Close"
        ' The value is read through the form's SingleYardPerDocket property rather than by casting
        ' the checkbox state directly.
        gobjSettings.SingleYardPerDocket = Me.SingleYardPerDocket

    End Sub

    Private Sub chkBinReceiptAutoDownload_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBinReceiptAutoDownload.CheckStateChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        btnSave.Text = "Save & Close"
        gobjSettings.BinReceiptAutoMasterdataDownload = Me.BinReceiptAutoMasterdataDownload
    End Sub

    ''' <summary>
    ''' These prefix boxes commit on TextChanged, so gobjSettings follows every keystroke. The room,
    ''' row, column and height prefixes, by contrast, wait for Validated.
    ''' </summary>
    Private Sub txtBinReceiptDocketPrefix_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBinReceiptDocketPrefix.TextChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        gobjSettings.BinReceiptDocketNumberPrefix = Me.BinReceiptDocketNumberPrefix
        btnSave.Text = "Save & Close"

    End Sub

    Private Sub txtBinReceiptPickGangPrefix_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBinReceiptPickGangPrefix.TextChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        gobjSettings.BinReceiptPickGangPrefix = Me.BinReceiptPickGangPrefix
        btnSave.Text = "Save & Close"

    End Sub

    Private Sub txtBinReceiptTruckCOmpanyPrefix_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBinReceiptTruckCOmpanyPrefix.TextChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        gobjSettings.BinReceiptTruckCompanyPrefix = Me.BinReceiptTruckCompanyPrefix
        btnSave.Text = "Save & Close"
    End Sub
    Private Sub chkNoBinLotValidation_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNoBinLotValidation.CheckStateChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        gobjSettings.NoBinLotValidation = Me.NoBinLotValidation
        btnSave.Text = "Save & Close"
    End Sub
#End Region

#Region "   File Location / Web Service"
    ''' <summary>
    ''' Editing any web service field only raises a flag here. The address is checked and stored
    ''' when btnNext1 is pressed.
    ''' </summary>
    Private Sub txtServer_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServer.Validated
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbWebserviceServer = True
    End Sub
    Private Sub txtFolder_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFolder.Validated
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbWebserviceDirectory = True

    End Sub
    Private Sub txtFile_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFile.Validated
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbWebserviceFile = True
    End Sub

#End Region
#End Region

#Region "   Buttons"

    ''' <summary>
    ''' Clears local bin receipt masterdata so that fresh data must be fetched later. The steps run
    ''' in order: the PickGang table is deleted, the bin receipt masterdata is reset, the four
    ''' defaults are cleared and the settings are saved. Any failure stops the chain and keeps the
    ''' form open.
    ''' </summary>
    Private Sub btnGetMasterdata_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGetMasterdata.Click
        Dim sError As String = String.Empty
        Dim objSettings As Settings
        Cursor.Current = Cursors.WaitCursor
        If Not DeleteMasterdataByTable("PickGang", gobjSettings.DatabaseConnectionString, sError) Then
            DisplayMessageBox(ErrorType.Information, Me, "Masterdata Error", sError, gobjRFConnection.IsConnected)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        If Not ResetMasterdata(MasterDataType.BinReceipts, gobjSettings.DatabaseConnectionString, sError) Then
            DisplayMessageBox(ErrorType.Information, Me, "Masterdata Error", sError, gobjRFConnection.IsConnected)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If
        objSettings = gobjSettings
        ' -1 is the same ID that LoadCombos gives each placeholder item, so these defaults point
        ' at "no selection" and no longer refer to deleted rows.
        objSettings.BinReceiptBinTypeDefault = -1
        objSettings.BinReceiptPickGangDefault = -1
        objSettings.BinReceiptTargetLocationDefault = -1
        objSettings.BinReceiptTruckCompanyDefault = -1
        ' The cleared defaults are saved straight away, whether or not the form was dirty, because
        ' the masterdata they referred to is already gone.
        If Not objSettings.SaveSettings Then
            sError = "Cannot save Settings File."
            DisplayMessageBox(ErrorType.Information, Me, "Masterdata Error", sError, gobjRFConnection.IsConnected)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        objSettings = Nothing
        Cursor.Current = Cursors.Default
        DisplayMessageBox(ErrorType.Information, Me, "Get New Masterdata", "Bin Receipt Masterdata has been deleted, please click the Bin Receipt button from the Main Menu to get the latest from TelroVik.", gobjRFConnection.IsConnected)

        ' The form closes once the user has been told to fetch masterdata from the main menu.
        Me.CloseForm()
    End Sub

    ''' <summary>
    ''' Builds the bin combo lists. Each list starts with a placeholder item of ID -1, followed by
    ''' one item per row from the local masterdata tables. Only the bin transfer and empty bin
    ''' combos are bound at the end. Any exception is passed to the caller.
    ''' </summary>
    Private Sub LoadCombos()
        Dim objData As DataTable
        Dim objItem As ComboBoxItem
        Dim sSQL As String = String.Empty
        Dim msResult As String = String.Empty
        ' On a device that is not a CV30, every placeholder reads "< SELECT >". On a CV30, each
        ' placeholder gets its own short label, because msDefault is replaced before each list's
        ' item is built.
        Dim msDefault As String = "< SELECT >"

        'Load up Bin Receipt Combos
        Try

            'Add Default Item to each list.
            objItem = New ComboBoxItem
            objItem.ID = -1
            If GetDeviceType() = "CV30" Then
                msDefault = "< Truck Co. >"
            End If
            objItem.Description = msDefault
            ' One item instance is added to three lists, so all three truck company combos share
            ' the same placeholder object.
            lstTruckingCompany.Add(objItem)
            Me.lstBinTransferTruckCompany.Add(objItem)
            Me.lstEmptyBinTruckCompany.Add(objItem)

            objItem = New ComboBoxItem
            objItem.ID = -1
            If GetDeviceType() = "CV30" Then
                msDefault = "< Target Loc. >"
            End If
            objItem.Description = msDefault
            lstTargetLocation.Add(objItem)

            objItem = New ComboBoxItem
            objItem.ID = -1
            If GetDeviceType() = "CV30" Then
                msDefault = "< Pick Gang >"
            End If
            objItem.Description = msDefault
            lstPickGang.Add(objItem)

            objItem = New ComboBoxItem
            objItem.ID = -1
            If GetDeviceType() = "CV30" Then
                msDefault = "< Bin Type >"
            End If
            objItem.Description = msDefault
            lstBinType.Add(objItem)
            Me.lstEmptyBinBinType.Add(objItem)

            objItem = New ComboBoxItem
            objItem.ID = -1
            If GetDeviceType() = "CV30" Then
                msDefault = "< Transfer To >"
            End If
            objItem.Description = msDefault
            Me.lstBinTransferTransferSite.Add(objItem)


            objItem = New ComboBoxItem
            objItem.ID = -1
            If GetDeviceType() = "CV30" Then
                msDefault = "< Loadout To >"
            End If
            objItem.Description = msDefault
            Me.lstBinTransferLoadoutSite.Add(objItem)

            ' The loop walks the Masterdata enum values from TargetLocation to ThirdParties in
            ' numeric order. Every member in that range must match a local table whose ID column
            ' is named after the member followed by "ID".
            For intColumnLoopCounter As Masterdata = Masterdata.TargetLocation To Masterdata.ThirdParties
                objData = New DataTable(intColumnLoopCounter.ToString)
                ' TargetLocation is the exception: it reads the Room table with an explicit query
                ' and keys on RoomID. The other tables use an empty SQL string and rely on the
                ' table name and columns set up here.
                If intColumnLoopCounter = Masterdata.TargetLocation Then
                    objData = New DataTable("Room")
                    objData.Columns.Add("RoomID", Type.GetType("System.String"))
                    objData.Columns.Add("ProductionFacilityID", Type.GetType("System.String"))
                    sSQL = "SELECT RoomID,Description,ProductionFacilityID FROM Room"
                Else
                    objData = New DataTable(intColumnLoopCounter.ToString)
                    objData.Columns.Add(intColumnLoopCounter.ToString & "ID", Type.GetType("System.String"))
                    sSQL = String.Empty
                End If
                objData.Columns.Add("Description", Type.GetType("System.String"))

                ' When a table fails to load, its list keeps only the placeholder and the loop
                ' moves on. msResult is not shown to the user.
                If Not Common.GetMasterdata(objData, gobjSettings.DatabaseConnectionString, msResult, sSQL) Then
                    Continue For
                End If

                For Each objDataRow As DataRow In objData.Rows
                    objItem = New ComboBoxItem
                    If intColumnLoopCounter = Masterdata.TargetLocation Then
                        ' The ID columns are declared as strings, and CType converts them to
                        ' Integer. A non-numeric ID therefore throws and aborts the whole load
                        ' through the Catch below.
                        objItem.ID = CType(objDataRow.Item("RoomID"), Integer)
                    Else
                        objItem.ID = CType(objDataRow.Item(intColumnLoopCounter.ToString & "ID"), Integer)
                    End If

                    ' Descriptions are cut to their first 12 characters. For example, "North
                    ' Packing Shed" becomes "North Packin".
                    objItem.Description = Mid(CStr(objDataRow.Item("Description")), 1, 12)

                    ' The table is routed to its lists by comparing enum names as strings.
                    ' TruckCompany and BinType rows feed more than one list, sharing one item
                    ' object per row as the placeholder does.
                    Select Case intColumnLoopCounter.ToString
                        Case Masterdata.TruckCompany.ToString
                            lstTruckingCompany.Add(objItem)
                            lstBinTransferTruckCompany.Add(objItem)
                            lstEmptyBinTruckCompany.Add(objItem)
                        Case Masterdata.TargetLocation.ToString
                            lstTargetLocation.Add(objItem)
                        Case Masterdata.PickGang.ToString
                            lstPickGang.Add(objItem)
                        Case Masterdata.BinType.ToString
                            lstBinType.Add(objItem)
                            lstEmptyBinBinType.Add(objItem)
                        Case Masterdata.ProductionFacility.ToString
                            lstBinTransferTransferSite.Add(objItem)
                        Case Masterdata.ThirdParties.ToString
                            lstBinTransferLoadoutSite.Add(objItem)
                    End Select

                Next

            Next

            'Now finally Bin Receipt Combos are added to the datasource.
            Me.cmbBinTransferTruckCo.DataSource = Me.lstBinTransferTruckCompany
            Me.cmbSiteToTransfer.DataSource = Me.lstBinTransferTransferSite
            Me.cmbSiteToLoadout.DataSource = Me.lstBinTransferLoadoutSite
            Me.cmbEmptyBinTruckCo.DataSource = Me.lstEmptyBinTruckCompany
            Me.cmbEmptyBinBinType.DataSource = Me.lstEmptyBinBinType

        Catch exBinReceiptMasterdata As Exception
            Throw exBinReceiptMasterdata
        End Try


    End Sub

    Private Sub chkExtraLogging_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkExtraLogging.CheckStateChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        btnSave.Text = "Save & Close"

        gobjSettings.BinReceiptExtraLogging = CType(chkExtraLogging.CheckState, Boolean)
    End Sub

    Private Sub chkAutoLogout_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoLogout.CheckStateChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        btnSave.Text = "Save & Close"

        gobjSettings.AutoLogout = CType(chkAutoLogout.CheckState, Boolean)
        ' The logout time box and its label are enabled only while auto logout is on. The stored
        ' AutoLogoutTime is kept when auto logout is switched off.
        txtAutoLogoutTime.Enabled = CType(chkAutoLogout.CheckState, Boolean)
        lblAutoLogoutTime.Enabled = CType(chkAutoLogout.CheckState, Boolean)

    End Sub
    Private Sub txtAutoLogoutTime_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAutoLogoutTime.Validated
        If mbFormIsLoading Then
            Exit Sub
        End If
        mbIsDirty = True
        gobjSettings.AutoLogoutTime = Me.AutoLogoutTime
        btnSave.Text = "Save & Close"

    End Sub
    Private Sub txtAutoRFFrequency_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAutoRFFrequency.Validated
        If mbFormIsLoading Then
            Exit Sub
        End If
        ' A frequency that is not a number of seconds the send timer can take leaves the saved one as it is.
        If IsNumeric(Me.AutoRFSendFrequency) AndAlso Val(Me.AutoRFSendFrequency) >= 1 AndAlso Val(Me.AutoRFSendFrequency) <= 2147483 Then
            mbIsDirty = True
            gobjSettings.AutoRFSendFrequency = Me.AutoRFSendFrequency
            btnSave.Text = "Save & Close"
        End If
    End Sub
    Private Sub cmbBinTransferTruckCo_SelectedItemChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbBinTransferTruckCo.SelectedItemChanged
        If mbFormIsLoading Then
            Exit Sub
        End If
        ' Choosing the placeholder (ID -1) is ignored. The previously stored default truck company
        ' stays in gobjSettings and the form is not marked dirty.
        If lstBinTransferTruckCompany.Item(cmbBinTransferTruckCo.SelectedItemIndex).ID = -1 Then
            Exit Sub
        End If
        mbIsDirty = True
        gobjSettings.BinTransferTruckCompanyDefault = lstBinTransferTruckCompany.Item(cmbBinTransferTruckCo.SelectedItemIndex).ID
        btnSave.Text = "Save & Close"
    End Sub
#End Region




End Class
