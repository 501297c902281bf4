' Runs the bin-receipt form's panel workflow and routes barcode scans to whichever panel is
' showing. SwapPanels is the single transition point between panels: the old panel is checked and
' saved, the new panel is loaded, and then the two are moved. The panel at point (0,0) is the
' visible one, and ScannerHasFired reads those locations to decide what a scan means. The shared
' fields mobjReceipt, mbIsDirty, mbTempHasBeenEntered, lst and mszError carry state between the
' panels, and the temperature and End-of-MA grid edits stay in memory until a swap writes them to
' the database.
Imports BusinessObjects
Imports DataAccess
Imports EvreRex.Utilities
Imports OpenNETCF.Windows.Forms
Imports EvreRex.WaitingBar
Partial Public Class BinReceipt
    Inherits System.Windows.Forms.Form


#Region " Helper Functions "
    ''' <summary>
    ''' Returns True once the new panel is in front. It returns False when envelope validation
    ''' fails, and it also returns False whenever the function leaves through Exit Function or the
    ''' Catch, because no Return runs on those paths. In every failing case the old panel stays
    ''' where it is, so the user remains on the same screen.
    ''' </summary>
    Private Function SwapPanels(ByRef pnlOld As EvreRex.TransparentControls.TPanel, ByRef pnlNew As EvreRex.TransparentControls.TPanel) As Boolean
        Dim szError As String = String.Empty
        Try

            Me.Menu = Nothing 'Clear menu item - 'submit load button calls function to set menu back for submit load panel

            'Initial Button Settings
            Me.btnSend.Text = "Send"
            Me.btnSend.ImageResxIcon = "Send16.png"

            Me.ResetAutoLogon()

            ' Select Case True runs only the first case whose condition is True, so each old/new
            ' panel pair triggers at most one block. The Nothing check comes first because every
            ' later case reads pnlOld.Name. VB's And evaluates both sides, so pnlNew must not be
            ' Nothing once pnlOld is set.
            Select Case True
                Case pnlOld Is Nothing 'Don't do anything - probably the first call

                ' Leaving the envelope saves the receipt only if something changed. The Menu is
                ' restored before the early exits so the form is not left without a menu.
                Case pnlOld.Name = "pnlEnvelope"

                    'ignore if message has been shown or if form has not been changed
                    If Me.mbIsDirty Then
                        If Not FormIsValid(pnlOld, szError) Then
                            DisplayMessageBox(ErrorType.Critical, Me.pnlEnvelope, "Invalid Envelope", szError, gobjRFConnection.IsConnected)
                            Me.Menu = New MainMenu
                            Return False
                        Else
                            If Not SaveReceipt(szError) Then
                                Me.Menu = New MainMenu
                                Exit Function
                            Else
                                Me.mbIsDirty = False
                            End If
                        End If
                    End If
                    ' This runs on every exit from the envelope, even when nothing was saved, so
                    ' the bin details panel always reflects the current receipt.
                    UpdateBinDetails()
                    Me.cmbTruckCompany.Invalidate()

                ' This case is empty on purpose. Because it matches, no later case is tested, and
                ' the swap goes straight to repositioning.
                Case pnlOld.Name = "pnlBinDetails" And pnlNew.Name = "pnlBatchedLoads"

                Case pnlOld.Name = "pnlBatchedLoads" And pnlNew.Name = "pnlErrorDisplay"
                    Me.txtErrorDisplay.Text = String.Empty
                    Dim szTemp As String()
                    ' mszError holds messages joined by pipes. For example, "A|B" shows as "* A",
                    ' a blank line, then "* B".
                    szTemp = Split(mszError, "|")

                    For Each sz As String In szTemp
                        Me.txtErrorDisplay.Text &= "* " & sz & vbCrLf & vbCrLf
                    Next

                Case pnlOld.Name = "pnlErrorDisplays" And pnlNew.Name = "pnlBatchedLoad"
                    mszError = String.Empty
                    tlBatchedLoads.Items = BatchedLoads(gobjSettings.DatabaseConnectionString, False)
                    ' Send, Edit and Delete only make sense when at least one batched load exists.
                    If tlBatchedLoads.Items.GetLength(0) > 0 Then
                        Me.btnSend.Enabled = True
                        Me.btnEdit.Enabled = True
                        Me.btnDelete.Enabled = True
                    Else
                        Me.btnSend.Enabled = False
                        Me.btnEdit.Enabled = False
                        Me.btnDelete.Enabled = False
                    End If

                Case pnlOld.Name = "pnlScanBins" And pnlNew.Name = "pnlBinDetails"
                    If Not mobjReceipt Is Nothing Then
                        Try
                            Cursor.Current = Cursors.WaitCursor
                            ' If CurrentBins throws, the Catch binds an empty table with the same
                            ' Bin and Lot columns, so the list still has its expected layout.
                            tlCurerentBins.DataSource = Nothing
                            tlCurerentBins.DataSource = mobjReceipt.CurrentBins(gobjSettings.DatabaseConnectionString)
                        Catch ex As Exception
                            Dim dt As New DataTable
                            dt = New DataTable("CurrentBins")
                            dt.Columns.Add("Bin")
                            dt.Columns.Add("Lot")

                            tlCurerentBins.DataSource = dt
                        Finally
                            Cursor.Current = Cursors.Default
                        End Try

                        tlCurerentBins.ForceRefresh()
                        With gobjSettings
                            ' Stores the chosen room and row as the sticky defaults for the next
                            ' receipt. If SaveSettings fails, the function exits before the bin
                            ' count check and the panel move, so the user stays on the scan panel.
                            .BinReceiptStickyRoomID = Me.lstSiteFilteredRooms.Item(Me.cmbRoom.SelectedItemIndex).ID
                            .BinReceiptStickyRowID = Me.lstLocationRow.Item(Me.cmbRow.SelectedItemIndex).ID
                            If Not .SaveSettings Then
                                szError = "Error saving Room and Row ID's"
                                DisplayMessageBox(ErrorType.Critical, Me, "SwapPanels", szError, gobjRFConnection.IsConnected)
                                Exit Function
                            End If
                        End With


                        ' This is only a warning. The swap continues even when fewer bins were
                        ' scanned than expected.
                        If mobjReceipt.Bins.Count < mobjReceipt.ExpectedQuantity Then
                            DisplayMessageBox(ErrorType.Critical, Me, "Incorrect No. Of Bins Scanned", "You have scanned " & mobjReceipt.CurrentBinCount & " which is below the Expected number on the Load of " & mobjReceipt.ExpectedQuantity, gobjRFConnection.IsConnected)
                        End If


                        Me.cmbRoom.Invalidate()
                        Me.cmbRow.Invalidate()
                        Me.cmbPickGang.Invalidate()
                        Me.cmbBinType.Invalidate()

                        Me.lblBinCount.Text = mobjReceipt.Bins.Count & " of " & mobjReceipt.ExpectedQuantity
                    End If
                Case pnlOld.Name = "pnlScanBins" And pnlNew.Name = "pnlEnvelope"
                    Me.cmbRoom.Invalidate()
                    Me.cmbRow.Invalidate()
                    Me.cmbPickGang.Invalidate()
                    Me.cmbBinType.Invalidate()

                Case pnlOld.Name = "pnlBinDetails" And pnlNew.Name = "pnlComments"
                    If Not mobjReceipt Is Nothing Then
                        ' The End-of-MA grid is reloaded from the database each time Comments
                        ' opens. PopulateTemperatureCombo then rebuilds lst to match the bin lots
                        ' of this receipt.
                        Me.tlEndOfMA.DataSource = GetEndOFMAData(mobjReceipt.ReceiptID, gobjSettings.DatabaseConnectionString, False)
                        PopulateTemperatureCombo()
                    End If
                    Me.tlEndOfMA.SelectedIndex = -1

                Case pnlOld.Name = "pnlComments" And pnlNew.Name = "pnlBatchedLoads"
                    ' Pending Comments and End-of-MA edits are written before the batched list is
                    ' read. Each failed write is reported, but the swap still goes ahead.
                    If Not mobjReceipt Is Nothing And Me.mbIsDirty Then
                        'Update Comments and End of MA and binTemperature before retrieving batched Loads
                        mobjReceipt.ProblemLoad = Me.ProblemLoad
                        mobjReceipt.Comments = Me.Comments

                        If Not mobjReceipt.UpdateCommentsPanel(szError) Then DisplayMessageBox(ErrorType.Critical, Me, "UpdateCommentsPanel", szError, gobjRFConnection.IsConnected)

                        If Not UpdateEndOfMA(szError) Then DisplayMessageBox(ErrorType.Critical, Me, "UpdateEndOfMA", szError, gobjRFConnection.IsConnected)

                        'Check if a temp has been entered and not saved
                        If mbTempHasBeenEntered Then
                            ' DisplayMessageBox returns the text of the button the user picked.
                            ' Only "Yes" saves the typed temperature into the grid before
                            ' UpdateBinTemperature writes the grid rows.
                            If DisplayMessageBox(ErrorType.Question, Me, "Unsaved Temperature", "You have entered a Temperature but it is unsaved, do you wish to save it?", gobjRFConnection.IsConnected) = "Yes" Then
                                SaveTemperature()
                                mbTempHasBeenEntered = False
                            End If
                        End If
                        If Not UpdateBinTemperature(szError) Then DisplayMessageBox(ErrorType.Critical, Me, "UpdateBinTemperature", szError, gobjRFConnection.IsConnected)
                        'Clear ComboBox and TextBox
                        Me.cmbBinLot.SelectedItemIndex = 0
                        Me.txtTemperature.Text = String.Empty

                        Me.mbIsDirty = False

                        'Refresh grid
                        Me.tlEndOfMA.DataSource = GetEndOFMAData(mobjReceipt.ReceiptID, gobjSettings.DatabaseConnectionString, False)

                    End If

                    tlBatchedLoads.Items = BatchedLoads(gobjSettings.DatabaseConnectionString, False)
                    If tlBatchedLoads.Items.GetLength(0) > 0 Then
                        Me.btnSend.Enabled = True
                        Me.btnEdit.Enabled = True
                        Me.btnDelete.Enabled = True
                        Me.btnBack3.Enabled = True
                    Else
                        Me.btnSend.Enabled = False
                        Me.btnEdit.Enabled = False
                        Me.btnDelete.Enabled = False
                    End If

                Case pnlOld.Name = "pnlBatchedLoads" And pnlNew.Name = "pnlComments"
                    If Not mobjReceipt Is Nothing Then
                        ' Going back to Comments re-runs UpdateCommentsPanel on the receipt and
                        ' reloads the End-of-MA grid. The temperature combo is not rebuilt on this
                        ' path.
                        If Not mobjReceipt.UpdateCommentsPanel(szError) Then DisplayMessageBox(ErrorType.Critical, Me, "UpdateCommentsPanel", szError, gobjRFConnection.IsConnected)
                        Me.tlEndOfMA.DataSource = GetEndOFMAData(mobjReceipt.ReceiptID, gobjSettings.DatabaseConnectionString, False)
                    End If

                Case pnlOld.Name = "pnlComments" And pnlNew.Name = "pnlBinDetails"
                    ' This follows the same save order as the move to batched loads, but the
                    ' comments fields are not copied onto the receipt here.
                    If Not mobjReceipt Is Nothing And Me.mbIsDirty Then
                        'Update Comments and End of MA
                        If Not UpdateEndOfMA(szError) Then DisplayMessageBox(ErrorType.Critical, Me, "UpdateEndOfMA", szError, gobjRFConnection.IsConnected)

                        'Check if a temp has been entered and not saved
                        If mbTempHasBeenEntered Then
                            If DisplayMessageBox(ErrorType.Question, Me, "Unsaved Temperature", "You have entered a Temperature but it is unsaved, do you wish to save it?", gobjRFConnection.IsConnected) = "Yes" Then
                                SaveTemperature()
                                mbTempHasBeenEntered = False
                            End If
                        End If
                        If Not UpdateBinTemperature(szError) Then DisplayMessageBox(ErrorType.Critical, Me, "UpdateBinTemperature", szError, gobjRFConnection.IsConnected)
                        Me.mbIsDirty = False

                    End If
                    'Clear ComboBox and TextBox
                    Me.cmbBinLot.SelectedItemIndex = 0
                    Me.txtTemperature.Text = String.Empty

            End Select

            ' The Menu was cleared at the start of the swap and is only recreated for these two
            ' panels.
            If pnlNew.Name = "pnlEnvelope" Or pnlNew.Name = "pnlComments" Then Me.Menu = New MainMenu
            If Not pnlOld Is Nothing Then
                ' The old panel is moved out of the visible area. This matters because
                ' ScannerHasFired only treats the panel at (0,0) as active.
                pnlOld.Location = New Point(512, 0)
                pnlOld.SendToBack()
            End If

            pnlNew.Location = New Point(0, 0)
            pnlNew.BringToFront()

            Return True
        Catch ex As Exception
            DisplayMessageBox(ErrorType.Info, Me, "SwapPanels", ex.Message, gobjRFConnection.IsConnected)
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds the shared lst from the bin lots of the current receipt. SaveTemperature and the
    ''' selection handler index lst by cmbBinLot.SelectedItemIndex, so lst must stay in step with
    ''' the combo's DataSource. mobjReceipt must be set before this is called.
    ''' </summary>
    Private Sub PopulateTemperatureCombo()
        Dim dt As New DataTable
        lst = New List(Of ComboBoxItem)
        dt = GetBinLotsForReceipt(mobjReceipt.ReceiptID, gobjSettings.DatabaseConnectionString)

        For Each row As DataRow In dt.Rows
            Dim obj As New ComboBoxItem
            obj.ID = CInt(row("BinLotID"))
            obj.Description = CStr(row("BinLot"))
            ' BackColor carries the lot's saved temperature as text, not a colour. The selection
            ' handler reads it back to prefill the box.
            obj.BackColor = CStr(row("Temperature")) 'Used by EnteringTemp Colum binding on treelist
            lst.Add(obj)
        Next

        Me.cmbBinLot.DataSource = lst
        Me.cmbBinLot.SelectedItemIndex = 0
    End Sub
    Private Sub txtTemperature_EnterPressed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTemperature.EnterPressed
        SaveTemperature()
    End Sub
    ''' <summary>
    ''' Writes the typed temperature into every grid row for the selected lot and marks the form
    ''' dirty. The database write happens later, when UpdateBinTemperature runs during a swap away
    ''' from Comments.
    ''' </summary>
    Private Sub SaveTemperature()
        'save new temperature
        Dim szTemperature As String = String.Empty
        Try


            Dim szBinLot As String = lst.Item(Me.cmbBinLot.SelectedItemIndex).Description

            szTemperature = Me.txtTemperature.Text

            If mobjReceipt Is Nothing Then Exit Sub

            ' Empty text skips validation, so the matching rows get an empty temperature.
            ' Otherwise the value must be strictly between 0 and 40: 0 and 40 are rejected, while
            ' 39.5 is accepted. Text that is not a number fails in CDec and shows the same
            ' message.
            If szTemperature.Length > 0 Then
                Try
                    Dim dec As Decimal = CDec(szTemperature)
                    If dec <= 0 Then
                        DisplayMessageBox(ErrorType.Critical, Me, "Temperature", "Please enter a valid temperature.", gobjRFConnection.IsConnected)
                        Exit Sub
                    ElseIf dec >= 40 Then
                        DisplayMessageBox(ErrorType.Critical, Me, "Temperature", "Please enter a valid temperature.", gobjRFConnection.IsConnected)
                        Exit Sub
                    End If
                Catch ex As Exception
                    DisplayMessageBox(ErrorType.Critical, Me, "Temperature", "Please enter a valid temperature.", gobjRFConnection.IsConnected)
                    Exit Sub
                End Try
            End If
            'Check if the BinLot exists
            For Each row As DataRow In CType(Me.tlEndOfMA.DataSource, DataTable).Rows
                ' The match is on the lot description taken from lst, not on its ID. More than one
                ' grid row can be updated if they share that description.
                If row("BinLot") = szBinLot Then
                    row("BinTemperature") = Me.txtTemperature.Text

                End If
            Next
            Me.tlEndOfMA.ForceRefresh()
            Me.mbTempHasBeenEntered = False
            Me.mbIsDirty = True

        Catch ex As Exception
            ' Any other error only clears the box. The grid rows and both flags are left
            ' unchanged.
            Me.txtTemperature.Text = String.Empty
        End Try
    End Sub
    ''' <summary>
    ''' Prefills the box with the selected lot's stored temperature, and shows a stored "0" as empty
    ''' so the user sees no value.
    ''' </summary>
    Private Sub cmbBinLot_SelectedItemChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBinLot.SelectedItemChanged
        Dim szTemp As String = lst.Item(Me.cmbBinLot.SelectedItemIndex).BackColor
        If szTemp = "0" Then szTemp = String.Empty
        Me.txtTemperature.Text = szTemp
    End Sub
