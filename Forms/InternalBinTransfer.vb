' The form lets an operator scan bins at the current site, collect them in an in-memory table,
' pick a destination site and send the batch to TelroVik as a DataSet holding a header table and a
' bins table. OpenForm must run first: it hooks the scanners' OnScan events to ScannerHasFired,
' checks that Site masterdata exists, fills the destination list and builds both table schemas.
' Each scan goes through ScannerHasFired to AddBinToDatatable, which adds or removes the bin and
' refreshes the grid, the count label and the Send button. btnSend2 sends through
' SendDataToTelroVik and clears both tables on success, while CloseForm unhooks the scanner
' handlers before closing.
Option Explicit On
Imports System.Collections.Generic
Imports EvreRex.ComboBox
Imports BusinessObjects
Imports EvreRex.TransparentControls

Public Class InternalBinTransfer

#Region "Fields and Properties"

    ''' <summary>
    ''' True only while OpenForm runs; its Finally block clears it on every exit path.
    ''' </summary>
    Private mbFormIsLoading As Boolean = False
    Private lstSiteFrom As New List(Of ComboBoxItem)
    ''' <summary>
    ''' Destination items in the same order as cmbTo, so the combo's selected index indexes this
    ''' list directly; LoadToSite rebuilds it.
    ''' </summary>
    Private lstSiteTo As New List(Of ComboBoxItem)
    ''' <summary>
    ''' The auto-logout timer passed in by the caller; each scan restarts it.
    ''' </summary>
    Private WithEvents mtmr As System.Windows.Forms.Timer
    ''' <summary>
    ''' Holds one row of source and destination site IDs, built fresh in SendDataToTelroVik.
    ''' </summary>
    Private mdatHeader As New DataTable("Header")
    ''' <summary>
    ''' One row per distinct scanned bin, bound to grd; columns added without a type default to
    ''' String.
    ''' </summary>
    Private mdatBins As New DataTable("Bins")

    ''' <summary>
    ''' The source is always the device's current site and is never chosen on this form.
    ''' </summary>
    Private ReadOnly Property SiteFrom() As Integer
        Get
            SiteFrom = gobjSettings.CurrentSiteID
        End Get
    End Property

    ''' <summary>
    ''' An index outside lstSiteTo, such as when the list is empty, throws; inside
    ''' SendDataToTelroVik that becomes the returned error message.
    ''' </summary>
    Private ReadOnly Property SiteTo() As Integer
        Get
            SiteTo = lstSiteTo.Item(cmbTo.SelectedItemIndex).ID
        End Get
    End Property

#End Region

