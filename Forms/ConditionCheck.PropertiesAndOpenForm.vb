' Sets up the condition check form: wraps its controls and pick lists as typed properties, loads
' the market hold, QC user, defect and sample-size lists from local masterdata, restores any saved
' check, and routes scanner input to the panel on show. OpenForm runs first. It keeps the
' auto-logout timer, hooks both scanners to ScannerHasFired, checks that masterdata exists, fills
' the combos, forces the grid handles, tries LoadExistingConditionCheck and then shows the Source
' panel. SwapPanels records the visible screen in mSelectedIndex, and ScannerHasFired reads that
' field to treat a scan as a source pallet, a donor pallet or nothing. CloseForm unhooks the
' scanners before closing.
Imports BusinessObjects
Imports BusinessObjects.Common
Imports DataAccess
Imports System.Data
Imports System.Linq

Partial Public Class ConditionCheck
    Inherits EvreRex.TransparentControls.TForm

    ''' <summary>
    ''' Backs the QCPin property; after a donor pallet is processed, ScannerHasFired moves focus
    ''' here and selects its text.
    ''' </summary>
    Friend WithEvents txtQCPin As EvreRex.RoundTextBox.RoundTextBox
    Friend WithEvents btnUseLastDonorPallet As EvreRex.TransparentControls.TVistaButton

#Region "Member Variables"
    ''' <summary>
    ''' Timer handed in by OpenForm; ResetAutoLogout restarts it on each scan when auto logout is
    ''' on.
    ''' </summary>
    Private WithEvents mtmr As Timer
#End Region

#Region "Property Wrappers"
    ''' <summary>
    ''' The text-backed wrappers keep no copy of their own, so the text box is the only place the
    ''' value lives and editing the control changes the property.
    ''' </summary>
    Private Property Reference() As String
        Get
            Return txtReference.Text
        End Get
        Set(ByVal value As String)
            txtReference.Text = value
        End Set
    End Property
    Private Property QCPin() As String
        Get
            Return txtQCPin.Text
        End Get
        Set(ByVal value As String)
            txtQCPin.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Picks the Type filter in LoadClassSpecificCombos: 1 when True, 0 when False.
    ''' </summary>
    Private Property IsZespri() As Boolean
        Get
            Return mbIsZespri
        End Get
        Set(ByVal value As Boolean)
            mbIsZespri = value
        End Set
    End Property
    Private Property Result() As Integer
        Get
            Return mnResult
        End Get
        Set(ByVal value As Integer)
            mnResult = value
        End Set
    End Property
    ''' <summary>
    ''' The getter indexes lstMarkets with the combo's selected index, which works because
    ''' LoadCombos binds cmbMarket to that same list in the same order, with the "None" entry at
    ''' index 0.
    ''' </summary>
    Private Property MarketHold() As String
        Get
            Return lstMarkets(cmbMarket.SelectedItemIndex).Description
        End Get
        Set(ByVal value As String)
            ' Selects each index in turn before comparing, so a match leaves the combo on it. With
            ' None, A, B and value "B" it selects 0, 1, 2 and stops at 2. With no match it stays
            ' on the last item.
            Dim I As Integer = 0
            For Each m As ComboBoxItem In lstMarkets
                cmbMarket.SelectedItemIndex = I
                If m.Description = value Then Exit Property
                I += 1
            Next
        End Set
    End Property
    ''' <summary>
    ''' Matches on ID rather than Description; index 0 is the "&lt; SELECT &gt;" entry with ID -1
    ''' that LoadQCCombos adds. The setter walks the list the same way as MarketHold.
    ''' </summary>
    Private Property QCUserID() As Integer
        Get
            Return lstQCUser(cmbQCUser.SelectedItemIndex).ID
        End Get
        Set(ByVal value As Integer)
            Dim I As Integer = 0
            For Each m As ComboBoxItem In lstQCUser
                cmbQCUser.SelectedItemIndex = I
                If m.ID = value Then Exit Property
                I += 1
            Next
        End Set
    End Property
    ''' <summary>
    ''' The defect and sample-size readers are valid only after LoadClassSpecificCombos has filled
    ''' and bound lstDefects and lstSampleSizes.
    ''' </summary>
    Private ReadOnly Property CurrentDefectID() As Integer
        Get
            Return lstDefects(cmbDefect.SelectedItemIndex).ID
        End Get
    End Property
    Private ReadOnly Property CurrentDefectDescription() As String
        Get
            Return lstDefects(cmbDefect.SelectedItemIndex).Description
        End Get
    End Property
    Private ReadOnly Property CurrentDefectQty() As Integer
        Get
            ' CInt throws on empty or non-numeric text, so callers get an exception rather than
            ' zero.
            Return CInt(txtDefectQuantity.Text)
        End Get
    End Property
    Private ReadOnly Property CurrentSampleSize() As Integer
        Get
            ' The number of samples is parsed from the item's Description; the ID only identifies
            ' the masterdata row.
            Return CInt(lstSampleSizes(cmbSampleSize.SelectedItemIndex).Description)
        End Get
    End Property
    Private Property SourcePallet As String
        Get
            Return txtSourcePallet.Text
        End Get
        Set(ByVal value As String)
            txtSourcePallet.Text = value
        End Set
    End Property
    Private Property DonorPallet As String
        Get
            Return txtDonorPallet.Text
        End Get
        Set(ByVal value As String)
            txtDonorPallet.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the row at the grid's current index in its bound DataTable, so the grid must be
    ''' bound to a DataTable and have a current row.
    ''' </summary>
    Private ReadOnly Property SourceGrowerLine As DataRow
        Get
            Return DirectCast(grdSourcePalletLines.DataSource, DataTable).Rows(grdSourcePalletLines.CurrentRowIndex)
        End Get
    End Property
    Private ReadOnly Property DonorGrowerLine As DataRow
        Get
            Return DirectCast(grdDonorPalletLines.DataSource, DataTable).Rows(grdDonorPalletLines.CurrentRowIndex)
        End Get
    End Property
