' Opens the Location form and moves between its screens. OpenForm sizes the form for the device,
' attaches the scanners and the EventHasOccurred handler, applies settings to labels and field
' visibility, and shows the scan panel. Four panels placed at the origin act as screens:
' SwapPanels brings one to the front, sets mlSelectedIndex, attaches or detaches the scanner
' OnScan handler and reloads list data. ButtonPress maps each navigation button to a SwapPanels
' call or to CloseForm. Events reach UpdateUI through LocationHasSaved and are moved onto the UI
' thread before the batched count, buttons and status colour change. CloseForm removes the
' handlers before the form closes.
Imports BusinessObjects
Imports DataAccess
Imports BusinessObjects.Common
Partial Public Class Location
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles the result of a background event. It first refreshes the batched count and the
    ''' Delete/Send buttons, then applies a status colour for the event.
    ''' </summary>
    Private Sub UpdateUI(ByVal value As EventType, ByVal result As EventResult, ByVal szData As String)
        'we use the invoke method to
        'pass control to the caller thread
        'so that we can perform UI operations
        Dim nBatchedScans As Integer = 0
        Dim szErrMsg As String = String.Empty
        Try
            ' Invoke is synchronous: the same arguments re-enter this method on the UI thread, and
            ' this call then exits so the work runs only once.
            If Me.InvokeRequired Then
                Dim d As New invokeCallback(AddressOf UpdateUI)
                Me.Invoke(d, New Object() {value, result, szData})
                Exit Sub
            End If

            ' If the count query fails, nBatchedScans stays 0, so the labels show 0 and both
            ' buttons are disabled.
            If Not BusinessObjects.Common.GetBatchedLocationCount(nBatchedScans, gobjSettings.DatabaseConnectionString, szErrMsg) Then
                System.Diagnostics.Debugger.Break()
            End If
            lblBatched.Text = nBatchedScans.ToString
            lblBatchedCount.Text = nBatchedScans.ToString
            ' Delete and Send are enabled only when at least one scan is waiting, so neither can
            ' act on an empty batch.
            If nBatchedScans > 0 Then
                btnDelete.Enabled = True
                btnSend.Enabled = True
            Else
                btnDelete.Enabled = False
                btnSend.Enabled = False
            End If

            ' Only eRecvInventDetail changes the colour. Any other event type, or any other
            ' result, leaves lblBatched's colour and mszErrorMessage unchanged.
            Select Case value
                Case EventType.eRecvInventDetail
                    Select Case result
                        Case EventResult.eError
                            'Tell The User Something
                            lblBatched.BackColor = Color.Red
                            ' The error text is kept in mszErrorMessage for later display, and a
                            ' success clears it.
                            mszErrorMessage = szData
                        Case EventResult.eSuccess
                            lblBatched.BackColor = Color.Green
                            mszErrorMessage = ""

                    End Select
            End Select
        Catch Ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Writes szData into the text box chosen by a field name. It marshals to the UI thread in the
    ''' same way as UpdateUI.
    ''' </summary>
    Private Sub UpdateProperty(ByVal value As String, ByVal szData As String)
        'we use the invoke method to
        'pass control to the caller thread
        'so that we can perform UI operations

        Dim txt As Control = Nothing

        Try
            If Me.InvokeRequired Then
                Dim d As New invokeUpdateProperty(AddressOf UpdateProperty)
                Me.Invoke(d, New Object() {value, szData})
                Exit Sub
            End If

            ' "Pallet" maps to txtItem. Any other name leaves txt as Nothing, so the assignment
            ' below throws, the empty Catch absorbs it, and no box changes.
            Select Case value
                Case "Room"
                    txt = txtRoom
                Case "Row"
                    txt = txtRow
                Case "Col"
                    txt = txtColumn
                Case "Hei"
                    txt = txtHeight
                Case "Pallet"
                    txt = txtItem
            End Select

            txt.Text = szData

        Catch Ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads and writes the pallet information scan box. btnBack2 copies its value into Item.
    ''' </summary>
    Private Property PalletInfoScan() As String
        Get
            Return Me.txtPalletInfoScan.Text
        End Get

        Set(ByVal szScan As String)
            Me.txtPalletInfoScan.Text = szScan
        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the same txtPalletInfoScan box as PalletInfoScan.
    ''' </summary>
    Private Property LOPalletNumber() As String
        Get
            Return Me.txtPalletInfoScan.Text
        End Get

        Set(ByVal szLOPallet As String)
            Me.txtPalletInfoScan.Text = szLOPallet
        End Set
    End Property

    ''' <summary>
    ''' Room, Row, Col, Hei and Item each read or write the Text of one entry box directly, without
    ''' validation.
    ''' </summary>
    Private Property Room() As String
        Get
            Return Me.txtRoom.Text
        End Get

        Set(ByVal szScan As String)
            Me.txtRoom.Text = szScan
        End Set
    End Property

    Private Property Row() As String
        Get
            Return Me.txtRow.Text
        End Get

        Set(ByVal szScan As String)
            Me.txtRow.Text = szScan
        End Set
    End Property

    Private Property Col() As String
        Get
            Return Me.txtColumn.Text
        End Get

        Set(ByVal szScan As String)
            Me.txtColumn.Text = szScan
        End Set
    End Property

    Private Property Hei() As String
        Get
            Return Me.txtHeight.Text
        End Get

        Set(ByVal szScan As String)
            Me.txtHeight.Text = szScan
        End Set
    End Property

    Private Property Item() As String
        Get
            Return Me.txtItem.Text
        End Get

        Set(ByVal szScan As String)
            Me.txtItem.Text = szScan
        End Set
    End Property


    ''' <summary>
    ''' The numeric argument picks only the label's prefix: 0 gives "Item Then Location" and 1 gives
    ''' "Location Then Item". The "Save On" suffix comes from gobjSettings, not from the argument.
    ''' </summary>
    Private WriteOnly Property LocationMode() As Integer
        Set(ByVal nLocMode As Integer)
            Dim szMode As String = String.Empty

            ' With location-then-item mode, the suffix names the SaveOn level. With
            ' item-then-location mode, it is always "Item".
            Select Case gobjSettings.LocationMode
                Case Common.LocationMode.eLocationThenItem
                    Select Case gobjSettings.SaveOn
                        Case SaveOn.eRoom
                            szMode = "Room"
                        Case SaveOn.eRow
                            szMode = "Row"
                        Case SaveOn.eColumn
                            szMode = "Col"
                        Case SaveOn.eHeight
                            szMode = "Hei"
                        Case SaveOn.eItem
                            szMode = "Item"
                    End Select
                Case Common.LocationMode.eItemThenLocation
                    szMode = "Item"
            End Select

            ' Any value other than 0 or 1 leaves lblLocationMode's text as it was.
            Select Case nLocMode
                Case 0
                    Me.lblLocationMode.Text = "Item Then Location, Save On " & szMode
                Case 1
                    Me.lblLocationMode.Text = "Location Then Item, Save On " & szMode
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Shows the configured validation level as text in lblValidation. An unlisted value writes an
    ''' empty string.
    ''' </summary>
    Private WriteOnly Property Validation() As BusinessObjects.Common.Validation
        Set(ByVal nValidation As BusinessObjects.Common.Validation)
            Dim szMode As String = ""
            Select Case nValidation
                Case BusinessObjects.Common.Validation.eRoom
                    szMode = "Room"
                Case BusinessObjects.Common.Validation.eRowRoom
                    szMode = "Room & Row"
                Case BusinessObjects.Common.Validation.ePallet
                    szMode = "Room, Row & Column"
                Case BusinessObjects.Common.Validation.eRowHeiRoom
                    szMode = "Room, Row & Hei"
                Case BusinessObjects.Common.Validation.eRowColHeiRoom
                    szMode = "Room, Row, Column & Height"
                Case BusinessObjects.Common.Validation.eAutoRoom
                    szMode = "Auto Validation"
            End Select
            lblValidation.Text = szMode
        End Set
    End Property

    ''' <summary>
    ''' Adapts the layout for the CV30 device. Each panel is sized to the form, the header labels
    ''' are removed from the scan panel, and content is moved up to use the space.
    ''' </summary>
    Private Sub CV30Resize()
        Me.pnlLocate.Size = Me.Size
        Me.pnlView.Size = Me.Size
        Me.pnlBatched.Size = Me.Size
        Me.pnlPalletInfo.Size = Me.Size

        Me.pnlLocate.Controls.Remove(Me.TLabel1)
        Me.pnlLocate.Controls.Remove(Me.TLabel13)
        Me.pnlLocate.Controls.Remove(Me.lblLocationMode)
        Me.pnlLocate.Controls.Remove(Me.lblValidation)

        ' Buttons whose names contain Close, Next, Save or Back move up 150 pixels, and everything
        ' else moves up 200. For example, a Save button at Y=400 ends at 250, and a text box at
        ' Y=400 ends at 200.
        For Each ctrl As Control In Me.pnlLocate.Controls
            If ctrl.Name.Contains("Close") Or ctrl.Name.Contains("Next") Or ctrl.Name.Contains("Save") Or ctrl.Name.Contains("Back") Then
                ctrl.Location = New Point(ctrl.Location.X, ctrl.Location.Y - 150)
            Else
                ctrl.Location = New Point(ctrl.Location.X, ctrl.Location.Y - 200)
            End If
        Next

        Me.tlBatchedLocations.Size = New Size(Me.tlBatchedLocations.Size.Width, Me.tlBatchedLocations.Size.Height - 200)

        ' Only controls below Y=230 are moved, so the controls near the top of these panels keep
        ' their place.
        For Each ctrl As Control In Me.pnlView.Controls
            If ctrl.Location.Y > 230 Then
                ctrl.Location = New Point(ctrl.Location.X, ctrl.Location.Y - 200)
            End If
        Next

        Me.tlSiteLocations.Size = New Size(Me.tlSiteLocations.Size.Width, Me.tlSiteLocations.Size.Height - 200)

        For Each ctrl As Control In Me.pnlBatched.Controls
            If ctrl.Location.Y > 230 Then
                ctrl.Location = New Point(ctrl.Location.X, ctrl.Location.Y - 200)
            End If
        Next

        ' Uses btnBack4's position after the loops above, placing btnGetLocations 70 pixels above
        ' it.
        Me.btnGetLocations.Location = New Point(Me.btnBack4.Location.X, Me.btnBack4.Location.Y - 70)

        For Each ctrl As Control In Me.pnlPalletInfo.Controls
            If ctrl.Name.Contains("Next") Or ctrl.Name.Contains("Back") Then
                ctrl.Location = New Point(ctrl.Location.X, ctrl.Location.Y - 150)
            Else
                If ctrl.Location.Y > 230 Then
                    ctrl.Location = New Point(ctrl.Location.X, ctrl.Location.Y - 200)
                End If
            End If
        Next

        ' The headers of the other screens are stretched to the full form width to match TLabel1.
        Me.TLabel1.Size = New Size(Me.Size.Width, Me.TLabel1.Size.Height)
        Me.TLabel7.Size = Me.TLabel1.Size
        Me.TLabel17.Size = Me.TLabel1.Size
        Me.TLabel6.Size = Me.TLabel1.Size
        Me.TLabel11.Size = Me.TLabel1.Size
        Me.TLabel14.Size = Me.TLabel1.Size

        ' TLabel15 serves as the column header for the batched list. The list takes its width,
        ' which is 20 pixels narrower than the form.
        Me.TLabel15.Size = New Size(Me.TLabel1.Size.Width - 20, Me.TLabel15.Size.Height)
        Me.TLabel15.Text = "Item                      Location                Date/Time"
        Me.tlBatchedLocations.Size = New Size(Me.TLabel15.Size.Width, Me.tlBatchedLocations.Size.Height)


        Me.txtPalletInfoScan.Location = New Point(Me.txtItem.Location.X, Me.txtItem.Location.Y)

        ' The buttons are laid out as a pair: Back at X=10 and Next at X=328, each 306 wide. That
        ' leaves a 12-pixel gap (10+306+12=328). The other Back/Next/Close/Send pairs copy this
        ' size and the right-hand X.
        Me.btnBack2.Location = New Point(10, 370)
        Me.btnBack2.Size = New Size(306, 52)
        Me.btnNext2.Location = New Point(328, 370)
        Me.btnNext2.Size = New Size(306, 52)

        Me.btnDelete.Size = Me.btnBack2.Size
        Me.btnSend.Size = Me.btnBack2.Size
        Me.btnSend.Location = New Point(Me.btnNext2.Location.X, Me.btnSend.Location.Y)
        Me.btnBack3.Size = Me.btnBack2.Size
        Me.btnNext3.Size = Me.btnBack2.Size
        Me.btnNext3.Location = New Point(Me.btnNext2.Location.X, Me.btnBack3.Location.Y)
        Me.btnBack4.Size = Me.btnBack2.Size
        Me.btnClose4.Size = Me.btnBack2.Size
        Me.btnClose4.Location = New Point(Me.btnNext2.Location.X, Me.btnClose4.Location.Y)
        ' Widened by 35%, for example from 100 to 135 pixels.
        Me.btnGetLocations.Size = New Size(CInt(Me.btnGetLocations.Size.Width * 1.35), Me.btnGetLocations.Size.Height)

        ' Overrides the earlier height reduction of tlSiteLocations, so both lists end up the same
        ' size.
        Me.tlSiteLocations.Size = New Size(Me.tlBatchedLocations.Size.Width, Me.tlBatchedLocations.Size.Height)

        Me.lblClass.Visible = True
        Me.lblClass.Location = New Point(5, 5)
    End Sub

    ''' <summary>
    ''' Holds the timer passed in by the caller. WithEvents lets this form handle the timer's
    ''' events.
    ''' </summary>
    Private WithEvents mtmr As System.Windows.Forms.Timer

    ''' <summary>
    ''' Sets up and shows the form. mbFormIsLoading stays True until the Finally block, so code that
    ''' checks the flag can tell that setup is still running.
    ''' </summary>
    Sub OpenForm(ByRef tmr As System.Windows.Forms.Timer)
        Dim szErrMsg As String = String.Empty
        Dim nBatchedScans As Integer = 0
        Dim szLocation As String = ""
        Dim szReceipt As String = ""
        Try
            mtmr = tmr
            mbFormIsLoading = True

            ' CV30 gets the custom layout, and every other device uses a fixed 240x320 form. CV31
            ' then also has each top-level control rescaled by ResizeControl.
            If GetDeviceType() = "CV30" Then
                CV30Resize()
            Else
                Me.Size = New Size(240, 320)
            End If


            If GetDeviceType() = "CV31" Then
                Dim ctrl As Control

                For Each ctrl In Me.Controls
                    BusinessObjects.Common.ResizeControl(ctrl)
                Next
            End If

            SetupScanner()
            ' Without a first scanner, devices other than CV31 show a message and leave before
            ' Show. The form is never displayed, but the Finally block still runs.
            If gobjScanner1 Is Nothing Then
                If GetDeviceType() <> "CV31" Then
                    'No scanner is setup do not display this screen
                    Common.DisplayMessageBox(Common.ErrorType.eInformation, Me, "No Scanner Set", "Please gointo Application Settings and set up at least 1 Scanner.", _
                                      gobjRFConnection.IsConnected())
                    Exit Sub
                End If
            End If
            ' Showing the scan screen first attaches the OnScan handlers, so scans are handled as
            ' soon as the form appears.
            SwapPanels(Screens.eScan)


            LocationMode = gobjSettings.LocationMode
            Validation = gobjSettings.ValidationType

            ' Paired with the RemoveHandler in CloseForm. Events are routed through
            ' LocationHasSaved into UpdateUI.
            AddHandler EventHasOccurred, AddressOf LocationHasSaved


            ' Entry fields that the settings do not require are hidden together with their
            ' captions.
            txtRoom.Visible = gobjSettings.RequiredRoom
            TLabel2.Visible = gobjSettings.RequiredRoom
            txtRow.Visible = gobjSettings.RequiredRow
            TLabel3.Visible = gobjSettings.RequiredRow
            txtColumn.Visible = gobjSettings.RequiredCol
            TLabel4.Visible = gobjSettings.RequiredCol
            txtHeight.Visible = gobjSettings.RequiredHei
            TLabel5.Visible = gobjSettings.RequiredHei

            Call LoadMaterialGroupCombo()
            ' On devices other than CV31, the scan focus box is shrunk to nothing.
            If GetDeviceType() <> "CV31" Then
                Me.txtScanFocus.Size = New Size(0, 0)
            End If
            ' The batched label starts green when scans are sent automatically by RF and red when
            ' they are not. UpdateUI can change the colour later.
            If gobjSettings.AutoRFSend Then
                Me.lblBatched.BackColor = Drawing.Color.Green
            Else
                Me.lblBatched.BackColor = Drawing.Color.Red
            End If
            Me.Show()
        Catch ex As Exception
            System.Diagnostics.Debugger.Break()
        Finally
            Cursor.Current = Cursors.Default
            mbFormIsLoading = False
            Me.Update()
            ReFocusScanTextbox()
        End Try
    End Sub

    ''' <summary>
    ''' Puts the current material group's description into lblClass. Nothing is bound to a combo
    ''' here, even though the failure message uses the title "LoadSiteCombo".
    ''' </summary>
    Private Sub LoadMaterialGroupCombo()
        Dim myDT As New DataTable("MaterialGroup")
        Dim mstrError As String = String.Empty
        myDT.Columns.Add("MaterialGroupID")
        myDT.Columns.Add("Description")
        myDT.Columns.Add("Colour")
        If Not BusinessObjects.Common.GetMaterialGroups(myDT, gobjSettings.DatabaseConnectionString, mstrError) Then
            BusinessObjects.Common.DisplayMessageBox(Common.ErrorType.eInformation, Me, "LoadSiteCombo", mstrError, gobjRFConnection.IsConnected())
            Exit Sub
        End If
        Dim DR As DataRow

        ' The filter is built by concatenating the numeric ID. If several rows match, the last one
        ' wins, and if none match, lblClass keeps its text.
        For Each DR In myDT.Select("MaterialGroupID =" & gobjSettings.CurrentMaterialGroupID)
            lblClass.Text = DR.Item("Description")
        Next
    End Sub

    ''' <summary>
    ''' Does the same count refresh as the start of UpdateUI, but without marshalling, so it expects
    ''' to be called on the UI thread.
    ''' </summary>
    Private Sub UpdateBatchedLocationCount()
        Dim nBatchedScans As Integer = 0
        Dim szErrMsg As String = String.Empty
        Try
            If Not BusinessObjects.Common.GetBatchedLocationCount(nBatchedScans, gobjSettings.DatabaseConnectionString, szErrMsg) Then
                System.Diagnostics.Debugger.Break()
            End If
            lblBatched.Text = nBatchedScans.ToString
            lblBatchedCount.Text = nBatchedScans.ToString

            If nBatchedScans > 0 Then
                btnDelete.Enabled = True
                btnSend.Enabled = True
            Else
                btnDelete.Enabled = False
                btnSend.Enabled = False
            End If
        Catch ex As Exception
            System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Handler for EventHasOccurred. UpdateUI checks InvokeRequired, so this works whichever thread
    ''' raises the event.
    ''' </summary>
    Private Sub LocationHasSaved(ByVal nEvent As EventType, ByVal nResult As EventResult, ByVal szData As String)
        UpdateUI(nEvent, nResult, szData)
    End Sub

    ''' <summary>
    ''' Releases the scanners and detaches every handler added by OpenForm and SwapPanels before
    ''' closing, so no further scans or events reach a closed form.
    ''' </summary>
    Private Sub CloseForm()
        UnSetupScanner()
        RemoveHandler EventHasOccurred, AddressOf LocationHasSaved
        If Not gobjScanner1 Is Nothing Then RemoveHandler gobjScanner1.OnScan, AddressOf ScannerHasFired
        If Not gobjScanner2 Is Nothing Then RemoveHandler gobjScanner2.OnScan, AddressOf ScannerHasFired
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared click handler for all navigation buttons. The flow runs scan, then pallet info (when
    ''' enabled), then view, then batched site locations. The cast expects a TVistaButton sender.
    ''' </summary>
    Private Sub ButtonPress(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose1.Click, btnNext2.Click, btnBack2.Click, btnBack3.Click, btnNext3.Click, btnClose4.Click, btnBack4.Click, btnNext1.Click
        ResetAutoLogon()
        Select Case CType(sender, EvreRex.TransparentControls.TVistaButton).Name
            Case "btnClose1", "btnClose4"
                CloseForm()
            Case "btnNext1"
                If gobjSettings.UsePalletInformationScreen Then
                    SwapPanels(Screens.ePalletInfo)
                Else
                    SwapPanels(Screens.eView)
                End If
            Case "btnBack2"
                ' When going back from pallet info, the pallet scan is copied into Item unless
                ' saving happens at item level.
                If gobjSettings.UsePalletInformationScreen And gobjSettings.SaveOn <> SaveOn.eItem Then
                    Item = PalletInfoScan
                End If
                SwapPanels(Screens.eScan)
            Case "btnNext2"
                SwapPanels(Screens.eView)
            Case "btnBack3"
                If gobjSettings.UsePalletInformationScreen Then
                    SwapPanels(Screens.ePalletInfo)
                Else
                    SwapPanels(Screens.eScan)
                End If
            Case "btnNext3"
                SwapPanels(Screens.eBatchedSiteLocations)
            Case "btnBack4"
                SwapPanels(Screens.eView)
        End Select
        ' Focus returns to the scan text box after every navigation.
        ReFocusScanTextbox()

    End Sub

    ''' <summary>
    ''' Shows one screen by bringing its panel to the front. It returns True on success; if an
    ''' exception occurs, it shows the message and returns the Boolean default, False.
    ''' </summary>
    Private Function SwapPanels(ByVal eScreen As Screens) As Boolean
        Dim szErrMsg As String = String.Empty
        Try
            ' The menu is cleared first. Only the scan and pallet info screens get a new MainMenu.
            Me.Menu = Nothing
            ResetAutoLogon()

            Select Case eScreen
                Case Screens.eScan
                    mlSelectedIndex = 0
                    If gobjScanner1 IsNot Nothing Then
                        ' Removed first, so that coming back to eScan from another screen never
                        ' adds a second OnScan handler per scanner.
                        RemoveHandler gobjScanner1.OnScan, AddressOf ScannerHasFired
                        AddHandler gobjScanner1.OnScan, AddressOf ScannerHasFired
                    End If
                    If gobjScanner2 IsNot Nothing Then
                        RemoveHandler gobjScanner2.OnScan, AddressOf ScannerHasFired
                        AddHandler gobjScanner2.OnScan, AddressOf ScannerHasFired
                    End If
                    Menu = New MainMenu

                    pnlLocate.Location = New Point(0, 0)
                    pnlLocate.BringToFront()
                    pnlView.SendToBack()
                    ' The batched count is refreshed each time the user returns to the scan
                    ' screen.
                    UpdateBatchedLocationCount()
                Case Screens.ePalletInfo
                    mlSelectedIndex = 1
                    ' eView removes the scan handlers, so they are added again here as on eScan.
                    If gobjScanner1 IsNot Nothing Then
                        RemoveHandler gobjScanner1.OnScan, AddressOf ScannerHasFired
                        AddHandler gobjScanner1.OnScan, AddressOf ScannerHasFired
                    End If
                    If gobjScanner2 IsNot Nothing Then
                        RemoveHandler gobjScanner2.OnScan, AddressOf ScannerHasFired
                        AddHandler gobjScanner2.OnScan, AddressOf ScannerHasFired
                    End If
                    Menu = New MainMenu

                    pnlPalletInfo.Location = New Point(0, 0)
                    pnlLocate.SendToBack()
                    pnlView.SendToBack()
                    pnlPalletInfo.BringToFront()
                ' The view screen detaches the scan handlers, so scans are ignored while lists are
                ' shown. Removing a handler that was never attached has no effect.
                Case Screens.eView
                    mlSelectedIndex = 2
                    Try
                        If gobjScanner1 IsNot Nothing Then
                            RemoveHandler gobjScanner1.OnScan, AddressOf ScannerHasFired
                        End If
                        If gobjScanner2 IsNot Nothing Then
                            RemoveHandler gobjScanner2.OnScan, AddressOf ScannerHasFired
                        End If
                    Catch ex As Exception

                    End Try
                    pnlLocate.SendToBack()
                    pnlBatched.SendToBack()
                    pnlView.Location = New Point(0, 0)
                    pnlView.BringToFront()

                    ' The batched list is reloaded from the database on each visit. SelectedIndex
                    ' -1 starts the list with nothing selected.
                    tlBatchedLocations.DataSource = BusinessObjects.Location.BatchedLocations(gobjSettings.DatabaseConnectionString)
                    tlBatchedLocations.ForceRefresh()
                    tlBatchedLocations.SelectedIndex = -1
                    UpdateBatchedLocationCount()

                ' This screen leaves the handlers alone. It is reached only from the view screen,
                ' where the handlers are already detached, so scans stay off here too.
                Case Screens.eBatchedSiteLocations

                    mlSelectedIndex = 3
                    pnlBatched.Location = New Point(0, 0)
                    pnlBatched.BringToFront()
                    pnlView.SendToBack()
                    tlSiteLocations.DataSource = BusinessObjects.Location.GetBatchedSiteLocationData(gobjSettings.DatabaseConnectionString)
                    tlSiteLocations.SelectedIndex = -1

                    UpdateBatchedSiteLocationCount()
            End Select

            Return True
        Catch ex As Exception
            Common.DisplayMessageBox(Common.ErrorType.eError, Me, "SwapPanels", ex.Message, gobjRFConnection.IsConnected())
        End Try
    End Function
End Class
