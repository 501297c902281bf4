' Looks up a scanned or typed item code and shows the result on three stacked panels: item data,
' line data and holds. OpenForm adds ScannerHasFired as the handler for each configured scanner,
' adjusts the layout for the device type and shows the form, while CloseForm removes those
' handlers. Each scan fills the shared DataSet through gobjTelroVikWeb.Enquiry; DisplayData then
' copies the first row of the first table into labels and the LineData rows into the grid. The
' Next and Back buttons move between panels by bringing one to the front, and the main menu is
' shown only while the item panel is in front.
Imports BusinessObjects

Partial Public Class Enquiry
    Inherits EvreRex.TransparentControls.TForm

#Region "CV30 Resize"

    ''' <summary>
    ''' Used only on CV30 devices. It moves the children of the TPanelVista panels into pnlItemData,
    ''' pnlLineData and pnlHolds, hides the emptied panels, and gives every moved control a fixed
    ''' position and size for the smaller screen.
    ''' </summary>
    Private Sub CV30Resize()
        pnlItemData.Size = New Size(642, 476)
        lblPalletHeader.Size = New Size(642, 42)
        Dim ctl As Control
        ' The children are copied into a new ArrayList first, because removing a control from
        ' TPanelVista2.Controls while looping over that same collection would change it during the
        ' loop.
        For Each ctl In New ArrayList(TPanelVista2.Controls)
            TPanelVista2.Controls.Remove(ctl)
            pnlItemData.Controls.Add(ctl)
        Next
        TPanelVista2.Visible = False
        lblSiteFrom.Location = New Point(10, 46)
        TLabel6.Location = New Point(10, 86)
        TLabel7.Location = New Point(10, 128)
        TLabel13.Location = New Point(10, 172)
        TLabel14.Location = New Point(10, 208)
        TLabel15.Location = New Point(10, 246)
        lblPackType.Location = New Point(162, 46)
        lblPackCount.Location = New Point(162, 80)
        lblFruitSize.Location = New Point(162, 122)
        lblPackLabel.Location = New Point(162, 166)
        lblPackInd.Location = New Point(162, 200)
        lblProtocol.Location = New Point(164, 246)
        TLabel16.Location = New Point(356, 46)
        TLabel17.Location = New Point(356, 86)
        TLabel19.Location = New Point(356, 120)
        TLabel21.Location = New Point(356, 162)
        lblClass.Location = New Point(510, 46)
        lblBrand.Location = New Point(510, 86)
        lblVariety.Location = New Point(510, 126)
        lblGrowMethod.Location = New Point(510, 156)
        txtScannedBin.Location = New Point(10, 280)
        txtScannedBin.Size = New Size(626, 70)
        btnClose1.Location = New Point(10, 370)
        btnClose1.Size = New Size(306, 56)
        btnNext1.Location = New Point(328, 370)
        btnNext1.Size = btnClose1.Size
        ' All three panels get the item panel's size, so whichever is brought to the front at
        ' (0,0) fully covers the other two.
        pnlLineData.Size = pnlItemData.Size
        For Each ctl In New ArrayList(TPanelVista1.Controls)
            TPanelVista1.Controls.Remove(ctl)
            pnlLineData.Controls.Add(ctl)
        Next
        TPanelVista1.Visible = False
        TLabel8.Size = New Size(642, 42)
        TLabel11.Location = New Point(0, 188)
        TLabel11.Size = New Size(642, 42)
        TLabel1.Visible = False
        grdLines.Location = New Point(6, 46)
        grdLines.Size = New Size(624, 126)
        grdLines.RowHeadersVisible = True
        TLabel9.Location = New Point(10, 244)
        TLabel22.Location = New Point(10, 286)
        TLabel23.Location = New Point(10, 326)
        TLabel5.Location = New Point(10, 368)
        lblMaturityArea.Location = New Point(182, 244)
        lblMaterial.Location = New Point(182, 286)
        lblStoreSource.Location = New Point(182, 326)
        lblDryMatter.Location = New Point(182, 368)
        btnBack2.Location = New Point(10, 412)
        btnBack2.Size = New Size(306, 56)
        btnNext2.Location = New Point(328, 412)
        btnNext2.Size = btnBack2.Size
        pnlHolds.Size = pnlItemData.Size
        ' Only the three hold labels move here, not the whole contents of their panels, and the
        ' three panels are then hidden.
        TPanelVista3.Controls.Remove(lblMarketHolds)
        pnlHolds.Controls.Add(lblMarketHolds)
        TPanelVista4.Controls.Remove(lblBlockedHolds)
        pnlHolds.Controls.Add(lblBlockedHolds)
        TPanelVista5.Controls.Remove(lblInternalHolds)
        pnlHolds.Controls.Add(lblInternalHolds)
        TPanelVista3.Visible = False
        TPanelVista5.Visible = False
        TPanelVista4.Visible = False
        TLabel38.Size = New Size(642, 42)
        TLabel10.Location = New Point(0, 152)
        TLabel10.Size = New Size(642, 42)
        TLabel12.Location = New Point(0, 286)
        TLabel12.Size = New Size(642, 42)
        lblMarketHolds.Location = New Point(6, 50)
        lblMarketHolds.Size = New Size(624, 94)
        lblBlockedHolds.Location = New Point(6, 200)
        lblBlockedHolds.Size = New Size(624, 76)
        lblInternalHolds.Location = New Point(6, 332)
        lblInternalHolds.Size = New Size(624, 76)
        btnBack3.Location = New Point(10, 412)
        btnBack3.Size = New Size(306, 56)
        btnClose3.Location = New Point(328, 412)
        btnClose3.Size = btnBack2.Size
        ' The item panel starts in front, which matches the menu that OpenForm sets.
        pnlItemData.BringToFront()
    End Sub

#End Region

#Region "Open/Close Form"

    Public Sub OpenForm()
        Try
            SetupScanner()

            ' When there is no first scanner, a CV31 device carries on with no scan handlers and
            ' takes input only by typing into txtScannedBin. Any other device shows a message and
            ' returns without showing the form.
            If gobjScanner1 Is Nothing Then
                If GetDeviceType() = "CV31" Then
                Else
                    DisplayMessageBox(ErrorType.Err, Me, "No Scanner Set", "Please gointo Application Settings and set up at least 1 Scanner.", gobjRFConnection.IsConnected)
                    Exit Sub
                End If
            Else
                If gobjScanner1 Is Nothing Then
                Else
                    ' The same ScannerHasFired method handles both scanners, so a scan from either
                    ' one is treated the same way. CloseForm removes these handlers.
                    AddHandler gobjScanner1.OnScan, New BusinessObjects.ScanControl.OnScanEventHandler(AddressOf ScannerHasFired)
                End If
                If gobjScanner2 Is Nothing Then
                Else
                    AddHandler gobjScanner2.OnScan, New BusinessObjects.ScanControl.OnScanEventHandler(AddressOf ScannerHasFired)
                End If
            End If

            If GetDeviceType() = "CV30" Then
                CV30Resize()
            End If

            ' Only the form's direct child controls are passed to ResizeControl here.
            If GetDeviceType() = "CV31" Then
                Dim ctl As Control
                For Each ctl In Me.Controls
                    ResizeControl(ctl)
                Next
            End If

            ' The form opens on the item panel, which is the panel that shows the main menu.
            Me.Menu = New MainMenu

            Me.Show()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Scanner Fired Method"

    ''' <summary>
    ''' Scanner events and the Enter key in txtScannedBin both come here. Example: a 10-character
    ''' scan is used whole as Item. The wait cursor is reset in Finally, so it is reset even when
    ''' the enquiry throws.
    ''' </summary>
    Public Sub ScannerHasFired(ByVal szScan As String)
        Dim szError As String = ""
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Select Case szScan.Length()
                Case 10
                    Item = szScan
                Case 20
                    ' A 20-character scan carries the item code in characters 13 to 20. Mid is
                    ' 1-based, so Mid(szScan, 13, 8) takes the last eight characters. A scan of any
                    ' other length is enquired on as it is.
                    Item = Mid(szScan, 13, 8)
                Case Else
                    Item = szScan
            End Select
            ' If Enquiry returns False, the text it placed in szError is shown and DisplayData is
            ' not called.
            If gobjTelroVikWeb.Enquiry(Item, DataSet, gobjSettings.CurrentMaterialGroupID, szError) Then
                DisplayData()
            Else
                DisplayMessageBox(ErrorType.Err, Me, "Enquiry Error", szError, gobjRFConnection.IsConnected)
            End If
        Catch ex As Exception
            DisplayMessageBox(ErrorType.Err, Me, "ScannerHasFired", ex.Message, gobjRFConnection.IsConnected)
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub


