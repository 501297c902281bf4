' Fills the receipt form's row and production-area combos from master-data queries, sets date
' wheels and envelope controls from a loaded receipt, validates the envelope panel and its three
' temperatures, and moves the user between panels. The working receipt is held in mobjReceipt.
' OpenReceipt loads it by docket number and can call PopulateReceiptPanel, which raises
' mbFormIsLoading while it sets controls so LoadProductAreaByBunLotID skips its database work.
' After a load is deleted, mobjReceipt is reopened or cleared so it keeps matching the form's
' docket, and bin deletions are mirrored into its Bins collection.
Imports EvreRex
Imports BusinessObjects
Imports DataAccess
Imports System.Collections.Generic
Imports Atomic.XMLConverter

Partial Public Class BinReceipt
    Inherits Form

    ''' <summary>
    ''' Rebuilds lstLocationRow for the room selected in cmbRoom and binds it to cmbRow. Index 0
    ''' always holds a "&lt; None &gt;" placeholder with ID -1, so query rows start at index 1 and
    ''' combo index n maps to lstLocationRow(n). Exceptions are rethrown to the caller.
    ''' </summary>
    Private Sub LoadLocationRowComboBasedUponRoom()

        Dim dt As DataTable
        Dim locationRow As ComboBoxItem
        Dim szErrorMessage As String = String.Empty
        Dim szSQL As String = String.Empty

        Try

            lstLocationRow = New List(Of ComboBoxItem)

            locationRow = New ComboBoxItem()
            locationRow.ID = -1
            locationRow.Description = "< None >"

            lstLocationRow.Add(locationRow)


            dt = New DataTable("Row")
            dt.Columns.Add("RowID", Type.GetType("System.String"))
            dt.Columns.Add("Description", Type.GetType("System.String"))

            ' The room ID is read from lstSiteFilteredRooms, the list cmbRoom is bound to, at the
            ' combo's selected index.
            szSQL = "SELECT Row.RowID, Row.Description " & _
                    "FROM Row " & _
                    "LEFT OUTER JOIN Room ON Row.RoomID = Room.RoomID " & _
                    "WHERE Room.RoomID =" & lstSiteFilteredRooms(cmbRoom.SelectedItemIndex).ID

            ' If the query fails, cmbRow is still bound to a list holding only the placeholder,
            ' and the placeholder is selected, so rows from a previously chosen room do not stay
            ' in the combo.
            If Not GetMasterdata(dt, gobjSettings.DatabaseConnectionString, szErrorMessage, szSQL) Then

                cmbRow.DataSource = lstLocationRow
                cmbRow.SelectedItemIndex = 0
                cmbRow.Invalidate()

                Exit Sub

            End If

            'loop through row and create a combobox item object for each row
            For Each dtRow As DataRow In dt.Rows
                locationRow = New ComboBoxItem()
                locationRow.ID = dtRow("RowID")
                locationRow.Description = MeasureString(cmbRow, dtRow("Description"))
                ' Each item is stamped with the room it was loaded for, so the room can be read
                ' back from whichever row is selected.
                locationRow.RoomID = lstSiteFilteredRooms(cmbRoom.SelectedItemIndex).ID

                lstLocationRow.Add(locationRow)
            Next


            cmbRow.DataSource = lstLocationRow
            cmbRow.Invalidate()


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Builds the production-area list shown in cmbPickBlock from the bin lot typed in txtBinLot.
    ''' The bin lot's type IDs, looked up for the current produce, become an OR filter on
    ''' ProductionArea.Type. The list starts with a "--" placeholder of ID -1 ahead of the query
    ''' rows. Exceptions are rethrown.
    ''' </summary>
    Private Sub LoadProductAreaByBunLotID()

        Dim dt As DataTable
        Dim prodArea As ComboBoxItem
        Dim szErrorMessage As String = String.Empty
        Dim szSQL As String = String.Empty
        Dim lstBinLotType As New List(Of Integer)

        Try

            ' While PopulateReceiptPanel is filling controls, mbFormIsLoading is True, and the
            ' method only selects the first pick block and returns without querying.
            If mbFormIsLoading Then

                cmbPickBlock.SelectedItemIndex = 0

                Exit Sub

            End If

            ' A failed lookup shows the message and leaves cmbPickBlock bound to the list it
            ' already had.
            If Not GetBinLotIDByBinLot(txtBinLot.Text, lstBinLotType, gobjSettings.CurrentProduceID, gobjSettings.DatabaseConnectionString, szErrorMessage) Then

                DisplayMessageBox(ErrorType.Error, Me, "Bin Lot Error", szErrorMessage, False)
                Exit Sub

            End If


            lstProductionArea = New List(Of ComboBoxItem)

            prodArea = New ComboBoxItem()
            prodArea.ID = -1
            prodArea.Description = "--"

            lstProductionArea.Add(prodArea)

            dt = New DataTable("ProductionArea")
            dt.Columns.Add("ProductionAreaID", Type.GetType("System.String"))
            dt.Columns.Add("Description", Type.GetType("System.String"))
            dt.Columns.Add("Type", Type.GetType("System.String"))

            ' Each type appends "Type =n OR ", and the last four characters, the trailing " OR ",
            ' are then cut. For types 2 and 5 the text becomes "... WHERE Type =2 OR Type =5 OR ",
            ' and after trimming it ends at "Type =5".
            szSQL = "SELECT * FROM ProductionArea WHERE "

            For Each j As Integer In lstBinLotType
                szSQL = String.Concat(szSQL, "Type =", j.ToString, " OR ")
            Next

            szSQL = Mid(szSQL, 1, szSQL.Length - 4)

            ' On query failure the new list is discarded and the combo keeps its previous data
            ' source.
            If Not GetMasterdata(dt, gobjSettings.DatabaseConnectionString, szErrorMessage, szSQL) Then

                cmbPickBlock.Invalidate()
                Exit Sub

            End If


            'loop through production areas and create a combobox item object for each production area
            For Each dtRow As DataRow In dt.Rows
                prodArea = New ComboBoxItem()
                prodArea.ID = dtRow("ProductionAreaID")
                prodArea.Description = MeasureString(cmbPickBlock, dtRow("Description"))

                lstProductionArea.Add(prodArea)
            Next

            cmbPickBlock.DataSource = lstProductionArea
            cmbPickBlock.Invalidate()


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Positions the Month and Day cylinders of a date wheel from one-based values, so each
    ''' cylinder ends on index nMonth - 1 or nDay - 1; month 3, for example, selects index 2. Every
    ''' index before the match is selected in turn on the way. If the value is not below the
    ''' cylinder's item count, no match occurs and the last index stays selected. Cylinders with
    ''' other names are ignored, and errors are shown in a message box rather than thrown.
    ''' </summary>
    Private Sub SetDatesToToday(ByVal nMonth As Integer, _
                                ByVal nDay As Integer, _
                                ByVal iw As iWheel.iWheel)

        Try

            For Each cylinder As iWheel.Cylinder In iw.Cylinders

                Select Case cylinder.Name
                    Case "Month"
                        For i As Integer = 0 To cylinder.Items - 1

                            cylinder.SelectedIndex = i

                            If i = nMonth Then
                                cylinder.SelectedIndex = i - 1
                                Exit For
                            End If
                        Next
                    Case "Day"
                        For i As Integer = 0 To cylinder.Items - 1

                            cylinder.SelectedIndex = i

                            If i = nDay Then
                                cylinder.SelectedIndex = i - 1
                                Exit For
                            End If
                        Next
                End Select

            Next

        Catch ex As Exception
            DisplayMessageBox(ErrorType.Error, Me, "Set Dates To Today", ex.Message, gobjRFConnection.IsConnected)
        End Try

    End Sub

    ''' <summary>
    ''' Closing goes through CloseForm so the scanner handlers are detached first.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        CloseForm()

    End Sub

    ''' <summary>
    ''' Tears down the scanner and detaches ScannerHasFired from each scanner object that exists
    ''' before the form closes, so a later scan is not routed into this closed form.
    ''' </summary>
    Private Sub CloseForm()

        UnSetupScanner()

        If Not gobjScanner1 Is Nothing Then RemoveHandler gobjScanner1.OnScan, AddressOf ScannerHasFired
        If Not gobjScanner2 Is Nothing Then RemoveHandler gobjScanner2.OnScan, AddressOf ScannerHasFired

        Me.Close()

    End Sub

    ''' <summary>
    ''' Reads and writes chkProblemLoad directly, so setting this property is the same as ticking
    ''' the checkbox.
    ''' </summary>
    Private Property ProblemLoad() As Boolean
        Get
            Return chkProblemLoad.Checked
        End Get
        Set(ByVal value As Boolean)
            chkProblemLoad.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Forward navigation through the panels: envelope, scan bins, bin details, comments, then
    ''' batched loads. Each press calls ResetAutoLogon and then swaps from the current panel to the
    ''' next through SwapPanels, stopping when SwapPanels returns False.
    ''' </summary>
    Private Sub btnNext1_Click(ByVal sender As System.Object, _
                               ByVal e As EventArgs) _
                               Handles btnNext1.Click, btnNext2.Click, btnNext4.Click, btnNext5.Click

        Dim szErrorMessage As String = ""
        ResetAutoLogon()

        ' The branch is chosen by the sender's Name, so renaming a button changes which case runs.
        Select Case CType(sender, TransparentControls.TVistaButton).Name

            Case "btnNext1"
                If Not SwapPanels(pnlEnvelope, pnlScanBins) Then Exit Sub

            Case "btnNext2"
                If Not SwapPanels(pnlScanBins, pnlBinDetails) Then Exit Sub

            Case "btnNext3"
                If Not SwapPanels(pnlBatchedLoads, pnlErrorDisplay) Then Exit Sub

            Case "btnNext4"
                If Not SwapPanels(pnlBinDetails, pnlComments) Then Exit Sub

            Case "btnNext5"
                If Not SwapPanels(pnlComments, pnlBatchedLoads) Then Exit Sub

        End Select

    End Sub

    ''' <summary>
    ''' Checks the required fields of the envelope panel and returns True without checks for any
    ''' other panel name. It stops at the first problem, returning False with a user-facing message
    ''' in szErrorMessage.
    ''' </summary>
    Private Function FormIsValid(ByVal pnlPanel As TransparentControls.TPanel, _
                                 ByRef szErrorMessage As String) As Boolean

        'verify some fields have some value


        Select Case pnlPanel.Name

            Case "pnlEnvelope"
                ' The docket number must be 1 to 50 characters, and an expected quantity must be
                ' present before any temperature is checked.
                If Me.txtDocketNumber.Text.Length = 0 Then
                    szErrorMessage = "Please enter a Docket Number."

                    Return False

                ElseIf Me.txtDocketNumber.Text.Length > 50 Then

                    szErrorMessage = "Please enter a valid Docket Number."

                    Return False

                ElseIf Me.txtExpectedQuantity.Text.Length = 0 Then

                    szErrorMessage = "Please enter an Expected Qunatity."

                    Return False

                ElseIf txtTempMin.Text.Length > 0 Then
                    If Not IsNumeric(txtTempMin.Text) Then
                        szErrorMessage = "Please enter a valid Temp Min. value."
                        Return False
                    ElseIf CDec(txtTempMin.Text) < 0 Or CDec(txtTempMin.Text) > 40 Then
                        szErrorMessage = "Please enter a valid Temp Min. value."
                        Return False
                    ElseIf Not TempValidation(szErrorMessage) Then
                        Return False
                    ElseIf txtTempMax.Text.Length = 0 Then
                        szErrorMessage = "Max Temp. is required."
                        Return False
                    ElseIf txtTempAvg.Text.Length = 0 Then
                        szErrorMessage = "Avg. Temp. is required."
                        Return False

                    End If
                End If

                'if we add other temps in the future just copy paste these if to the other temps

                If txtTempMax.Text.Length > 0 Then
                    If Not IsNumeric(txtTempMax.Text) Then
                        szErrorMessage = "Please enter a valid Temp Max. value."
                        Return False
                    ElseIf CDec(txtTempMax.Text) < 0 Or CDec(txtTempMax.Text) > 40 Then
                        szErrorMessage = "Please enter a valid Temp Max. value."
                        Return False
                    ElseIf Not TempValidation(szErrorMessage) Then
                        Return False
                    ElseIf txtTempMin.Text.Length = 0 Then
                        szErrorMessage = "Min Temp. is required."
                        Return False
                    ElseIf txtTempAvg.Text.Length = 0 Then
                        szErrorMessage = "Avg. Temp. is required."
                        Return False

                    End If
                End If

                If txtTempAvg.Text.Length > 0 Then
                    If Not IsNumeric(txtTempAvg.Text) Then
                        szErrorMessage = "Please enter a valid Temp Avg. value."
                        Return False
                    ElseIf CDec(txtTempAvg.Text) < 0 Or CDec(txtTempAvg.Text) > 40 Then
                        szErrorMessage = "Please enter a valid Temp Avg. value."
                        Return False
                    ElseIf Not TempValidation(szErrorMessage) Then
                        Return False
                    ElseIf txtTempMin.Text.Length = 0 Then
                        szErrorMessage = "Min Temp. is required."
                        Return False
                    ElseIf txtTempMax.Text.Length = 0 Then
                        szErrorMessage = "Max. Temp. is required."
                        Return False

                    End If
                End If

            Case Else

        End Select

        Return True

    End Function

    ''' <summary>
    ''' Cross-checks the TempMin, TempMax and TempAvg strings. A value equal to "0" counts as not
    ''' entered and is left out of every comparison, so min "0" with max "5" passes. Otherwise it
    ''' requires min ≤ avg ≤ max using Val and returns the first broken rule's message; min 15 with
    ''' max 10 gives "Minimum cannot be greater than Maximum!". Equal values pass because only
    ''' strict inequalities fail.
    ''' </summary>
    Private Function TempValidation(ByRef szErrorMessage As String) As Boolean

        Dim CheckTempMin As Boolean = False
        Dim CheckTempMax As Boolean = False
        Dim CheckTempAvg As Boolean = False

        If TempMin <> "0" Then
            CheckTempMin = True
        End If
        If TempMax <> "0" Then
            CheckTempMax = True
        End If
        If TempAvg <> "0" Then
            CheckTempAvg = True
        End If

        'this validates that TempMin is less than both TempMax and TempAvg

        If CheckTempMin = True Then
            If CheckTempMax = True Then
                If Val(TempMin) > Val(TempMax) Then
                    szErrorMessage = "Minimum cannot be greater than Maximum!"
                    Return False
                End If
            End If

            If CheckTempAvg = True Then
                If Val(TempMin) > Val(TempAvg) Then
                    szErrorMessage = "Minimum cannot be greater than Average!"
                    Return False
                End If
            End If
        End If

        'this validates that TempMax is greater than both TempMin and TempAvg

        If CheckTempMax = True Then
            If CheckTempMin = True Then
                If Val(TempMax) < Val(TempMin) Then
                    szErrorMessage = "Maximum cannot be less than Minimum!"
                    Return False
                End If
            End If

            If CheckTempAvg = True Then
                If Val(TempMax) < Val(TempAvg) Then
                    szErrorMessage = "Maximum cannot be less than Average!"
                    Return False
                End If
            End If
        End If

        'this validates that TempAvg is between TempMin and TempMax

        If CheckTempAvg = True Then
            If CheckTempMin = True Then
                If Val(TempAvg) < Val(TempMin) Then
                    szErrorMessage = "Average cannot be less than Minimum!"
                    Return False
                End If
            End If

            If CheckTempMax = True Then
                If Val(TempAvg) > Val(TempMax) Then
                    szErrorMessage = "Average cannot be greater than Maximum!"
                    Return False
                End If
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Copies mobjReceipt into the envelope controls. mbFormIsLoading stays raised for the whole
    ''' copy and is lowered in Finally, even on error. When mobjReceipt is Nothing nothing changes
    ''' and True is returned. On an exception the message is stored with a prefix and the function
    ''' returns False.
    ''' </summary>
    Private Function PopulateReceiptPanel(ByRef szErrorMessage As String) As Boolean

        Dim nTruckCo As Integer

        Try

            mbFormIsLoading = True

            ' If we successfuly constructed the Receipt object then
            ' prepare to populate the Panel from it...
            If mobjReceipt IsNot Nothing Then

                txtDocketNumber.Text = mobjReceipt.DocketNumber

                nTruckCo = 0
                ' The truck combo index is found by counting through lstTruckingCompany, which
                ' relies on the combo being bound to that list in the same order. With no matching
                ' ID the previous selection is kept.
                For Each truck As ComboBoxItem In lstTruckingCompany

                    If truck.ID = mobjReceipt.TruckCompanyID Then

                        cmbTruckCompany.SelectedItemIndex = nTruckCo

                        Exit For

                    End If

                    nTruckCo += 1
                Next

                ' Both wheels, harvest and received, are set from the receipt's ReceivedDate.
                Me.SetDatesToToday(mobjReceipt.ReceivedDate.Month, mobjReceipt.ReceivedDate.Day, Me.iwHarvestDate)
                Me.SetDatesToToday(mobjReceipt.ReceivedDate.Month, mobjReceipt.ReceivedDate.Day, Me.iwReceivedDate)

                txtExpectedQuantity.Text = mobjReceipt.ExpectedQuantity

                ProblemLoad = mobjReceipt.ProblemLoad

                Comments = mobjReceipt.Comments

                TempMin = mobjReceipt.TempMin

                TempMax = mobjReceipt.TempMax

                TempAvg = mobjReceipt.TempAvg

                Dim nSites As Integer = 0
                ' The site index is set on every pass before the match test, so a matching site
                ' ends up selected, and when none matches the last site in lstSites is left
                ' selected.
                For Each site As ComboBoxItem In lstSites
                    Me.cmbSite.SelectedItemIndex = nSites

                    If site.ID = mobjReceipt.SiteID Then
                        Exit For
                    End If

                    nSites += 1
                Next

            End If

            Return True

        Catch ex As Exception
            szErrorMessage = "PopulateReceiptPanel :" & ex.Message
        Finally
            mbFormIsLoading = False
        End Try


    End Function

    ''' <summary>
    ''' Shared handler for the back, new, edit and delete buttons, dispatched on the sender's Name.
    ''' Any exception from these branches is swallowed by the empty Catch, and Finally always
    ''' restores the default cursor.
    ''' </summary>
    Private Sub btnBack2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click, btnBack2.Click, btnBack3.Click, btnNew3.Click, btnEdit.Click, btnDeleteBin.Click, btnDelete.Click, btnBack5.Click

        Dim szErrorMessage As String = String.Empty
        Dim szDocketNumber As String = String.Empty

        ResetAutoLogon()

        Try

            Select Case CType(sender, TransparentControls.TVistaButton).Name

                Case "btnBack2"
                    SwapPanels(pnlScanBins, pnlEnvelope)

                Case "btnBack3"

                    ' When its text reads "Close", btnBack3 closes the form instead of going back
                    ' to the comments panel.
                    If btnBack3.Text = "Close" Then
                        Me.CloseForm()
                        Exit Sub
                    Else
                        SwapPanels(pnlBatchedLoads, pnlComments)
                    End If

                Case "btnBack4"
                    SwapPanels(pnlErrorDisplay, pnlBatchedLoads)

                Case "btnBack5"
                    SwapPanels(pnlComments, pnlBinDetails)

                Case "btnEdit"

                    Cursor.Current = Cursors.WaitCursor

                    If CurrentlySelectedBatchedLoad.Length > 0 Then

                        'create new receipt and indicate this load is currently being edited
                        mobjReceipt = New Receipt(gobjSettings.DatabaseConnectionString)
                        mobjReceipt.IsBeingEdited = True

                        If Not OpenReceipt(CurrentlySelectedBatchedLoad, pnlBatchedLoads, True, szErrorMessage) Then
                            DisplayMessageBox(ErrorType.Error, Me, "Edit Load", szErrorMessage, gobjRFConnection.IsConnected)
                        End If

                    End If

                    Cursor.Current = Cursors.Default

                Case "btnNew"
                    Me.ResetReceiptControls()

                Case "btnNew3"

                    Me.ResetReceiptControls()
                    SwapPanels(pnlBatchedLoads, pnlEnvelope)

                Case "btnDelete"

                    If tlBatchedLoads.SelectedItemIndex = -1 Then Exit Sub

                    If DisplayMessageBox(ErrorType.Warning, btnDelete, "Delete Load", "Are you sure you wish to delete this Load and all Bins scanned to it?", gobjRFConnection.IsConnected) = "Yes" Then

                        If CurrentlySelectedBatchedLoad.Length > 0 Then
                            szDocketNumber = CurrentlySelectedBatchedLoad

                            Cursor.Current = Cursors.WaitCursor

                            ' The selected load is opened into mobjReceipt without filling
                            ' controls, only so it can be deleted. This replaces the receipt the
                            ' form was showing, and the batched list is then reloaded from the
                            ' database.
                            If Not OpenReceipt(szDocketNumber, Nothing, False, szErrorMessage, False) Then
                                DisplayMessageBox(ErrorType.Error, btnDelete, "Delete Load", szErrorMessage, gobjRFConnection.IsConnected)

                            ElseIf Not mobjReceipt.DeleteReceipt(szErrorMessage) Then
                                DisplayMessageBox(ErrorType.Error, btnDelete, "Delete Load", szErrorMessage, gobjRFConnection.IsConnected)

                            Else
                                tlBatchedLoads.Items = Common.BatchedLoads(gobjSettings.DatabaseConnectionString, False)

                            End If

                            ' After a delete, the buttons follow whether any loads remain. With
                            ' none left, Send becomes a Close button with the close icon, and
                            ' Edit, Delete and Back are disabled.
                            If tlBatchedLoads.Items.GetLength(0) > 0 Then
                                Me.btnSend.Enabled = True
                                Me.btnEdit.Enabled = True
                                Me.btnDelete.Enabled = True
                                Me.btnBack3.Enabled = True

                            Else
                                Me.btnEdit.Enabled = False
                                Me.btnDelete.Enabled = False
                                Me.btnSend.Enabled = True
                                Me.btnSend.Text = "Close"
                                Me.btnSend.ImageResxIcon = "Close16.png"
                                Me.btnBack3.Enabled = False

                            End If

                            ' Because mobjReceipt now points at the deleted load, it is cleared if
                            ' that load was the form's own docket. Otherwise the form's docket is
                            ' reopened into it so it matches the envelope again.
                            If szDocketNumber = DocketNumber Then
                                mobjReceipt = Nothing
                            Else
                                If Not OpenReceipt(DocketNumber, Nothing, False, szErrorMessage, False) Then
                                    DisplayMessageBox(ErrorType.Error, btnDelete, "Delete Load", szErrorMessage, gobjRFConnection.IsConnected)
                                End If
                            End If

                            ' Clearing the selection makes a second Delete press exit at the -1
                            ' check instead of acting on a stale row.
                            tlBatchedLoads.SelectedItemIndex = -1

                        End If

                        Cursor.Current = Cursors.Default

                    End If

                Case "btnSend"

                    If tlBatchedLoads.Items.GetLength(0) > 0 Then
                        Me.btnSend.Enabled = True
                        Me.btnEdit.Enabled = True
                        Me.btnDelete.Enabled = True
                    Else
                        Me.btnSend.Enabled = False
                        Me.btnEdit.Enabled = False
                        Me.btnDelete.Enabled = False

                    End If

                Case "btnDeleteBin"

                    If tlCurerentBins.SelectedIndex = -1 Then Exit Sub

                    If DisplayMessageBox(ErrorType.Warning, btnDelete, "Delete Bin", "Are you sure you wish to delete this Bin?", gobjRFConnection.IsConnected) = "Yes" Then

                        ' Column 0 of the selected current-bins row holds the bin number. It is
                        ' stored in szDocketNumber and compared with each Bin's BinNumber below.
                        szDocketNumber = CType(tlCurerentBins.DataSource, DataTable).Rows(tlCurerentBins.SelectedIndex).Item(0)

                        If Not DeleteBin(szDocketNumber, gobjSettings.DatabaseConnectionString, szErrorMessage) Then
                            DisplayMessageBox(ErrorType.Error, Me, "Delete Bin Error", szErrorMessage, gobjRFConnection.IsConnected)
                            Exit Sub
                        Else
                            ' If we successfully removed the Bin from the
                            '  database, then remove it from the Receipt object...
                            For Each binItem As Bin In mobjReceipt.Bins
                                ' Only the first matching bin is removed, and the loop is left
                                ' right after Remove, so it does not keep iterating a collection
                                ' that has just changed.
                                If binItem.BinNumber = szDocketNumber Then
                                    mobjReceipt.Bins.Remove(binItem)
                                    Exit For
                                End If
                            Next
                        End If

                        ' The bin grid is rebound from the receipt's CurrentBins query. If that
                        ' throws, an empty table with Bin and Lot columns is bound instead, so the
                        ' grid still shows its columns.
                        Try
                            Cursor.Current = Cursors.WaitCursor
                            tlCurerentBins.DataSource = Nothing
                            Me.tlCurerentBins.DataSource = mobjReceipt.CurrentBins(gobjSettings.DatabaseConnectionString)
                        Catch ex As Exception
                            Dim dt As DataTable
                            dt = New DataTable()

                            dt = New DataTable("CurrentBins")
                            dt.Columns.Add("Bin")
                            dt.Columns.Add("Lot")

                            Me.tlCurerentBins.DataSource = dt
                            Me.tlCurerentBins.ForceRefresh()
                        Finally
                            Cursor.Current = Cursors.Default
                        End Try

                        ' Bin details are recomputed after the grid changes, and btnDeleteBin is
                        ' disabled again.
                        Me.UpdateBinDetails()

                        btnDeleteBin.Enabled = False

                    End If

            End Select

        Catch

        Finally
            Cursor.Current = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Loads the receipt for szDocketNumber into mobjReceipt, creating the object on first use, and
    ''' passes -1 as the second argument to Receipt.OpenReceipt. With bPopulate (True by default) it
    ''' fills the envelope controls and, when pnlOld is given, swaps from that panel to the
    ''' envelope; passing Nothing leaves the current panel showing. Any failure returns False with
    ''' the reason in szErrorMessage, and an exception's message is prefixed with "OpenReceipt :".
    ''' </summary>
    Private Function OpenReceipt(ByVal szDocketNumber As String, _
                                 ByRef pnlOld As TransparentControls.TPanel, _
                                 ByVal bPopulateReceiptPanel As Boolean, _
                                 ByRef szErrorMessage As String, _
                                 Optional ByVal bPopulate As Boolean = True) As Boolean

        Dim bSuccess As Boolean

        Try

            If mobjReceipt Is Nothing Then mobjReceipt = New Receipt(gobjSettings.DatabaseConnectionString)

            bSuccess = mobjReceipt.OpenReceipt(szDocketNumber, -1, szErrorMessage)

            If Not bSuccess Then Return False

            If bPopulate Then
                bSuccess = PopulateReceiptPanel(szErrorMessage)
                If Not bSuccess Then
                    Return False
                ElseIf Not pnlOld Is Nothing Then
                    SwapPanels(pnlOld, pnlEnvelope)
                End If
            End If

            Return True

        Catch ex As Exception
            szErrorMessage = "OpenReceipt :" & ex.Message

        End Try

    End Function

End Class
