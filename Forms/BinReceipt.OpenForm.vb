' Part of the bin receipt form that prepares it for display. OpenForm wires any configured
' scanners to ScannerHasFired, refuses to continue when scanner setup or PickGang masterdata is
' missing, then lays out controls for the device type, fills the combos and applies defaults.
' SetDefaults writes material-group defaults into the shared settings and selects the matching
' combo entries. CV30Resize applies a fixed pixel layout for the CV30 device and hides fields that
' layout does not use. The mbFormIsLoading flag is raised for the whole setup and cleared in
' Finally, which then calls RePopulateRoomsBySite whether or not setup succeeded.
Partial Public Class BinReceipt
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region " Controls "

#End Region

#Region " Common Form Routines "

    ''' <summary>
    ''' Every panel gets the same 642x476 size so SwapPanels can show any page in the same area, and
    ''' most other controls get absolute positions. The six envelope fields near the end are instead
    ''' moved 40 pixels up from wherever they currently sit, so each extra call would shift them
    ''' another 40 pixels.
    ''' </summary>
    Private Sub CV30Resize()

        pnlEnvelope.Size = New Size(642, 476)
        pnlScanBins.Size = New Size(642, 476)
        pnlBinDetails.Size = New Size(642, 476)
        pnlBatchedLoads.Size = New Size(642, 476)
        pnlErrorDisplay.Size = New Size(642, 476)
        pnlComments.Size = New Size(642, 476)

        TLabel1.Size = New Size(642, 42)
        TLabel20.Size = New Size(642, 42)

        'Page 1
        TLabel13.Location = New Point(500, 50)
        txtExpectedQuantity.Location = New Point(530, 136)
        btnExpectedQuantityPlus.Location = New Point(480, 204)
        btnExpectedQuantityPlus.Size = New Size(72, 72)
        btnExpectedQuantityPlus.IconPosition = New Point(10, 10)
        btnExpectedQuantityMinus.Location = New Point(556, 204)
        btnExpectedQuantityMinus.Size = New Size(72, 72)
        btnExpectedQuantityMinus.IconPosition = New Point(10, 10)

        btnClose.Location = New Point(8, 358)
        btnClose.Size = New Size(200, 56)
        btnNew.Location = New Point(220, 358)
        btnNew.Size = New Size(200, 56)
        btnNext1.Location = New Point(428, 358)
        btnNext1.Size = New Size(200, 56)
        btnNext1.IconPosition = New Point(160, 10)

        TLabel9.Size = New Size(642, 42)
        ' The run of spaces lines the two words up over the columns of the list below, acting as a
        ' column header.
        TLabel9.Text = " Location                              Summary"
        TLabel8.Location = New Point(256, 254)
        TLabel8.Size = New Size(146, 38)
        TLabel14.Location = New Point(466, 40)
        tlCurrentLots.Location = New Point(466, 72)
        tlCurrentLots.Size = New Size(170, 118)

        prgCurrentBinCount.Location = New Point(6, 144)
        prgCurrentBinCount.Size = New Size(448, 46)
        TLabel10.Location = New Point(6, 196)
        TLabel10.Size = New Size(404, 46)
        TLabel7.Location = New Point(422, 202)
        iwHarvestDate.Location = New Point(422, 244)
        iwHarvestDate.Size = New Size(214, 158)
        TLabel4.Location = New Point(6, 254)
        cmbPickGang.Location = New Point(6, 292)
        TLabel11.Location = New Point(270, 254)
        TLabel11.Size = New Size(120, 38)
        cmbBinType.Location = New Point(270, 292)
        cmbBinType.Size = New Size(140, 42)
        txtScannedBin.Location = New Point(6, 346)
        txtScannedBin.Size = New Size(404, 56)
        btnBack2.Location = New Point(8, 410)
        btnBack2.Size = New Size(312, 56)
        btnNext2.Location = New Point(330, 410)
        btnNext2.Size = New Size(306, 56)

        cmbRoom.Size = New Size(264, 42)
        cmbRow.Location = New Point(286, 86)
        cmbRow.Size = New Size(168, 42)

        TLabel15.Size = New Size(630, 42)
        tlCurerentBins.Size = New Size(630, 250)
        btnDeleteBin.Location = New Point(4, 346)
        btnDeleteBin.Size = New Size(312, 56)
        lblBinCount.Location = New Point(328, 346)
        lblBinCount.Size = New Size(214, 38)

        btnBack4.Location = New Point(6, 410)
        btnBack4.Size = New Size(312, 56)
        btnNext4.Location = New Point(324, 410)
        btnNext4.Size = New Size(312, 56)
        btnNext4.IconPosition = New Point(160, 10)

        TLabel16.Size = New Size(642, 42)
        TLabel17.Size = New Size(312, 42)
        TLabel17.Text = " Bin Lot          End Of MA"
        tlEndOfMA.Size = New Size(312, 208)
        TLabel18.Visible = False
        chkProblemLoad.Location = New Point(6, 306)
        chkProblemLoad.Size = New Size(462, 38)
        TLabel19.Location = New Point(324, 48)
        txtComment.Location = New Point(324, 86)
        txtComment.Size = New Size(310, 206)

        btnBack5.Location = New Point(6, 356)
        btnBack5.Size = New Size(312, 56)
        btnNext5.Location = New Point(324, 356)
        btnNext5.Size = New Size(312, 56)

        TLabel12.Size = New Size(642, 42)
        tlBatchedLoads.Size = New Size(630, 286)
        btnEdit.Location = New Point(6, 346)
        btnEdit.Size = New Size(312, 56)
        btnDelete.Location = New Point(324, 346)
        btnDelete.Size = New Size(312, 56)
        btnBack3.Location = New Point(6, 410)
        btnBack3.Size = New Size(204, 56)
        btnNew3.Location = New Point(218, 410)
        btnNew3.Size = New Size(204, 56)
        btnSend.Location = New Point(432, 410)
        btnSend.Size = New Size(204, 56)

        ' Site, temperature and bin lot inputs are hidden in this layout, so none of them can be
        ' entered on a CV30.
        lblSite.Visible = False
        cmbSite.Visible = False
        TLabel36.Visible = False
        TLabel37.Visible = False
        TLabel39.Visible = False
        txtTempMin.Visible = False
        txtTempAvg.Visible = False
        txtTempMax.Visible = False
        TLabel35.Visible = False
        TLabel19.Text = "Comments"

        TLabel34.Visible = False
        cmbBinLot.Visible = False
        txtTemperature.Visible = False

        TLabel2.Location = New Point(TLabel2.Location.X, TLabel2.Location.Y - 40)
        txtDocketNumber.Location = New Point(txtDocketNumber.Location.X, txtDocketNumber.Location.Y - 40)
        TLabel3.Location = New Point(TLabel3.Location.X, TLabel3.Location.Y - 40)
        cmbTruckCompany.Location = New Point(cmbTruckCompany.Location.X, cmbTruckCompany.Location.Y - 40)
        TLabel6.Location = New Point(TLabel6.Location.X, TLabel6.Location.Y - 40)
        iwReceivedDate.Location = New Point(iwReceivedDate.Location.X, iwReceivedDate.Location.Y - 40)

        ' Puts the first page on top of the other panels that now share its size and position.
        Call pnlEnvelope.BringToFront()

    End Sub

    ''' <summary>
    ''' The timer is stored in mtmr for use elsewhere in the form. Each early Exit Sub skips Show,
    ''' but the Finally block still clears the loading flag and repopulates rooms.
    ''' </summary>
    Public Sub OpenForm(ByRef tmr As Timer)

        Dim ctrl As Control
        Dim sMsg As String = String.Empty
        Dim iCount As Integer = -1

        Try
            ' Kept True until Finally so code that checks this flag can tell setup from user
            ' edits.
            mbFormIsLoading = True

            TPanel1.Visible = False 'to hide them in the designer
            TPanel2.Visible = False

            ' Created at run time and added to the form's own controls, so the CV31 resize loop
            ' below also reaches it.
            txtEdit = New TextBox
            Call Me.Controls.Add(txtEdit)

            mtmr = tmr

            BusinessObjects.Common.SetupScanner()

            ' With no first scanner, a CV31 carries on with no scan handler attached, while any
            ' other device shows the error and stops. When a first scanner exists, the second one
            ' is wired to the same handler too.
            If BusinessObjects.Common.gobjScanner1 Is Nothing Then
                If BusinessObjects.Common.GetDeviceType = "CV31" Then

                Else
                    BusinessObjects.Common.DisplayMessageBox(BusinessObjects.Common.ErrorType.Err, Me, _
                    "No Scanner Set", "Please gointo Application Settings and set up at least 1 Scanner.", BusinessObjects.Common.gobjRFConnection.IsConnected)
                    Exit Sub
                End If
            Else
                If Not BusinessObjects.Common.gobjScanner1 Is Nothing Then
                    AddHandler BusinessObjects.Common.gobjScanner1.OnScan, AddressOf Me.ScannerHasFired
                End If
                If Not BusinessObjects.Common.gobjScanner2 Is Nothing Then
                    AddHandler BusinessObjects.Common.gobjScanner2.OnScan, AddressOf Me.ScannerHasFired
                End If
            End If

            ' The query counts pick gang rows as the test for downloaded masterdata. If the count
            ' cannot be read, sMsg carries the reason into the message box.
            If Not BusinessObjects.Common.GetRecordCount(iCount, "SELECT * FROM PickGang", BusinessObjects.Common.gobjSettings.DatabaseConnectionString, sMsg) Then _
                  BusinessObjects.Common.DisplayMessageBox(BusinessObjects.Common.ErrorType.Err, Me, "Get Masterdata Count", _
                  sMsg, BusinessObjects.Common.gobjRFConnection.IsConnected) : Exit Sub

            ' An empty table closes the form before any layout or combo loading is done.
            If iCount = 0 Then _
                    BusinessObjects.Common.DisplayMessageBox(BusinessObjects.Common.ErrorType.Err, Me _
                    , "No Masterdata", "Bin Receipt Masterdata is required to use this functionality and must be downloaded from TelroVik." _
                    , BusinessObjects.Common.gobjRFConnection.IsConnected) : Me.CloseForm() : Exit Sub

            ' Base size is set before the device-specific layout is applied, and SwapPanels shows
            ' the envelope page first.
            Me.Size = New Drawing.Size(240, 320)

            Me.SwapPanels(Nothing, pnlEnvelope)

            SetupControls()

            If BusinessObjects.Common.GetDeviceType = "CV30" Then
                CV30Resize()
            End If

            ' Only controls directly in Me.Controls are passed to ResizeControl, one at a time.
            If BusinessObjects.Common.GetDeviceType = "CV31" Then
                For Each ctrl In Me.Controls
                    Call BusinessObjects.Common.ResizeControl(ctrl)
                Next
            End If

            ' SetDefaults comes after LoadCombos because it searches the lists behind the combos
            ' for the default IDs.
            LoadCombos()
            SetDefaults()

        Catch ex As Exception

            ' The message is shown and the form stays hidden. Finally still runs before the sub
            ' returns.
            BusinessObjects.Common.DisplayMessageBox(BusinessObjects.Common.ErrorType.Err, Me _
                    , "Open Form Error", ex.Message _
                    , BusinessObjects.Common.gobjRFConnection.IsConnected)
            Exit Sub
        Finally

            mbFormIsLoading = False
            RePopulateRoomsBySite()
        End Try

        ' Reached only when no Exit Sub ran, so a missing scanner, empty masterdata or a setup
        ' error leaves the form hidden.
        Me.Show()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Three lookups by the current material group and site replace the stored defaults in
    ''' gobjSettings, so other code reading them sees the new values.
    ''' </summary>
    Private Sub SetDefaults()

        Dim iCount As Integer

        With BusinessObjects.Common.gobjSettings

            .BinReceiptTruckCompanyDefault = BusinessObjects.Common.GetMaterialGroupTruckCompanyIDIfExists(.CurrentMaterialGroupID, .CurrentSiteID)
            ' Index 0 is the fallback when the default is 0 or less, or when no list item has that
            ' ID.
            cmbTruckCompany.SelectedItemIndex = 0
            If .BinReceiptTruckCompanyDefault > 0 Then
                iCount = 0
                For Each itm As ComboBoxItem In lstTruckingCompany
                    ' iCount is the item's position in lstTruckingCompany. For example, with IDs
                    ' 7, 12 and 30 and a default of 12, the loop stops at index 1. This only
                    ' selects the right entry while the combo holds its items in the same order as
                    ' the list.
                    If itm.ID = .BinReceiptTruckCompanyDefault Then cmbTruckCompany.SelectedItemIndex = iCount : Exit For
                    iCount += 1
                Next
            End If

            .BinReceiptPickGangDefault = BusinessObjects.Common.GetMaterialGroupPickGangIDIfExists(.CurrentMaterialGroupID, .CurrentSiteID)
            cmbPickGang.SelectedItemIndex = 0
            If .BinReceiptPickGangDefault > 0 Then
                iCount = 0
                For Each itm As ComboBoxItem In lstPickGang
                    If itm.ID = .BinReceiptPickGangDefault Then cmbPickGang.SelectedItemIndex = iCount : Exit For
                    iCount += 1
                Next
            End If

            .BinReceiptBinTypeDefault = BusinessObjects.Common.GetMaterialGroupPalletTypeIDIfExists(.CurrentMaterialGroupID, .CurrentSiteID)
            cmbBinType.SelectedItemIndex = 0
            If .BinReceiptBinTypeDefault > 0 Then
                iCount = 0
                For Each itm As ComboBoxItem In lstBinType
                    If itm.ID = .BinReceiptBinTypeDefault Then cmbBinType.SelectedItemIndex = iCount : Exit For
                    iCount += 1
                Next
            End If

            ' The saved expected quantity is shown as text. The plus and minus buttons laid out in
            ' CV30Resize sit beside this box.
            txtExpectedQuantity.Text = .BinReceiptExpectedQuantity

        End With

    End Sub

#End Region

End Class
