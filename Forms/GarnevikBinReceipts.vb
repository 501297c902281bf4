' Records bin receipts on a 240x320 handheld form that moves between an envelope panel, a
' bin-scanning panel, a batched-loads list and an error panel. OpenForm must run first: it keeps
' the auto-logout timer, hooks the scanners and places the envelope panel at the origin.
' SwapPanels is the only place that changes which panel sits at (0,0). Leaving the envelope
' validates and saves a Receipt, and later steps use that receipt. ScannerHasFired reads the same
' panel positions to decide what each scan means, and it shares mobjReceipt, mbIsDirty,
' mbFormIsLoading, mszAddThisBin and mszError with the other methods.
Imports EvreRex.TransparentControls
Imports BusinessObjects

Partial Class GarnevikBinReceipts
    Inherits EvreRex.TransparentControls.TForm

    Friend WithEvents TLabel15 As EvreRex.TransparentControls.TLabel
    Friend WithEvents TLabel8 As EvreRex.TransparentControls.TLabel
    Friend WithEvents btnViewBins As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents pnlErrorDisplay As EvreRex.TransparentControls.TPanel
    Friend WithEvents txtErrorDisplay As System.Windows.Forms.TextBox
    Friend WithEvents btnCloseErrors As EvreRex.TransparentControls.TVistaButton
    Friend WithEvents TImageList1 As EvreRex.TImageList
    Friend WithEvents lblSite As EvreRex.TransparentControls.TLabel
    Friend WithEvents cmbSite As EvreRex.ComboBox.RoundComboBox
    ''' <summary>
    ''' Timer handed in by OpenForm; ResetAutoLogon restarts it, so it must be assigned before any
    ''' panel swap or scan.
    ''' </summary>
    Private WithEvents mtmr As System.Windows.Forms.Timer

    ''' <summary>
    ''' Wraps mhshCurrentLots; SwapPanels keys it by ReceiptID, so a second Add for the same receipt
    ''' makes Hashtable throw ArgumentException, which SwapPanels' Catch reports.
    ''' </summary>
    Private Property CurrentBinLot() As Hashtable
        Get
            Return mhshCurrentLots
        End Get
        Set(ByVal value As Hashtable)
            mhshCurrentLots = value
        End Set
    End Property

    ''' <summary>
    ''' Splits the selected list text on "|" and takes the first space-separated word of the second
    ''' part, e.g. "A|123 ABC" gives "123"; no selection or a missing "|" falls into the Catch and
    ''' yields "".
    ''' </summary>
    Private ReadOnly Property CurrentlySelectedBatchedLoad() As String
        Get
            Dim szLoad As String
            Try
                Dim arrParts() As String = Split(tlBatchedLoads.Items(tlBatchedLoads.SelectedItemIndex), "|")
                szLoad = Split(arrParts(1), " ")(0)
            Catch ex As Exception
                szLoad = ""
            End Try
            Return szLoad
        End Get
    End Property

    Private ReadOnly Property DocketNumber() As String
        Get
            Return txtDocketNumber.Text
        End Get
    End Property

    ''' <summary>
    ''' Indexes lstTruckingCompany with the combo's selected index, so the list and the combo must
    ''' stay in the same order; index -1 throws.
    ''' </summary>
    Private ReadOnly Property TruckCompany() As ComboBoxItem
        Get
            Return lstTruckingCompany(cmbTruckCompany.SelectedItemIndex)
        End Get
    End Property

    Private ReadOnly Property PickGang() As ComboBoxItem
        Get
            Return lstPickGang(cmbPickGang.SelectedItemIndex)
        End Get
    End Property

    Private ReadOnly Property TargetLocation() As ComboBoxItem
        Get
            Return lstTargetLocation(cmbTargetLocation.SelectedItemIndex)
        End Get
    End Property

    ''' <summary>
    ''' Reads the item from the combo's DataSource rather than lstTargetLocation; the DirectCast
    ''' throws if that source is not a List(Of ComboBoxItem).
    ''' </summary>
    Private ReadOnly Property Room() As ComboBoxItem
        Get
            Return DirectCast(cmbTargetLocation.DataSource, List(Of ComboBoxItem))(cmbTargetLocation.SelectedItemIndex)
        End Get
    End Property

    Private ReadOnly Property BinType() As ComboBoxItem
        Get
            Return lstBinType(cmbBinType.SelectedItemIndex)
        End Get
    End Property

    Private ReadOnly Property HarvestDate() As DateTime
        Get
            ' The cylinders hold zero-based month and day indices in the current year, e.g.
            ' indices 2 and 14 give 15 March; an impossible pair such as February 30 makes the
            ' DateTime constructor throw ArgumentOutOfRangeException.
            Dim dtHarvest As DateTime = New DateTime(Now.Year, iwHarvestDate.Cylinders(0).SelectedIndex + 1, iwHarvestDate.Cylinders(1).SelectedIndex + 1)
            Return dtHarvest
        End Get
    End Property

    Private ReadOnly Property ReceivedDate() As DateTime
        Get
            ' Same month/day cylinder scheme as HarvestDate, always in the current year.
            Dim dtReceived As DateTime = New DateTime(Now.Year, iwReceivedDate.Cylinders(0).SelectedIndex + 1, iwReceivedDate.Cylinders(1).SelectedIndex + 1)
            Return dtReceived
        End Get
    End Property

    Private ReadOnly Property ExpectedQuantity() As Integer
        Get
            ' CInt throws on empty or non-numeric text, so callers depend on the surrounding Try
            ' blocks.
            Return CInt(txtExpectedQuantity.Text)
        End Get
    End Property

    Private Property LastLoad() As Boolean
        Get
            ' Checked (1) and Indeterminate (2) both convert to True; only Unchecked (0) is False.
            Return CBool(chkLastLoad.CheckState)
        End Get
        Set(ByVal value As Boolean)
            chkLastLoad.CheckState = If(value, CheckState.Checked, CheckState.Unchecked)
        End Set
    End Property

    ''' <summary>
    ''' Fills an untyped two-column table through Common.GetSites, which is why CInt and CStr
    ''' convert each cell. A failed load shows a warning and leaves the combo unbound.
    ''' </summary>
    Private Sub LoadSiteCombo()
        Dim dtSites As New DataTable("Site")
        Dim szErrorMessage As String = String.Empty
        dtSites.Columns.Add("SiteID")
        dtSites.Columns.Add("Description")
        If Not Common.GetSites(dtSites, Common.gobjSettings.DatabaseConnectionString, szErrorMessage) Then
            Common.DisplayMessageBox(Common.ErrorType.Warning, Me, "LoadSiteCombo", szErrorMessage, Common.gobjRFConnection.IsConnected())
            Exit Sub
        End If
        Dim nIndex As Integer
        Dim objItem As ComboBoxItem
        For Each drSite As DataRow In dtSites.Rows
            objItem = New ComboBoxItem()
            objItem.ID = CInt(drSite("SiteID"))
            objItem.Description = CStr(drSite("Description"))
            lstSites.Add(objItem)
        Next
        cmbSite.DataSource = lstSites
        ' Each index is selected before it is compared. On a match the loop exits with that site
        ' showing. With no match the last site stays selected, and with no sites nothing is
        ' selected.
        nIndex = 0
        For Each objSite As ComboBoxItem In lstSites
            cmbSite.SelectedItemIndex = nIndex
            If objSite.ID = Common.gobjSettings.CurrentSiteID Then
                Exit Sub
            End If
            nIndex += 1
        Next
    End Sub

    ''' <summary>
    ''' The Finally block resets the cursor and clears mbFormIsLoading on every exit, including the
    ''' early Exit Sub paths.
    ''' </summary>
    Public Sub OpenForm(ByRef tmr As System.Windows.Forms.Timer)
        Dim nRecordCount As Integer
        Dim szErrorMessage As String = String.Empty
        nRecordCount = 0
        Try
            mtmr = tmr
            mbFormIsLoading = True
            Common.SetupScanner()
            If Common.gobjScanner1 Is Nothing Then
                Common.DisplayMessageBox(Common.ErrorType.Warning, Me, "No Scanner Set", "Please gointo Application Settings and set up at least 1 Scanner.", Common.gobjRFConnection.IsConnected())
                Exit Sub
            End If
            ' Both scanners feed the same handler, so scans are routed only by which panel is
            ' showing, not by the device.
            If Common.gobjScanner1 IsNot Nothing Then
                AddHandler Common.gobjScanner1.OnScan, AddressOf ScannerHasFired
            End If
            If Common.gobjScanner2 IsNot Nothing Then
                AddHandler Common.gobjScanner2.OnScan, AddressOf ScannerHasFired
            End If
            ' Only success of the query is checked here; nRecordCount is not used afterwards.
            If Not Common.GetRecordCount(nRecordCount, "SELECT * FROM PickGang", Common.gobjSettings.DatabaseConnectionString, szErrorMessage) Then
                Common.DisplayMessageBox(Common.ErrorType.Warning, Me, "Get Masterdata Count", szErrorMessage, Common.gobjRFConnection.IsConnected())
                Exit Sub
            End If
            Me.Size = New Size(240, 320)
            ' Passing Nothing as the old panel takes SwapPanels' first case, which skips saving
            ' and only moves the envelope to the origin.
            Me.SwapPanels(Nothing, pnlEnvelope)
            SetupControls()
            txtDocketNumber.Focus()
            txtDocketNumber.SelectAll()
            Me.Show()
        Catch ex As Exception
            Common.DisplayMessageBox(Common.ErrorType.Warning, Me, "OpenForm", ex.Message, Common.gobjRFConnection.IsConnected())
        Finally
            Cursor.Current = Cursors.Default
            mbFormIsLoading = False
        End Try
    End Sub

    Public Sub ResetAutoLogon()
        If Common.gobjSettings.AutoLogout Then
            ' Turning a Forms timer off and on restarts its interval, so any activity pushes the
            ' automatic logout back.
            mtmr.Enabled = False
            mtmr.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when a swap finishes. An invalid envelope returns False, and a failed
    ''' save, a failed UpdateEndOfMA or an exception leaves the default False. The menu is cleared
    ''' first and put back on the envelope failure paths so the user can retry.
    ''' </summary>
    Private Function SwapPanels(ByRef pnlOld As TPanel, ByRef pnlNew As TPanel) As Boolean
        Dim bEnvelopeSaved As Boolean
        Dim szErrorMessage As String = String.Empty
        bEnvelopeSaved = False
        Dim szError As String
        Try
            Me.Menu = Nothing
            btnSend.Text = "Send"
            btnSend.ImageResxIcon = "Send16.png"
            ResetAutoLogon()
            Select Case True
                ' Select Case True runs the first true case, so a Nothing old panel is handled
                ' here and the later pnlOld.Name tests never run against Nothing.
                Case pnlOld Is Nothing
                Case pnlOld.Name = "pnlEnvelope"
                    ' A clean envelope is not validated or saved again. The target location ID
                    ' is remembered only after a successful save.
                    If mbIsDirty Then
                        If Not FormIsValid(pnlOld, szErrorMessage) Then
                            Common.DisplayMessageBox(Common.ErrorType.Warning, pnlEnvelope, "Invalid Envelope", szErrorMessage, Common.gobjRFConnection.IsConnected())
                            Me.Menu = New MainMenu()
                            Return False
                        End If
                        If Not SaveReceipt(szErrorMessage) Then
                            MsgBox("Save Receipt Error :" & szErrorMessage)
                            Me.Menu = New MainMenu()
                            Exit Function
                        End If
                        With Common.gobjSettings
                            .BinReceiptTargetLocationDefault = Room.ID
                        End With
                        mbIsDirty = False
                    End If
                    UpdateBinDetails()
                    ForceHarvestDateToBeReceiptDate()
                    txtScannedBin.Focus()
                    txtScannedBin.SelectAll()
                    ' The progress bar maximum comes from the quantity text even when the envelope
                    ' was clean, so non-numeric text throws into the Catch below.
                    prgCurrentBinCount.Maximum = CInt(txtExpectedQuantity.Text)
                    bEnvelopeSaved = True
                    If mobjReceipt IsNot Nothing Then
                        lblCurrentLoad.Text = "Current Load :" & mobjReceipt.DocketNumber
                    End If
                ' Going from scanning to the batched list reloads the loads. With none loaded,
                ' every action button is disabled and Back turns into Close. The EndOfMA flag for
                ' the current receipt's lot is then written.
                Case pnlOld.Name = "pnlScanBins" And pnlNew.Name = "pnlBatchedLoads"
                    tlBatchedLoads.Items = Common.GarnevikBatchedLoads(Common.gobjSettings.DatabaseConnectionString, False)
                    If tlBatchedLoads.Items.GetLength(0) > 0 Then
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
                    If Not UpdateEndOfMA(szErrorMessage) Then
                        Common.DisplayMessageBox(Common.ErrorType.Critical, Me, "UpdateEndOfMA", szErrorMessage, Common.gobjRFConnection.IsConnected())
                        Exit Function
                    End If
                Case pnlOld.Name = "pnlBatchedLoads" And pnlNew.Name = "pnlErrorDisplay"
                    txtErrorDisplay.Text = String.Empty
                    ' mszError holds pipe-separated messages, each shown as a bullet followed by a
                    ' blank line, e.g. "A|B" gives "* A", blank, "* B", blank. An empty mszError
                    ' still yields one bare "* " line because Split returns one empty element.
                    For Each szError In Split(mszError, "|")
                        With txtErrorDisplay
                            .Text = .Text & "* " & szError & vbCrLf & vbCrLf
                        End With
                    Next
                ' Coming back from the error panel clears the stored errors and refreshes the
                ' list, but leaves btnBack3 and btnViewBins as they were.
                Case pnlOld.Name = "pnlErrorDisplay" And pnlNew.Name = "pnlBatchedLoads"
                    mszError = String.Empty
                    tlBatchedLoads.Items = Common.GarnevikBatchedLoads(Common.gobjSettings.DatabaseConnectionString, False)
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
            If pnlNew.Name = "pnlEnvelope" Then
                Me.Menu = New MainMenu()
            End If
            If pnlOld IsNot Nothing Then
                ' The hidden panel is parked at x=512, past the 240-pixel form, and the new one
                ' goes to the origin; ScannerHasFired tests exactly these positions.
                pnlOld.Location = New Point(512, 0)
            End If
            pnlNew.Location = New Point(0, 0)
            ' A bin held in mszAddThisBin is replayed only after the envelope was just saved and
            ' left. Its first four characters are recorded against the receipt, and then it goes
            ' through ScannerHasFired. Because the panels have already moved, that call sees the
            ' scan panel at the origin and treats the value as a bin.
            If mszAddThisBin.Length > 0 And bEnvelopeSaved Then
                CurrentBinLot.Add(mobjReceipt.ReceiptID, Mid(mszAddThisBin, 1, 4))
                ScannerHasFired(mszAddThisBin)
                mszAddThisBin = ""
            End If
            Return True
        Catch ex As Exception
            Common.DisplayMessageBox(Common.ErrorType.Critical, Me, "SwapPanels", ex.Message, Common.gobjRFConnection.IsConnected())
        End Try
    End Function

    Private Function UpdateEndOfMA(ByRef szErrorMessage As String) As Boolean
        Dim objData As DataAccess.AccessMyData
        Dim szBinLotID As String = String.Empty
        Dim szSQL As String
        Try
            ' With no receipt, or a receipt with no bins, nothing is written and True is returned.
            ' Otherwise the first bin's lot ID picks the rows.
            If mobjReceipt IsNot Nothing AndAlso mobjReceipt.Bins.Count > 0 Then
                szBinLotID = CStr(mobjReceipt.Bins(0).BinLotID)
                objData = New DataAccess.AccessMyData(Common.gobjSettings.DatabaseConnectionString)
                ' Every Bin row in that lot gets the numeric CheckState as text: '0', '1', or '2'
                ' when indeterminate.
                szSQL = "UPDATE Bin SET EndOFMA = '" & CStr(CInt(chkLastLoad.CheckState)) & "' WHERE BinLotID = '" & szBinLotID & "'"
                If Not objData.ExecuteNonQuery(szSQL, szErrorMessage) Then
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            szErrorMessage = "UpdateEndOfMA :" & ex.Message
        End Try
    End Function

    Private Function SaveReceipt(ByRef szErrorMessage As String) As Boolean
        Try
            ' The Receipt object is created on the first save and reused afterwards, so later
            ' saves of the same envelope go through that same object.
            If mobjReceipt Is Nothing Then
                mobjReceipt = New BusinessObjects.Receipt(Common.gobjSettings.DatabaseConnectionString)
            End If
            mobjReceipt.DocketNumber = DocketNumber
            mobjReceipt.TruckCompanyID = TruckCompany.ID
            mobjReceipt.ReceivedDate = ReceivedDate
            mobjReceipt.ExpectedQuantity = ExpectedQuantity
            mobjReceipt.LastLoad = LastLoad
            mobjReceipt.SiteID = Common.gobjSettings.CurrentSiteID
            ' On failure this shows its own box, and SwapPanels then shows a second message with
            ' the same text.
            If Not mobjReceipt.SaveReceipt(szErrorMessage) Then
                Common.DisplayMessageBox(Common.ErrorType.Critical, pnlEnvelope, "Save Receipt Error :", szErrorMessage, Common.gobjRFConnection.IsConnected())
                Return False
            End If
            Return True
        Catch ex As Exception
            szErrorMessage = ex.Message
        End Try
    End Function

    Public Sub ScannerHasFired(ByVal szScan As String)
        Dim szErrorMessage As String = ""
        Dim objSound As Sound
        Try
            ResetAutoLogon()
            Select Case True
                ' The scan is read according to the panel at the origin; scans arriving while the
                ' batched or error panel shows are ignored.
                Case pnlEnvelope.Location = New Point(0, 0)
                    Select Case True
                        ' A 9-character scan starting with the docket prefix is a docket. The
                        ' CInt/CStr round trip drops leading zeros, e.g. prefix "D" with
                        ' "D00012345" gives "12345". Non-numeric digits throw into the Catch.
                        Case szScan.Length = 9 And Mid(szScan, 1, 1) = Common.gobjSettings.BinReceiptDocketNumberPrefix
                            txtDocketNumber.Text = CStr(CInt(Mid(szScan, 2, szScan.Length - 1)))
                            ' The validation handler is called directly because setting Text from
                            ' code does not raise Validated.
                            txtDocketNumber_Validated(Nothing, Nothing)
                        Case Mid(szScan, 1, 1) = Common.gobjSettings.BinReceiptTruckCompanyPrefix
                            Me.SetScannedValueToComboBox(Common.gobjSettings.BinReceiptTruckCompanyPrefix, Mid(szScan, 2, szScan.Length - 1))
                    End Select
                Case pnlScanBins.Location = New Point(0, 0)
                    Select Case True
                        ' Length is tested before the pick-gang prefix, so any 10-character scan
                        ' counts as a bin even if it starts with that prefix.
                        Case szScan.Length = 10
                            txtScannedBin.Text = szScan
                            If Not AddScannedBin(szErrorMessage) Then
                                Select Case True
                                    ' The exact message text from AddScannedBin for a bin already
                                    ' on this docket only plays a sound; any other failure shows a
                                    ' warning.
                                    Case szErrorMessage = "Bin exists on Docket " & DocketNumber
                                        objSound = New Sound("\Windows\decode.wav")
                                        objSound.Play()
                                    Case Else
                                        Common.DisplayMessageBox(Common.ErrorType.Warning, Me, "Bin Exists", szErrorMessage, Common.gobjRFConnection.IsConnected())
                                End Select
                            End If
                        Case Mid(szScan, 1, 1) = Common.gobjSettings.BinReceiptPickGangPrefix
                            Me.SetScannedValueToComboBox(Common.gobjSettings.BinReceiptPickGangPrefix, Mid(szScan, 2, szScan.Length - 1))
                        Case Else
                            Common.DisplayMessageBox(Common.ErrorType.Warning, Me, "Please scan a Bin", "Bin Card barcodes must contain 10 digits.", Common.gobjRFConnection.IsConnected())
                    End Select
            End Select
        Catch ex As Exception
            Common.DisplayMessageBox(Common.ErrorType.Warning, Me, "ScannerHasFired", ex.Message, Common.gobjRFConnection.IsConnected())
        End Try
    End Sub

    ''' <summary>
    ''' Each item's description is cut at its first space and compared with the scanned value, e.g.
    ''' "TC01 Fast Freight" matches "TC01". The selection moves to each index as it is tested, so
    ''' with no match the last item stays selected.
    ''' </summary>
    Private Sub SetScannedValueToComboBox(ByRef szType As String, ByVal szValue As String)
        Dim bFound As Boolean = False
        Dim szMessage As String = String.Empty
        Dim szDescription As String = String.Empty
        mbFormIsLoading = True
        Dim nTruckIndex, nPickIndex As Integer
        ' The caller passes the configured truck company or pick gang prefix.
        Select Case szType
            Case Common.gobjSettings.BinReceiptTruckCompanyPrefix
                ' The message drops the last character of the scanned value, e.g. "TC01X" is shown
                ' as "TC01".
                szMessage = "No Truck Companies found to match scanned Truck Company " & Mid(szValue, 1, Len(szValue) - 1)
                For nTruckIndex = 0 To lstTruckingCompany.Count - 1
                    cmbTruckCompany.SelectedItemIndex = nTruckIndex
                    If InStr(lstTruckingCompany(nTruckIndex).Description, " ") > 0 Then
                        szDescription = Mid(lstTruckingCompany(nTruckIndex).Description, 1, InStr(lstTruckingCompany(nTruckIndex).Description, " ") - 1)
                    Else
                        szDescription = lstTruckingCompany(nTruckIndex).Description
                    End If
                    If szDescription = szValue Then
                        bFound = True
                        Exit For
                    End If
                Next
                ' A matched truck company marks the envelope dirty only once a docket number
                ' exists, so the next swap saves again. A pick-gang match never sets the flag.
                If bFound And DocketNumber.Length > 0 Then mbIsDirty = True
            Case Common.gobjSettings.BinReceiptPickGangPrefix
                For nPickIndex = 0 To lstPickGang.Count - 1
                    szMessage = "No Pick Gangs found to match scanned Pick Gang " & Mid(szValue, 1, Len(szValue) - 1)
                    cmbPickGang.SelectedItemIndex = nPickIndex
                    If InStr(lstPickGang(nPickIndex).Description, " ") > 0 Then
                        szDescription = Mid(lstPickGang(nPickIndex).Description, 1, InStr(lstPickGang(nPickIndex).Description, " ") - 1)
                    Else
                        szDescription = lstPickGang(nPickIndex).Description
                    End If
                    If szDescription = szValue Then
                        bFound = True
                        Exit For
                    End If
                Next
        End Select
        If Not bFound Then
            Common.DisplayMessageBox(Common.ErrorType.Warning, Me, "No Masterdata Found", szMessage, Common.gobjRFConnection.IsConnected())
        End If
        mbFormIsLoading = False
    End Sub

    ''' <summary>
    ''' Linear search by description that keeps the first match. ID 0 means not found, so the caller
    ''' must pass nBinLotID as 0, or an earlier value would be returned as a success.
    ''' </summary>
    Private Function ValidateBinLot(ByVal szBinLot As String, ByRef nBinLotID As Integer, ByRef szErrorMessage As String) As Boolean
        Try
            For Each objBinLot As ComboBoxItem In lstBinLots
                If objBinLot.Description = szBinLot Then
                    nBinLotID = objBinLot.ID
                    Exit For
                End If
            Next
            If nBinLotID = 0 Then
                szErrorMessage = "Bin Lot not found."
                Return False
            End If
            Return True
        Catch ex As Exception
            ' The Catch sets the message and returns the default False.
            szErrorMessage = "ValidateBinLot :" & ex.Message
        End Try
    End Function
End Class