#End Region


#Region "Methods"

    ''' <summary>
    ''' The timer is only stored. Each early exit leaves the form unshown, while the Finally block
    ''' still restores the cursor and clears mbFormIsLoading.
    ''' </summary>
    Public Sub OpenForm(ByRef tmr As Timer)
        Dim nCount As Integer = -1
        Dim szErrorMessage As String = String.Empty
        Try
            mtmr = tmr

            Common.SetupScanner()
            ' Switches the summary list to owner-drawn items of fixed height.
            DirectCast(lstSummary, OpenNETCF.Windows.Forms.OwnerDrawnList).DrawMode = OpenNETCF.Windows.Forms.DrawMode.OwnerDrawFixed

            mszGuid = Guid.NewGuid.ToString

            ' Without a first scanner the form stops here, before any handler is attached.
            If gobjScanner1 Is Nothing Then
                DisplayMessageBox(ErrorType.Critical, Me, "No Scanner Set", "Please gointo Application Settings and set up at least 1 Scanner.", gobjRFConnection.IsConnected)
                Exit Sub
            End If

            ' Both scanners feed the same handler, so a scan from either device is handled the
            ' same way.
            If gobjScanner1 IsNot Nothing Then
                AddHandler gobjScanner1.OnScan, AddressOf ScannerHasFired
            End If

            If gobjScanner2 IsNot Nothing Then
                AddHandler gobjScanner2.OnScan, AddressOf ScannerHasFired
            End If

            ' The MarketHold row count shows whether masterdata has been downloaded. A failed
            ' query only reports the error, while zero rows also calls CloseForm, which removes
            ' the scan handlers just attached.
            If Not Common.GetRecordCount(nCount, "SELECT * FROM MarketHold", gobjSettings.DatabaseConnectionString, szErrorMessage) Then
                DisplayMessageBox(ErrorType.Critical, Me, "Get Masterdata Count", szErrorMessage, gobjRFConnection.IsConnected)
                Exit Sub
            ElseIf nCount = 0 Then
                DisplayMessageBox(ErrorType.Critical, Me, "No Masterdata", "Condition Check Masterdata is required to use this functionality and must be downloaded from TelroVik. ", gobjRFConnection.IsConnected)
                CloseForm()
                Exit Sub
            End If

            ' Must run before the restore, which reselects items by walking lstMarkets and
            ' lstQCUser.
            LoadCombos()
            ' The grids take a current row only once they have their windows.
            grdSourcePalletLines.Handle.ToInt32()
            grdDonorPalletLines.Handle.ToInt32()

            ' False with a message is a failure and the form is not shown. False with an empty
            ' message removes the saved grower-line XML files, and the form is then shown with an
            ' empty Source screen.
            If Not LoadExistingConditionCheck(szErrorMessage) Then
                If szErrorMessage.Length > 0 Then
                    DisplayMessageBox(ErrorType.Critical, Me, "LoadExistingConditionCheck Error", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                Else
                    RemoveGrowerLineXMLFiles()
                End If
            End If
            ' Showing the Source panel first also sets mSelectedIndex, so the first scan is taken
            ' as the source pallet.
            SwapPanels(Screens.Source)
            Show()

        Catch ex As Exception
            DisplayMessageBox(ErrorType.Critical, Me, "OpenForm", ex.Message, gobjRFConnection.IsConnected)
        Finally
            Cursor.Current = Cursors.Default
            ' Cleared in Finally so it is False after every path, including errors.
            mbFormIsLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' Restores a saved check from ConditionCheckHeader: header fields, the source grid from
    ''' CCSGLines.xml, the donor grid from CCDGLines.xml, and the market, QC user and sample-size
    ''' selections. It returns True on success and False with szErrorMessage set on failure.
    ''' </summary>
    Private Function LoadExistingConditionCheck(ByRef szErrorMessage As String) As Boolean
        Dim oAccess As AccessMyData = Nothing
        Dim ds As New DataSet("Data")
        Dim dt As New DataTable("SourcePallet")
        Dim szTablename As String = String.Empty
        Dim nGrowerLine As Integer = 0

        Try
            Cursor.Current = Cursors.WaitCursor
            oAccess = New AccessMyData(gobjSettings.DatabaseConnectionString)
            dt.Columns.Add("ReferenceNumber")
            dt.Columns.Add("PalletNumber")
            dt.Columns.Add("PackRun")
            dt.Columns.Add("IsZespri")
            dt.Columns.Add("MarketHold")
            dt.Columns.Add("DonorPallet")
            dt.Columns.Add("DonorPackRun")
            dt.Columns.Add("SourceMaterialString")
            dt.Columns.Add("DonorMaterialString")
            dt.Columns.Add("QCPinID")
            dt.Columns.Add("SampleSizeID")
            szTablename = "SELECT ReferenceNumber, PalletNumber, PackRun, IsZespri, MarketHold, DonorPallet, DonorPackRun, SourceMaterialString, DonorMaterialString, QCPinID, SampleSizeID  FROM ConditionCheckHeader"
            ' A failed read with no message counts as nothing to restore and returns True with
            ' every field left as it was.
            If Not oAccess.OpenRecord(szTablename, dt, szErrorMessage) Then
                If szErrorMessage.Length = 0 Then
                    Return True
                End If
                Return False
            End If
            If dt.Rows.Count > 0 Then
                ' Only the first header row is used.
                DisplayMessageBox(ErrorType.Critical, Me, "Load Existing Record", "Loading existing Condition Check", gobjRFConnection.IsConnected)
                Reference = CStr(dt.Rows(0)("ReferenceNumber"))
                SourcePallet = CStr(dt.Rows(0)("PalletNumber"))
                IsZespri = CBool(dt.Rows(0)("IsZespri"))
                lblMaterialString1.Text = CStr(dt.Rows(0)("SourceMaterialString"))

                ' Reselects the stored market by Description, using the same walk as the
                ' MarketHold setter.
                Dim nindex As Integer = 0
                For Each market As ComboBoxItem In lstMarkets
                    cmbMarket.SelectedItemIndex = nindex
                    If market.Description = dt.Rows(0)("MarketHold") Then Exit For
                    nindex += 1
                Next

                ' The source lines come from the first table of the XML file in permanent memory.
                ' The row whose PackRun equals the header's PackRun becomes current; a match in
                ' the third row gives nGrowerLine = 2.
                ds.ReadXml(Common.GetPermanentMemoryPath & "\CCSGLines.xml")
                Common.FormatGrid(ds.Tables(0), grdSourcePalletLines)
                grdSourcePalletLines.DataSource = ds.Tables(0)
                For Each dr As DataRow In CType(grdSourcePalletLines.DataSource, DataTable).Rows
                    If dt.Rows(0)("PackRun") = dr("PackRun") Then
                        grdSourcePalletLines.CurrentRowIndex = nGrowerLine
                        Exit For
                    Else
                        nGrowerLine += 1
                    End If
                Next
                grdSourcePalletLines.Select(nGrowerLine)

                'Donor
                Try
                    ' Clearing the tables makes the donor file's table ds.Tables(0) instead of a
                    ' second table after the source lines.
                    ds.Tables.Clear()
                    ds.ReadXml(Common.GetPermanentMemoryPath & "\CCDGLines.xml")
                    DonorPallet = CStr(dt.Rows(0)("DonorPallet"))
                    ' Keeps the restored donor pallet and, below, its matching pack run in the
                    ' form's last-donor fields.
                    mszLastDonorPallet = DonorPallet
                    lblMaterialString4.Text = CStr(dt.Rows(0)("DonorMaterialString"))
                    Common.FormatGrid(ds.Tables(0), grdDonorPalletLines)
                    grdDonorPalletLines.DataSource = ds.Tables(0)

                    ' The counter restarts because it still holds the source grid's position.
                    nGrowerLine = 0
                    For Each dr As DataRow In CType(grdDonorPalletLines.DataSource, DataTable).Rows
                        If dt.Rows(0)("DonorPackRun") = dr("PackRun") Then
                            mszLastDonorPackRun = CStr(dr("PackRun"))
                            grdDonorPalletLines.CurrentRowIndex = nGrowerLine
                            Exit For
                        Else
                            nGrowerLine += 1
                        End If
                    Next
                    grdDonorPalletLines.Select(nGrowerLine)

                Catch ex As Exception

                End Try
            End If

            ' Reselects the QC user by ID from the stored QCPinID.
            Dim nQCUser As Integer = 0
            For Each quser As ComboBoxItem In lstQCUser
                cmbQCUser.SelectedItemIndex = nQCUser
                If quser.ID = dt.Rows(0)("QCPinID") Then Exit For
                nQCUser += 1
            Next
            ' IsZespri must be set before LoadClassSpecificCombos, because it chooses which Type
            ' of defects and sample sizes is loaded.
            IsZespri = CBool(dt.Rows(0)("IsZespri"))

            ' On failure the function returns False, with the message left by
            ' LoadClassSpecificCombos.
            If Not LoadClassSpecificCombos(szErrorMessage) Then
                Exit Function
            End If
            ' Reselects the stored sample size by ID. This overrides the default sample size that
            ' LoadClassSpecificCombos may have chosen.
            Dim nSampleSize As Integer = 0
            For Each ss As ComboBoxItem In lstSampleSizes
                cmbSampleSize.SelectedItemIndex = nSampleSize
                If ss.ID = dt.Rows(0)("SampleSizeID") Then Exit For
                nSampleSize += 1
            Next
            ' Lets the user move on from the restored source screen.
            btnNext1.Enabled = True

            Return True

        Catch ex As Exception
            szErrorMessage = "LoadExistingConditionCheck :" & ex.Message
        Finally
            Cursor.Current = Cursors.Default
            ' The data access object is created at the start of the Try, and the Finally block
            ' disposes it on every path.
            oAccess.Dispose()
            oAccess = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds lstMarkets with a "None" entry (ID -1) first and then the MarketHold masterdata,
    ''' binds cmbMarket to it, and then loads the QC user combo.
    ''' </summary>
    Private Sub LoadCombos()
        Dim dt As DataTable
        Dim cbItem As ComboBoxItem
        Dim szErrorMessage As String = String.Empty

        cbItem = New ComboBoxItem
        cbItem.ID = -1
        cbItem.Description = "None"
        lstMarkets.Add(cbItem)

        ' Runs a single pass. The enum name supplies both the table name and the ID column, for
        ' example "MarketHold" and "MarketHoldID".
        For nCount = Masterdata.MarketHold To Masterdata.MarketHold

            dt = New DataTable(CType(nCount, Masterdata).ToString)
            dt.Columns.Add(CType(nCount, Masterdata).ToString & "ID", Type.GetType("System.String"))
            dt.Columns.Add("Description", Type.GetType("System.String"))

            ' On failure it leaves without binding cmbMarket and without loading the QC combo.
            If Not GetMasterdata(dt, gobjSettings.DatabaseConnectionString, szErrorMessage, "") Then
                Exit Sub
            End If

            For Each dr As DataRow In dt.Rows
                cbItem = New ComboBoxItem
                cbItem.ID = CInt(dr(CType(nCount, Masterdata).ToString & "ID"))
                ' Descriptions are cut to 13 characters, so "ABCDEFGHIJKLMNOP" is stored as
                ' "ABCDEFGHIJKLM". MarketHold reads and matches against this shortened text.
                If Len(dr("Description")) > 13 Then
                    cbItem.Description = Mid(CStr(dr("Description")), 1, 13)
                Else
                    cbItem.Description = CStr(dr("Description"))
                End If

                Select Case CType(nCount, Masterdata).ToString
                    Case Masterdata.MarketHold.ToString
                        lstMarkets.Add(cbItem)
                End Select
            Next
        Next
        cmbMarket.DataSource = lstMarkets
        cmbMarket.SelectedItemIndex = 0

        ' A QC list failure only warns, so the form still opens.
        If Not LoadQCCombos(szErrorMessage) Then
            DisplayMessageBox(ErrorType.Warning, Me, "LoadQCCombos", szErrorMessage, gobjRFConnection.IsConnected)
        End If

    End Sub

    ''' <summary>
    ''' Puts the "&lt; SELECT &gt;" placeholder (ID -1) at index 0, adds QCPin rows and binds
    ''' cmbQCUser at index 0. It returns True on success and False when GetMasterdata fails or an
    ''' exception occurs, with the message in szErrorMessage.
    ''' </summary>
    Private Function LoadQCCombos(ByRef szErrorMessage As String) As Boolean
        Dim dt As New DataTable("Data")
        Dim szTableName As String = String.Empty

        Try
            Dim cbItem As New ComboBoxItem
            cbItem.ID = -1
            cbItem.Description = "< SELECT >"
            lstQCUser.Add(cbItem)

            dt = New DataTable("QCPin")
            ' The column name comes from the table name, giving "QCPinID" to match the query.
            dt.Columns.Add(dt.TableName.ToString & "ID", Type.GetType("System.String"))
            dt.Columns.Add("Description", Type.GetType("System.String"))
            szTableName = "SELECT QCPinID, Description FROM QCPin"

            If Not GetMasterdata(dt, gobjSettings.DatabaseConnectionString, szErrorMessage, szTableName) Then
                Exit Function
            End If
            For Each dr As DataRow In dt.Rows
                cbItem = New ComboBoxItem
                cbItem.ID = CInt(dr(dt.TableName.ToString & "ID"))
                cbItem.Description = CStr(dr("Description"))
                lstQCUser.Add(cbItem)
            Next
            cmbQCUser.DataSource = lstQCUser
            cmbQCUser.SelectedItemIndex = 0

            Return True

        Catch ex As Exception
            szErrorMessage = "LoadQCCombos :" & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Fills defects and sample sizes for the current IsZespri value. An exception returns False
    ''' with its message in szErrorMessage.
    ''' </summary>
    Private Function LoadClassSpecificCombos(ByRef szErrorMessage As String) As Boolean
        'Normally LoadClassSpecificCombos() is called when the donor is scanned, but in this instance we need them populated before that happens.
        Dim dt As New DataTable("Data")
        ' Appended to the WHERE clause: 1 when IsZespri is True, 0 otherwise.
        Dim nType As Integer
        Dim szTableName As String = String.Empty

        nType = 0
        Try
            If IsZespri() Then
                nType = 1
            End If
            ' When both lists already hold items it returns at once without requerying, so the
            ' current IsZespri value is not reapplied. Otherwise both lists are cleared so a
            ' partial earlier fill is not duplicated.
            If lstDefects.Count > 0 And lstSampleSizes.Count > 0 Then
                Return True
            Else
                lstDefects.Clear()
                lstSampleSizes.Clear()
            End If
            ' Covers the enum values from Defect through SampleSize; the Select Case sets a query
            ' only for those two.
            For nCount = Masterdata.Defect To Masterdata.SampleSize
                Dim cbItem As ComboBoxItem

                dt = New DataTable(CType(nCount, Masterdata).ToString)
                dt.Columns.Add(CType(nCount, Masterdata).ToString & "ID", Type.GetType("System.String"))
                dt.Columns.Add("Description", Type.GetType("System.String"))
                dt.Columns.Add("Type", Type.GetType("System.String"))

                Select Case CType(nCount, Masterdata)
                    Case Masterdata.Defect
                        szTableName = "SELECT DefectID, Description, Type FROM Defect WHERE Type = " & nType
                    Case Masterdata.SampleSize
                        szTableName = "SELECT SampleSizeID, Description, Type FROM SampleSize WHERE Type = " & nType
                End Select

                ' A masterdata failure returns False with GetMasterdata's message.
                If Not GetMasterdata(dt, gobjSettings.DatabaseConnectionString, szErrorMessage, szTableName) Then
                    Exit Function
                End If
                For Each dr As DataRow In dt.Rows
                    cbItem = New ComboBoxItem
                    cbItem.ID = CInt(dr(CType(nCount, Masterdata).ToString & "ID"))
                    cbItem.Description = CStr(dr("Description"))

                    Select Case CType(nCount, Masterdata).ToString
                        Case Masterdata.Defect.ToString
                            lstDefects.Add(cbItem)
                        Case Masterdata.SampleSize.ToString
                            lstSampleSizes.Add(cbItem)
                    End Select
                Next
            Next
            ' The same lists are refilled for each check; the combos reload them only when unbound first.
            cmbDefect.DataSource = Nothing
            cmbDefect.DataSource = lstDefects
            cmbDefect.SelectedItemIndex = 0

            cmbSampleSize.DataSource = Nothing
            cmbSampleSize.DataSource = lstSampleSizes
            ' A setting above -1 is a preferred sample size ID, chosen by walking the list; if no
            ' ID matches, the last item stays selected. A setting of -1 selects the first item.
            If IsZespri Then
                If gobjSettings.ConditionCheckingStickeySampleSizeZespriID > -1 Then
                    Dim nSampleSize As Integer = 0
                    For Each ss As ComboBoxItem In lstSampleSizes
                        cmbSampleSize.SelectedItemIndex = nSampleSize
                        If ss.ID = gobjSettings.ConditionCheckingStickeySampleSizeZespriID Then Exit For
                        nSampleSize += 1
                    Next
                Else
                    cmbSampleSize.SelectedItemIndex = 0
                End If
            Else
                If gobjSettings.ConditionCheckingStickeySampleSizeNonZespriID > -1 Then
                    Dim nSampleSize As Integer = 0
                    For Each ss As ComboBoxItem In lstSampleSizes
                        cmbSampleSize.SelectedItemIndex = nSampleSize
                        If ss.ID = gobjSettings.ConditionCheckingStickeySampleSizeNonZespriID Then Exit For
                        nSampleSize += 1
                    Next
                Else
                    cmbSampleSize.SelectedItemIndex = 0
                End If
            End If

            Return True

        Catch ex As Exception
            szErrorMessage = "LoadClassSpecificCombos :" & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Stores the screen in mSelectedIndex for ScannerHasFired. Source and Donor get an empty
    ''' MainMenu and the other screens get none, and the chosen panel is moved to the origin and
    ''' brought to the front. An exception shows a warning and returns False.
    ''' </summary>
    Private Function SwapPanels(ByVal eScreen As Screens) As Boolean
        Dim szErrorMessage As String = String.Empty

        Try
            mSelectedIndex = eScreen
            Menu = Nothing
            Select Case eScreen
                Case Screens.Source
                    Menu = New MainMenu
                    pnlSource.Location = New Point(0, 0)
                    pnlSource.BringToFront()
                Case Screens.Defects
                    Menu = Nothing
                    pnlDefects.Location = New Point(0, 0)
                    pnlDefects.BringToFront()
                Case Screens.Summary
                    Menu = Nothing
                    pnlSummary.Location = New Point(0, 0)
                    pnlSummary.BringToFront()
                Case Screens.Donor
                    Menu = New MainMenu
                    pnlDonor.Location = New Point(0, 0)
                    pnlDonor.BringToFront()
            End Select
            Return True

        Catch ex As Exception
            DisplayMessageBox(ErrorType.Warning, Me, "SwapPanels", ex.Message, gobjRFConnection.IsConnected)
        End Try
    End Function

    ''' <summary>
    ''' Switching the timer off and on again restarts its countdown from the full interval.
    ''' </summary>
    Private Sub ResetAutoLogout()

        If gobjSettings.AutoLogout Then
            mtmr.Enabled = False
            mtmr.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Removes the same handlers OpenForm added, so the scanners stop calling into the form once it
    ''' is closed.
    ''' </summary>
    Private Sub CloseForm()

        If gobjScanner1 IsNot Nothing Then
            RemoveHandler gobjScanner1.OnScan, AddressOf ScannerHasFired
        End If

        If gobjScanner2 IsNot Nothing Then
            RemoveHandler gobjScanner2.OnScan, AddressOf ScannerHasFired
        End If

        UnSetupScanner()
        Close()
    End Sub

    Public Sub ScannerHasFired(ByVal szScan As String)
        Dim szErrorMessage As String = ""

        Try
            ResetAutoLogout()
            ' A 20-character scan keeps characters 13 to 20, so "12345678901234567890" becomes
            ' "34567890". Scans of any other length are used as they are.
            If szScan.Length = 20 Then
                szScan = Mid(szScan, 13, 8)
            End If
            ' Scans on the Defects and Summary screens are ignored.
            Select Case mSelectedIndex
                Case Screens.Source
                    SourcePallet = szScan
                    If Not ProcessPallet(PalletType.Source, SourcePallet, szErrorMessage) Then
                        DisplayMessageBox(ErrorType.Critical, Me, "Source Pallet Error", szErrorMessage, gobjRFConnection.IsConnected)
                        Exit Sub
                    End If

                Case Screens.Defects

                Case Screens.Donor
                    ' On the donor screen, a scan starting with the QC pin prefix is dropped
                    ' rather than taken as a pallet; with prefix "QC", a scan of "QC1234" exits
                    ' here. An empty prefix turns this check off.
                    If gobjSettings.CCQCPinPrefix.Length > 0 AndAlso Mid(szScan, 1, gobjSettings.CCQCPinPrefix.Length) = gobjSettings.CCQCPinPrefix Then
                        Exit Sub
                    End If

                    DonorPallet = szScan
                    If Not ProcessPallet(PalletType.Donor, DonorPallet, szErrorMessage) Then
                        DisplayMessageBox(ErrorType.Critical, Me, "Donor Pallet Error", szErrorMessage, gobjRFConnection.IsConnected)
                        Exit Sub
                    End If
                    ' Selecting the text lets the next entry replace whatever is in the QC pin
                    ' box.
                    txtQCPin.Focus()
                    txtQCPin.SelectAll()

                Case Screens.Summary

            End Select
        Catch ex As Exception
            DisplayMessageBox(ErrorType.Critical, Me, "Exception", ex.Message, gobjRFConnection.IsConnected)
        End Try
    End Sub

#End Region

End Class