#Region "Methods"

    Public Sub OpenForm(ByRef tmr As Timer)
        Dim iRecordCount As Integer = -1
        Dim szErrorMessage As String = String.Empty

        Try
            mbFormIsLoading = True
            Me.mtmr = tmr

            SetupScanner()

            ' Without a first scanner the form is never shown and no handlers are added; the
            ' second scanner is optional.
            If gobjScanner1 Is Nothing Then
                DisplayMessageBox(ErrorType.OK, Me, "No Scanner Set", "Please gointo Application Settings and set up at least 1 Scanner.", gobjRFConnection.IsConnected)
                Exit Sub
            End If

            If Not (gobjScanner1 Is Nothing) Then
                AddHandler gobjScanner1.OnScan, AddressOf Me.ScannerHasFired
            End If

            If Not (gobjScanner2 Is Nothing) Then
                AddHandler gobjScanner2.OnScan, AddressOf Me.ScannerHasFired
            End If

            ' Only the number of Site rows is used here, because zero rows leaves no destination
            ' to offer.
            If Not GetRecordCount(iRecordCount, "SELECT * FROM Site", gobjSettings.DatabaseConnectionString, szErrorMessage) Then
                'Could not get a record count.
                DisplayMessageBox(ErrorType.OK, Me, "Get Masterdata Count", szErrorMessage, gobjRFConnection.IsConnected)
                Exit Sub
            End If

            If iRecordCount = 0 Then
                'If iRecordCount is 0,end
                DisplayMessageBox(ErrorType.OK, Me, "No Masterdata", "Bin Transfer Masterdata is required to use this functionality and must be downloaded from TelroVik.", gobjRFConnection.IsConnected)
                ' CloseForm also removes the scanner handlers added just above.
                CloseForm()
                Exit Sub
            End If

            lblCurrentSite.Text = gobjSettings.CurrentSiteDescription
            LoadToSite()

            ''' Setup Transfer Header Table.
            mdatHeader.Columns.Add("SourceSiteID")
            mdatHeader.Columns.Add("DestinationSiteID")

            ''' Setup Bin Table
            mdatBins.Columns.Add("Bin")
            mdatBins.Columns.Add("ScanDateTime")

            FormatGrid(mdatBins, grd)

            Me.Show()
        Catch ex As Exception
            DisplayMessageBox(ErrorType.OK, Me, "OpenForm", ex.Message, gobjRFConnection.IsConnected)
        Finally
            Cursor.Current = Cursors.Default
            mbFormIsLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' Turning Enabled off and back on restarts the timer's interval from zero.
    ''' </summary>
    Private Sub ResetAutoLogout()

        'Reset of the AutoLogout timer if it is being used
        If gobjSettings.AutoLogout = True Then
            mtmr.Enabled = False
            mtmr.Enabled = True
        End If

    End Sub

    Private Sub LoadToSite()
        Dim obj As ComboBoxItem
        Dim szErrorMessage As String = String.Empty
        Dim szSql As String = String.Empty
        Dim szTableName As String
        Dim datSource As DataTable
        Dim drScanCount As DataRow

        Try

            lstSiteTo = New List(Of ComboBoxItem)
            szSql = "SELECT SiteID,Description FROM Site"
            szTableName = "Site"
            datSource = New DataTable(szTableName)

            ' The column name is built from the table name, giving SiteID to match the query.
            datSource.Columns.Add(szTableName & "ID", Type.GetType("System.String"))
            datSource.Columns.Add("Description", Type.GetType("System.String"))

            ' On a masterdata failure this returns quietly, leaving lstSiteTo empty and cmbTo
            ' unbound.
            If Not Common.GetMasterdata(datSource, gobjSettings.DatabaseConnectionString, szErrorMessage, szSql) Then Exit Sub

            For Each drScanCount In datSource.Rows
                obj = New ComboBoxItem
                obj.ID = CInt(drScanCount.Item(szTableName & "ID"))
                obj.Description = Common.MeasureString(cmbTo, CStr(drScanCount.Item("Description")))

                ' The current site is left out, matched on its SiteID.
                If obj.ID <> gobjSettings.CurrentSiteID Then
                    lstSiteTo.Add(obj)
                End If
            Next drScanCount

            cmbTo.DataSource = lstSiteTo
            ' The first remaining site is the default destination; a successful send resets to it
            ' again.
            cmbTo.SelectedItemIndex = 0

        Catch ex As Exception
            ' Rethrown so that OpenForm's handler shows the message.
            Throw (ex)
        End Try

    End Sub

    Private Sub CloseForm()
        ''' Do not loop back.
        If Not (gobjScanner1 Is Nothing) Then
            RemoveHandler gobjScanner1.OnScan, AddressOf Me.ScannerHasFired
        End If

        If Not (gobjScanner2 Is Nothing) Then
            RemoveHandler gobjScanner2.OnScan, AddressOf Me.ScannerHasFired
        End If

        Common.UnSetupScanner()
        Me.Close()
    End Sub

    ''' <summary>
    ''' This is the OnScan handler for both scanners, so every scan arrives here.
    ''' </summary>
    Public Sub ScannerHasFired(ByVal szScan As String)

        Dim szErrorMessage As String = ""

        Try
            txtScannedBin.Text = szScan
            ResetAutoLogout()

            ' Only 10-character scans count as bins; a 9-character code, for example, is rejected
            ' before the table is touched.
            If szScan.Length <> 10 Then
                DisplayMessageBox(ErrorType.OK, Me, "Not A Bin", "Please scan a Bin.", gobjRFConnection.IsConnected)
                txtScannedBin.Focus()
                txtScannedBin.SelectAll()
                Exit Sub
            End If

            ''' Add Bin to datable.
            If Not AddBinToDatatable(szScan, szErrorMessage) Then
                DisplayMessageBox(ErrorType.OK, Me, "Error Saving Bin", szErrorMessage, gobjRFConnection.IsConnected)
                Exit Sub
            End If

        Catch ex As Exception
            ' Exceptions here are not reported to the user.
            Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Toggles a bin: a new bin is added with the current time, and a repeated bin may be removed.
    ''' Returns True on success, or False with szErrorMessage set on an exception.
    ''' </summary>
    Private Function AddBinToDatatable(ByVal szBin As String, ByRef szErrorMessage As String) As Boolean

        Dim bFound As Boolean = False
        Dim drNew As DataRow
        Dim drFound As DataRow

        Try

            ' Single quotes are doubled so the bin text stays a literal in the Select filter. At
            ' most one match can exist, because a repeat scan never adds a second row.
            For Each drFound In mdatBins.Select("Bin = '" & szBin.Replace("'", "''") & "'")
                ' Answering No keeps the existing row, and the bin is still not added a second
                ' time.
                If DisplayMessageBox(ErrorType.YesNo, Me, "Bin Exists", "Bin " & szBin & " exists, do you wish to remove (y/n)?", gobjRFConnection.IsConnected) = "Yes" Then
                    ' The row was added but never accepted, so Delete removes it from Rows at once
                    ' and the count below drops.
                    drFound.Delete()
                End If
                bFound = True
                Exit For
            Next drFound

            If Not bFound Then
                drNew = mdatBins.NewRow
                drNew("Bin") = szBin
                drNew("ScanDateTime") = Now()
                mdatBins.Rows.Add(drNew)
            End If

            ''' Grab a ref and show on display
            grd.DataSource = mdatBins
            grd.Invalidate()

            ' For example, scanning A, then B, then A again and answering Yes leaves 1 row, so
            ' Send stays enabled.
            If mdatBins.Rows.Count > 0 Then
                btnSend2.Enabled = True
                lblScanned.Text = "Bins - Scanned : " & mdatBins.Rows.Count
            Else
                btnSend2.Enabled = False
                lblScanned.Text = "Bins - Scanned : 0"
            End If

            Return True

        Catch ex As Exception
            szErrorMessage = "AddBinToDatatable :" & ex.Message
        End Try

    End Function

    Private Sub btnClose1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose1.Click
        CloseForm()
    End Sub

    Private Sub btnSend2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend2.Click
        ''' Send to TelroVik.

        Dim szErrorMessage As String = String.Empty
        If Not (SendDataToTelroVik(szErrorMessage)) Then
            DisplayMessageBox(ErrorType.OK, Me, "Send to TelroVik Error", szErrorMessage, gobjRFConnection.IsConnected)
            Exit Sub
        End If

        DisplayMessageBox(ErrorType.OK, Me, "Successful send to TelroVik", "Successfully sent bins to TelroVik.", gobjRFConnection.IsConnected)

        ''' Clear out Bins
        mdatHeader.Rows.Clear()
        mdatBins.Rows.Clear()
        grd.DataSource = mdatBins
        grd.Invalidate()
        btnSend2.Enabled = False
        lblScanned.Text = "Bins - Scanned : 0"
        txtScannedBin.Text = String.Empty
        cmbTo.SelectedItemIndex = 0

    End Sub

    Private Function SendDataToTelroVik(ByRef szErrorMessage As String) As Boolean

        Dim dsSend As New DataSet("Data")
        Dim drSendHeader As DataRow
        Dim datHeader As New DataTable
        Dim datBins As New DataTable

        Try
            Cursor.Current = Cursors.WaitCursor
            ' The header row is built at send time, so it carries the destination selected when
            ' Send is pressed. A header left by a failed attempt is dropped first.
            mdatHeader.Rows.Clear()
            drSendHeader = mdatHeader.NewRow
            drSendHeader.Item("SourceSiteID") = SiteFrom
            drSendHeader.Item("DestinationSiteID") = SiteTo
            mdatHeader.Rows.Add(drSendHeader)

            ' Copies go into dsSend, so the form's own tables never belong to that DataSet and can
            ' be copied again on the next send.
            datHeader = mdatHeader.Copy
            datBins = mdatBins.Copy
            dsSend.Tables.Add(datHeader)
            dsSend.Tables.Add(datBins)

            ' The current user ID and the device's host name go with the data; a service-side
            ' failure comes back through szErrorMessage.
            If Not (gobjTelroVikWeb.TransferBinsInternal(szErrorMessage, dsSend, gobjSettings.CurrentAppUserID, System.Net.Dns.GetHostName)) Then
                Return False
            End If

            Return True

        Catch ex As Exception
            ' The function then ends without Return and yields False, the Boolean default.
            szErrorMessage = "SendDataToTelroVik :" & ex.Message
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Function


#End Region

End Class