#End Region

    ''' <summary>
    ''' Writes the EndOFMA flag of each grid row as 1 or 0, matched by the BinLot value, and stops
    ''' at the first failed statement. That failed call fills szErrorMessage. Updates already run
    ''' for earlier rows are not undone here. An exception sets a prefixed message and returns the
    ''' default False.
    ''' </summary>
    Private Function UpdateEndOfMA(ByRef szErrorMessage As String) As Boolean
        Try
            Dim mobjdata As New AccessMyData(gobjSettings.DatabaseConnectionString)
            For Each row As DataRow In CType(Me.tlEndOfMA.DataSource, DataTable).Rows
                ' Single quotes in the lot value are doubled so the text stays inside its SQL
                ' string literal.
                Dim szSql As String = "UPDATE Bin SET EndOFMA = '" & IIf(CBool(row("EndOFMA")), 1, 0) & "' WHERE BinLotID = '" & Replace(row("BinLot").ToString, "'", "''") & "'"
                If Not mobjdata.ExecuteNonQuery(szSql, szErrorMessage) Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            szErrorMessage = "UpdateEndOfMA :" & ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Works the same way as UpdateEndOfMA, but each update is also limited to the current
    ''' receipt's ID. Callers check that mobjReceipt is not Nothing first.
    ''' </summary>
    Private Function UpdateBinTemperature(ByRef szErrorMessage As String) As Boolean
        Try
            Dim mobjdata As New AccessMyData(gobjSettings.DatabaseConnectionString)
            For Each row As DataRow In CType(Me.tlEndOfMA.DataSource, DataTable).Rows
                Dim szSql As String = "UPDATE Bin SET Temperature = '" & Replace(row("BinTemperature").ToString, "'", "''") & "' WHERE BinLotID = '" & Replace(row("BinLot").ToString, "'", "''") & "' AND ReceiptID =" & mobjReceipt.ReceiptID
                If Not mobjdata.ExecuteNonQuery(szSql, szErrorMessage) Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            szErrorMessage = "UpdateBinTemperature :" & ex.Message
        End Try
    End Function
    ''' <summary>
    ''' Creates the receipt on first save, then copies the envelope fields onto it. On failure the
    ''' user is shown the error and False is returned, so SwapPanels keeps the envelope in front.
    ''' </summary>
    Private Function SaveReceipt(ByRef szErrorMessage As String) As Boolean
        Try

            If mobjReceipt Is Nothing Then
                mobjReceipt = New Receipt(gobjSettings.DatabaseConnectionString)
            End If
            mobjReceipt.DocketNumber = DocketNumber
            mobjReceipt.TruckCompanyID = TruckCompany.ID
            ' Keeps the picked day but takes the time of day from the clock. For example, a chosen
            ' day saved at 14:07:33 is stored as that day at 14:07:33.
            mobjReceipt.ReceivedDate = New Date(ReceivedDate.Year, ReceivedDate.Month, ReceivedDate.Day, Now.Hour, Now.Minute, Now.Second)
            mobjReceipt.ExpectedQuantity = ExpectedQuantity
            mobjReceipt.SiteID = Me.lstSites.Item(Me.cmbSite.SelectedItemIndex).ID
            ' A non-numeric temperature throws here. The Catch then shows a message and returns
            ' False.
            mobjReceipt.TempMin = CDec(TempMin)
            mobjReceipt.TempMax = CDec(TempMax)
            mobjReceipt.TempAvg = CDec(TempAvg)
            If Not mobjReceipt.SaveReceipt(szErrorMessage) Then
                DisplayMessageBox(ErrorType.Info, Me.pnlEnvelope, "Save Receipt Error :", szErrorMessage, gobjRFConnection.IsConnected)
                Return False
            End If
            Return True
        Catch ex As Exception
            szErrorMessage = ex.Message
            DisplayMessageBox(ErrorType.Info, Me.pnlEnvelope, "Save Receipt Error :", szErrorMessage, gobjRFConnection.IsConnected)
        Finally
            ' Finally runs on every path, including after Return, so the expected quantity typed
            ' here becomes the stored default whether or not the save succeeded.
            gobjSettings.BinReceiptExpectedQuantity = CInt(Me.txtExpectedQuantity.Text)
            gobjSettings.SaveSettings()
        End Try
    End Function
    ''' <summary>
    ''' Works out what a scan means from which panel is currently at (0,0). Within each panel, the
    ''' cases are tested in order and only the first match runs.
    ''' </summary>
    Public Sub ScannerHasFired(ByVal szScan As String)
        Dim szError As String = ""
        Try

            Me.ResetAutoLogon()

            Select Case True

                Case Me.pnlEnvelope.Location = New Point(0, 0) 'Envelope Panel is visable
                    Select Case True
                        ' A 9-character scan starting with the docket prefix is a docket. The
                        ' remaining 8 characters go through CInt, so leading zeros are dropped:
                        ' 00012345 becomes 12345. The validation handler is then called directly
                        ' with Nothing arguments.
                        Case szScan.Length = 9 And Mid(szScan, 1, 1) = gobjSettings.BinReceiptDocketNumberPrefix
                            Me.txtDocketNumber.Text = CInt(Mid(szScan, 2, szScan.Length - 1))
                            Me.txtDocketNumber_Validated(Nothing, Nothing)

                        ' Mid from position 2 with length minus one returns everything after the
                        ' prefix character.
                        Case Mid(szScan, 1, 1) = gobjSettings.BinReceiptTruckCompanyPrefix
                            Me.SetTruckCompany(Mid(szScan, 2, szScan.Length - 1))

                    End Select

                Case Me.pnlScanBins.Location = New Point(0, 0) 'Scan Bins panel is visable
                    Select Case True
                        ' Length is tested before any prefix, so every 10-character scan is
                        ' treated as a bin, even one that starts with a pick gang, bin type or
                        ' room prefix.
                        Case szScan.Length = 10
                            Me.txtScannedBin.Text = szScan
                            If Not AddScannedBin(szError) Then
                                Select Case True
                                    ' Rescanning a bin already on this docket only plays a sound.
                                    ' Any other AddScannedBin error opens a message box.
                                    Case szError = "Bin exists on Docket " & DocketNumber
                                        Dim snd As New Sound("\Windows\decode.wav")
                                        snd.Play()
                                    Case Else
                                        DisplayMessageBox(ErrorType.Critical, Me, "Bin Exists", szError, gobjRFConnection.IsConnected)
                                End Select

                            End If

                        Case Mid(szScan, 1, 1) = gobjSettings.BinReceiptPickGangPrefix
                            SetPickGang(Mid(szScan, 2, szScan.Length - 1))

                        Case Mid(szScan, 1, 1) = gobjSettings.BinReceiptBinTypePrefix
                            SetBinType(Mid(szScan, 2, szScan.Length - 1))

                        Case Mid(szScan, 1, 1) = gobjSettings.BinReceiptRoomPrefix
                            SetRoom(Mid(szScan, 2, szScan.Length - 1))

                        ' Any scan on this panel that is neither 10 characters nor prefixed is
                        ' rejected with a message, and nothing on the panel changes.
                        Case Else
                            DisplayMessageBox(ErrorType.Critical, Me, "Please scan a Bin", "Bin Card barcodes must contain 10 digits.", gobjRFConnection.IsConnected)
                            Exit Sub
                    End Select
            End Select
        Catch ex As Exception
            DisplayMessageBox(ErrorType.Critical, Me, "ScannerHasFired", ex.Message, gobjRFConnection.IsConnected)
        End Try
    End Sub


End Class