#End Region

#Region "Display Data"

    ''' <summary>
    ''' Builds tblLines with only four columns. ImportRow copies values by column name, so only the
    ''' ID, Grower, PackRun and Packs columns of LineData reach the grid. The other LineData columns
    ''' stay in DataSet, where grdLines_CurrentCellChanged reads them.
    ''' </summary>
    Private Sub DisplayData()

        Dim tblLines As DataTable = New DataTable("Lines")
        tblLines.Columns.Add("ID")
        tblLines.Columns.Add("Grower")
        tblLines.Columns.Add("PackRun")
        tblLines.Columns.Add("Packs")

        lblPalletHeader.Text = "Pallet Status :" & DataSet.DataSetName()

        ' Every item label reads row 0 of the first table.
        If DataSet.Tables.Count > 0 Then
            lblPackType.Text = DataSet.Tables(0).Rows(0)("Pack Type").ToString()
            lblPackCount.Text = DataSet.Tables(0).Rows(0)("Packs").ToString()
            lblFruitSize.Text = DataSet.Tables(0).Rows(0)("Fruit Size").ToString()
            ' The result can use either of two column names, so the spaced name is tried first and
            ' the short lower-case name is used if the first lookup throws.
            Try
                lblPackLabel.Text = DataSet.Tables(0).Rows(0)("Pack Label").ToString()
            Catch ex As Exception
                lblPackLabel.Text = DataSet.Tables(0).Rows(0)("packlabel").ToString()
            End Try
            lblProtocol.Text = DataSet.Tables(0).Rows(0)("Protocol").ToString()
            Try
                lblPackInd.Text = DataSet.Tables(0).Rows(0)("Pack Indicator").ToString()
            Catch ex As Exception
                lblPackInd.Text = DataSet.Tables(0).Rows(0)("packindr").ToString()
            End Try
            lblClass.Text = DataSet.Tables(0).Rows(0)("Class").ToString()
            lblBrand.Text = DataSet.Tables(0).Rows(0)("Brand").ToString()
            lblVariety.Text = DataSet.Tables(0).Rows(0)("Variety").ToString()
            Try
                lblGrowMethod.Text = DataSet.Tables(0).Rows(0)("Growing Method").ToString()

            Catch ex As Exception
                lblGrowMethod.Text = DataSet.Tables(0).Rows(0)("growmethod").ToString()
            End Try
            Try
                lblMarketHolds.Text = DataSet.Tables(0).Rows(0)("MarketHolds").ToString()
            Catch ex As Exception
                lblMarketHolds.Text = DataSet.Tables(0).Rows(0)("fpmarketholds").ToString()
            End Try

            ' If any of the row, position or level columns cannot be read, the location is shown
            ' as "Packhouse".
            Try
                lblLocation.Text = DataSet.Tables(0).Rows(0)("row").ToString() & "-" & DataSet.Tables(0).Rows(0)("position").ToString() & "-" & DataSet.Tables(0).Rows(0)("level").ToString()
            Catch ex As Exception
                lblLocation.Text = "Packhouse"
            End Try
            lblOrderNumber.Text = DataSet.Tables(0).Rows(0)("OrderNumber").ToString()
            lblPreloadStatus.Text = DataSet.Tables(0).Rows(0)("PreloadStatus").ToString()
        End If

        ' The line data is found by the table name "LineData", not by its index.
        If DataSet.Tables.Count > 1 Then
            Try
                ' The batch column is renamed to PackRun so that ImportRow matches it to the
                ' grid's PackRun column. Without the rename, the PackRun cells would stay empty.
                ' The rename changes the shared DataSet.
                DataSet.Tables("LineData").Columns("Production Run Batch").ColumnName = ("PackRun")
                For Each NewRow As DataRow In DataSet.Tables("LineData").Rows
                    tblLines.ImportRow(NewRow)
                Next
            Catch ex As Exception
                DataSet.Tables("LineData").Columns("packrun").ColumnName = ("PackRun")
                For Each NewRow As DataRow In DataSet.Tables("LineData").Rows
                    tblLines.ImportRow(NewRow)
                Next
            End Try

            ' The styles are cleared just before the count check, so FormatGrid runs on every
            ' display.
            grdLines.TableStyles.Clear()
            If grdLines.TableStyles.Count = 0 Then
                FormatGrid(tblLines, grdLines)
            End If
            grdLines.DataSource = tblLines
            grdLines.Select(0)

            ' The handler is called directly so the detail labels show the first line as soon as
            ' the data is displayed.
            grdLines_CurrentCellChanged(Nothing, Nothing)
        End If
    End Sub

#End Region

#Region "Close Methods"
    ''' <summary>
    ''' Handlers are removed only inside the check on the first scanner, which matches how OpenForm
    ''' added them.
    ''' </summary>
    Private Sub CloseForm()
        UnSetupScanner()

        If gobjScanner1 Is Nothing Then
        Else
            If gobjScanner1 Is Nothing Then
            Else
                RemoveHandler gobjScanner1.OnScan, AddressOf ScannerHasFired
            End If
            If gobjScanner2 Is Nothing Then
            Else
                RemoveHandler gobjScanner2.OnScan, AddressOf ScannerHasFired
            End If
        End If

        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose1.Click
        CloseForm()
    End Sub
#End Region

#Region "Item text Scan"
    ''' <summary>
    ''' Pressing Enter sends the typed text through the same path as a hardware scan, including the
    ''' trimming by length.
    ''' </summary>
    Private Sub txtScannedBin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScannedBin.KeyDown
        If e.KeyCode = Keys.Enter Then
            ScannerHasFired(txtScannedBin.Text)
        End If
    End Sub
#End Region

#Region "Panel Navigation"

    ''' <summary>
    ''' The menu is taken away whenever a panel other than the item panel is in front. btnBack2 puts
    ''' it back.
    ''' </summary>
    Private Sub btnNext1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext1.Click
        pnlLineData.Location = New Point(0, 0)
        pnlLineData.BringToFront()
        Me.Menu = Nothing
    End Sub

    Private Sub btnBack2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack2.Click
        pnlItemData.Location = New Point(0, 0)
        pnlItemData.BringToFront()
        Me.Menu = New MainMenu
    End Sub

    ''' <summary>
    ''' Finds the selected line by counting LineData rows up to CurrentRowIndex. This works because
    ''' tblLines was filled from LineData in the same order. Example: the third grid row (index 2)
    ''' fills the labels from the third LineData row.
    ''' </summary>
    Private Sub grdLines_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLines.CurrentCellChanged
        grdLines.Select(grdLines.CurrentRowIndex)
        Dim rowCount As Integer = 0
        For Each NewRow As DataRow In DataSet.Tables("LineData").Rows
            If rowCount = grdLines.CurrentRowIndex Then
                lblMaturityArea.Text = CStr(NewRow("Maturity Area"))
                lblDryMatter.Text = CStr(NewRow("Dry Matter"))
                lblMaterial.Text = CStr(NewRow("Material"))
                ' As in DisplayData, the storage source column is read under its spaced name first
                ' and under its short name if that lookup throws.
                Try
                    lblStoreSource.Text = CStr(NewRow("Storage Source"))
                Catch ex As Exception
                    lblStoreSource.Text = CStr(NewRow("storesource"))
                End Try
                Exit For
            End If
            rowCount = rowCount + 1
        Next
    End Sub

    ''' <summary>
    ''' Moving between the line and holds panels leaves the menu as it is, which is already off.
    ''' </summary>
    Private Sub btnNext2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext2.Click
        pnlHolds.Location = New Point(0, 0)
        pnlHolds.BringToFront()
    End Sub

    Private Sub btnBack3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack3.Click
        pnlLineData.Location = New Point(0, 0)
        pnlLineData.BringToFront()
    End Sub

    ''' <summary>
    ''' Closing from the holds panel goes through the same scanner cleanup as btnClose1.
    ''' </summary>
    Private Sub btnClose3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose3.Click
        CloseForm()
    End Sub
#End Region

End Class
