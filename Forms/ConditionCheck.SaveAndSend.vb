' Handles a partial class's condition check: scanning a source and a donor pallet, storing the
' check in local tables, and sending it on through gobjTelroVikWeb. ProcessPallet fills the grids
' from the web service. The Save functions then write to the local ConditionCheckHeader and
' ConditionCheckDefect tables, source first because only that path inserts the single header row
' that every later UPDATE changes. SetConditionCheckStatus records pass or fail, and CreateSummary
' lists the stored state. SendConditionCheckToTelroVik reads both tables back, sends them, and
' empties them; RemoveGrowerLineXMLFiles deletes the grid snapshots the Save functions wrote.
Imports BusinessObjects
Imports BusinessObjects.Common
Imports System.Data.SqlClient
Imports DataAccess
Imports System.IO
Imports System.Net

Partial Public Class ConditionCheck
    Inherits EvreRex.TransparentControls.TForm

    ''' <summary>
    ''' Loads one scanned pallet into the source or donor grid, as nType chooses. It returns True on
    ''' success; otherwise it returns False with szErrorMessage set. An exception also yields False,
    ''' because the function value is never assigned on that path.
    ''' </summary>
    Private Function ProcessPallet(ByRef nType As PalletType, ByVal szPalletNumber As String, ByRef szErrorMessage As String) As Boolean
        ' Fills the grids with the data for the pallet number scanned by the picker
        Dim dsPalletTransfer As New DataSet("PalletData")
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Equal source and donor numbers are rejected before any network work, whichever
            ' pallet type is being processed.
            If SourcePallet = DonorPallet Then
                szErrorMessage = "Donor Pallet cannot be the Source Pallet."
                ProcessPallet = False
                Exit Function
            End If

            ' The connection is checked first, so no web call is attempted while out of coverage.
            If Not gobjRFConnection.IsConnected Then
                szErrorMessage = "No WiFi connection, please move into a coverage area and try again."
                ProcessPallet = False
                Exit Function
            End If
            ' On success dsPalletTransfer holds a "Pallet" table, whose first row is read below,
            ' and a "Lines" table bound to the grid; the web call's own message comes back through
            ' szErrorMessage.
            If Not gobjTelroVikWeb.GetConditionCheckPalletData(szPalletNumber, dsPalletTransfer, gobjSettings.CurrentSiteID, gobjSettings.CurrentMaterialGroupID, MarketHold, szErrorMessage) Then
                ProcessPallet = False
                Exit Function
            End If

            ' The source pallet must be processed before the donor, because the donor's
            ' IsZILDatabase is compared against the IsZespri value set here.
            Select Case nType
                Case PalletType.Source
                    lblMaterialString1.Text = dsPalletTransfer.Tables("Pallet").Rows(0).Item("MaterialString")
                    IsZespri = dsPalletTransfer.Tables("Pallet").Rows(0).Item("IsZILDatabase")
                    ' Table styles are built only on the first load, so later scans reuse the
                    ' grid's existing formatting.
                    If grdSourcePalletLines.TableStyles.Count = 0 Then
                        FormatGrid(dsPalletTransfer.Tables("Lines"), grdSourcePalletLines)
                    End If
                    grdSourcePalletLines.DataSource = dsPalletTransfer.Tables("Lines")
                    If Not grdSourcePalletLines.DataSource Is Nothing Then
                        ' Selects row 0, column 1 so the first line is current after binding.
                        grdSourcePalletLines.CurrentCell = New DataGridCell(0, 1)
                    End If
                Case Else
                    lblMaterialString4.Text = dsPalletTransfer.Tables("Pallet").Rows(0).Item("MaterialString")
                    ' A donor from a different database kind than the source is refused before the
                    ' donor grid is touched, so the previous donor lines stay displayed.
                    If dsPalletTransfer.Tables("Pallet").Rows(0).Item("IsZILDatabase") <> IsZespri Then
                        szErrorMessage = "Database mismatch, Source Pallet is " & IIf(IsZespri = True, "ZIL", "NONZIL") & ", Donor Pallet is " & IIf(dsPalletTransfer.Tables("Pallet").Rows(0).Item("IsZILDatabase"), "ZIL", "NONZIL")
                        ProcessPallet = False
                        Exit Function
                    End If
                    If grdDonorPalletLines.TableStyles.Count = 0 Then
                        FormatGrid(dsPalletTransfer.Tables("Lines"), grdDonorPalletLines)
                    End If
                    grdDonorPalletLines.DataSource = dsPalletTransfer.Tables("Lines")
                    ' Rows.Count is converted to Boolean here, so zero rows skips selection and
                    ' any positive count proceeds.
                    If Not grdDonorPalletLines.DataSource Is Nothing AndAlso CType(grdDonorPalletLines.DataSource, DataTable).Rows.Count Then
                        ' With no remembered pack run, or none on this pallet, the first line is
                        ' selected. Otherwise the line whose PackRun matches the last saved donor
                        ' pack run is selected.
                        If mszLastDonorPackRun.Length = 0 Then
                            grdDonorPalletLines.CurrentCell = New DataGridCell(0, 1)
                        Else
                            Dim nRowIndex As Integer = 0
                            ' nRowIndex ends at the matching row, or at Rows.Count when nothing
                            ' matches; with 3 rows and a match at row 2 it stays 2.
                            For Each oRow As DataRow In CType(grdDonorPalletLines.DataSource, DataTable).Rows
                                If mszLastDonorPackRun = oRow.Item("PackRun") Then
                                    grdDonorPalletLines.CurrentRowIndex = nRowIndex
                                    Exit For
                                End If
                                nRowIndex += 1
                            Next
                            ' Using the example above, 2 < 3 selects row 2; with no match
                            ' nRowIndex is 3, so the first line is selected instead.
                            If nRowIndex < CType(grdDonorPalletLines.DataSource, DataTable).Rows.Count Then
                                grdDonorPalletLines.Select(nRowIndex)
                            Else
                                grdDonorPalletLines.CurrentCell = New DataGridCell(0, 1)
                            End If
                        End If
                    End If
            End Select

            ProcessPallet = True
        Catch ex As Exception
            szErrorMessage = "ProcessSourcePallet :" & ex.Message
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds lstSummary from the current status, sample size, pallets and defects, and enables
    ''' Pass and Fail only when a QC user other than the first entry is chosen. It returns True, or
    ''' False with szErrorMessage set.
    ''' </summary>
    Private Function CreateSummary(ByRef szErrorMessage As String) As Boolean
        Dim nCount As Integer = 0
        Try
            lstSummary.Items.Clear()
            ' GetConditionCheckStatus runs before Result is read below, so the summary shows the
            ' stored status.
            If GetConditionCheckStatus(szErrorMessage) = False Then
                CreateSummary = False
                Exit Function
            End If
            ' If grdDefects has no bound table the cast gives Nothing and .Rows throws; the empty
            ' catch keeps nCount at 0, so the defect loop below is skipped.
            Try
                nCount = CType(grdDefects.DataSource, DataTable).Rows.Count()
            Catch ex As Exception
            End Try
            ' Result -1 shows Pending, 0 Fail, 1 Pass; any other value adds no result line.
            Select Case Result
                Case -1
                    lstSummary.Items.Add(New OpenNETCF.Windows.Forms.ListItem("Condition Check Result - Pending"))
                Case 0
                    lstSummary.Items.Add(New OpenNETCF.Windows.Forms.ListItem("Condition Check Result - Fail"))
                Case 1
                    lstSummary.Items.Add(New OpenNETCF.Windows.Forms.ListItem("Condition Check Result - Pass"))
            End Select
            lstSummary.Items.Add(New OpenNETCF.Windows.Forms.ListItem("Sample Size - " & CurrentSampleSize.ToString))
            lstSummary.Items.Add("")
            lstSummary.Items.Add(New OpenNETCF.Windows.Forms.ListItem("Source Pallet : " & SourcePallet))
            lstSummary.Items.Add(New OpenNETCF.Windows.Forms.ListItem(lblMaterialString1.Text))
            lstSummary.Items.Add(New OpenNETCF.Windows.Forms.ListItem(SourceGrowerLine("PackRun")))
            lstSummary.Items.Add("")
            ' Donor lines appear only after a donor pallet number has been set.
            If DonorPallet.Length > 0 Then
                lstSummary.Items.Add(New OpenNETCF.Windows.Forms.ListItem("Donor Pallet : " & DonorPallet))
                lstSummary.Items.Add(New OpenNETCF.Windows.Forms.ListItem(lblMaterialString4.Text))
                lstSummary.Items.Add(New OpenNETCF.Windows.Forms.ListItem(DonorGrowerLine("PackRun")))
                lstSummary.Items.Add("")
            End If
            lstSummary.Items.Add(New OpenNETCF.Windows.Forms.ListItem("Defects : " & nCount.ToString))
            If nCount > 0 Then
                For Each oRow As DataRow In CType(grdDefects.DataSource, DataTable).Rows
                    lstSummary.Items.Add(New OpenNETCF.Windows.Forms.ListItem(oRow.Item("Description") & " - " & oRow.Item("DefectQty")))
                Next
            End If
            lstSummary.Items.Add("")
            ' With the first QC user entry selected, neither result can be recorded.
            If cmbQCUser.SelectedItemIndex = 0 Then
                btnPass.Enabled = False
                btnFail.Enabled = False
            Else
                btnPass.Enabled = True
                btnFail.Enabled = True
            End If

            Return True
        Catch ex As Exception
            szErrorMessage = "CreateSummary :" & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Deletes the source and donor grower-line snapshots that SaveSourcePalletInfo and
    ''' SaveDonorPalletInfo write to permanent memory. Each file is checked first, so a missing file
    ''' is skipped without error.
    ''' </summary>
    Private Sub RemoveGrowerLineXMLFiles()
        If File.Exists(GetPermanentMemoryPath() & "\CCSGLines.xml") = True Then
            File.Delete(GetPermanentMemoryPath() & "\CCSGLines.xml")
        End If

        If File.Exists(GetPermanentMemoryPath() & "\CCDGLines.xml") = True Then
            File.Delete(GetPermanentMemoryPath() & "\CCDGLines.xml")
        End If
    End Sub

    ''' <summary>
    ''' Reads the locally stored header and defects and sends them to TelroVik. The local tables
    ''' are cleared only after a successful send, so a failed send leaves the check stored for
    ''' another attempt.
    ''' </summary>
    Private Function SendConditionCheckToTelroVik(ByRef szErrorMessage As String) As Boolean
        ' The three tables are named and given columns in code, so the local data is loaded into
        ' the shapes sent on as dsCCKDetails.
        Dim dtHeader As System.Data.DataTable,
            dtSampleDefects As System.Data.DataTable,
            oFD As DataAccess.AccessMyData = Nothing
        Dim strSQL As String = String.Empty
        Dim strEventLogFunctionType As String = String.Empty
        Dim strEventLogNotes As String = String.Empty

        dtHeader = New DataTable("QCPINS")
        Dim dsCCKDetails As New DataSet("dsCCKDetails")
        Dim dtPallet As New DataTable("SampleHeader")
        dtSampleDefects = New DataTable("SampleDefects")
        Try
            Cursor.Current = Cursors.WaitCursor
            oFD = New DataAccess.AccessMyData(gobjSettings.DatabaseConnectionString)
            ' Define the Header information columns
            dtPallet.Columns.Add("ReferenceNumber")
            dtPallet.Columns.Add("QCPin")
            dtPallet.Columns.Add("QCPinID")
            dtPallet.Columns.Add("PalletNumber")
            dtPallet.Columns.Add("GrowerCode")
            dtPallet.Columns.Add("PackrunCode")
            dtPallet.Columns.Add("MaturityAreaCode", Type.GetType("System.String"))
            dtPallet.Columns.Add("DonorPallet")
            dtPallet.Columns.Add("DonorGrowerCode")
            dtPallet.Columns.Add("DonorPackrunCode")
            dtPallet.Columns.Add("DonorMaturityAreaCode")
            dtPallet.Columns.Add("ResultIsPass")
            dtPallet.Columns.Add("SampleSizeID")
            dtPallet.Columns.Add("SampleSize")
            ' Columns are aliased to the names predefined on dtPallet, so each value loads into
            ' its matching column.
            strSQL = "SELECT ReferenceNumber, QCPin, QCPinID, PalletNumber, Grower AS GrowerCode, PackRun AS PackrunCode, MatArea AS MaturityAreaCode, DonorPallet, DonorGrower AS DonorGrowerCode, DonorPackRun AS DonorPackrunCode, DonorMatArea AS DonorMaturityAreaCode, ResultIsPass, SampleSizeID, SampleSize FROM ConditionCheckHeader"
            ' A failed read with no message of its own is reported as a missing header.
            If Not oFD.OpenRecord(strSQL, dtPallet, szErrorMessage) = True Then
                If szErrorMessage.Length = 0 Then
                    szErrorMessage = "No Condition Check Header record found."
                End If
                SendConditionCheckToTelroVik = False
                Exit Function
            End If
            For Each oRow As DataRow In dtPallet.Rows
                Try
                    ' MatArea is stored with a leading "*", and Mid from position 2 drops it:
                    ' "*AB" becomes "AB". An empty value gives a length of -1, Mid throws, and the
                    ' catch leaves the rest of that row as read.
                    oRow.Item("MaturityAreaCode") = Mid(oRow.Item("MaturityAreaCode"), 2, Len(oRow.Item("MaturityAreaCode")) - 1)               ' Removes the Maturity Area security char "*"
                    oRow.Item("DonorMaturityAreaCode") = Mid(oRow.Item("DonorMaturityAreaCode"), 2, Len(oRow.Item("DonorMaturityAreaCode")) - 1)               ' Removes the Maturity Area security char "*"
                Catch ex As Exception
                End Try
            Next

            ' Define the Sample Defect info
            dtSampleDefects.Columns.Add("DefectID")
            dtSampleDefects.Columns.Add("DefectDescription")
            dtSampleDefects.Columns.Add("DefectQty")
            strSQL = "SELECT DefectID, Description AS DefectDescription, DefectQty FROM ConditionCheckDefect"
            ' A failed defect read with no message is treated as no defects, so a check with no
            ' defects can still be sent.
            If Not oFD.OpenRecord(strSQL, dtSampleDefects, szErrorMessage) Then
                If szErrorMessage.Length > 0 Then
                    SendConditionCheckToTelroVik = False
                    Exit Function
                End If
            End If
            ' At least one header row is required; the defect table is added even when it is
            ' empty.
            If dtPallet.Rows.Count > 0 Then
                dsCCKDetails.Tables.Add(dtPallet)
                dsCCKDetails.Tables.Add(dtSampleDefects)
            Else
                szErrorMessage = "No Header Data."
                SendConditionCheckToTelroVik = False
                Exit Function
            End If

            ' The notes are pipe-joined as user ID, device IP, host name and the current mszGuid,
            ' and they also form the text of the success message.
            strEventLogNotes = gobjSettings.CurrentAppUserID & "|" & DeviceIPAddress & "|" & Net.Dns.GetHostName & "|" & mszGuid

            ' mszGuid is cleared before the send is attempted, so a retry after a failed send
            ' carries an empty value in that field.
            mszGuid = ""
            ' Let TelroVik process the result 
            If Not gobjTelroVikWeb.SendCCKToQM(1, dsCCKDetails, strEventLogNotes, False, szErrorMessage) Then
                SendConditionCheckToTelroVik = False
                Exit Function
            End If
            ' The success message is shown before the local tables are emptied.
            DisplayMessageBox(ErrorType.Success, Me, "Successful CCK Send", strEventLogNotes, gobjRFConnection.IsConnected)

            ' Defects are deleted before the header; if the header delete then fails, the defects
            ' are already gone.
            strSQL = "DELETE FROM ConditionCheckDefect"
            If Not oFD.ExecuteNonQuery(strSQL, szErrorMessage) Then
                SendConditionCheckToTelroVik = False
                Exit Function
            End If
            strSQL = "DELETE FROM ConditionCheckHeader"
            If Not oFD.ExecuteNonQuery(strSQL, szErrorMessage) Then
                SendConditionCheckToTelroVik = False
                Exit Function
            End If

            SendConditionCheckToTelroVik = True

        Catch ex As Exception
            szErrorMessage = "SendConditionCheckToTelroVik :" & ex.Message
        Finally
            Cursor.Current = Cursors.Default
            If oFD IsNot Nothing Then oFD.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Writes the source pallet to the local header only when mbSourcePalletIsDirty is set, and
    ''' returns True when there was nothing to save. It also snapshots the source grid lines to
    ''' CCSGLines.xml.
    ''' </summary>
    Private Function SaveSourcePalletInfo(ByRef szErrorMessage As String) As Boolean
        Dim nRecordCount As Integer = -1
        Dim oFD As DataAccess.AccessMyData = Nothing
        Dim strSQL As String = String.Empty

        Try
            oFD = New DataAccess.AccessMyData(gobjSettings.DatabaseConnectionString)

            ' Process any Source Pallet data -- this has to be 1st to insure the header record exists
            If mbSourcePalletIsDirty Then
                CType(grdSourcePalletLines.DataSource, DataTable).WriteXml(GetPermanentMemoryPath() & "\CCSGLines.xml")
                ' The row count decides between an INSERT and an UPDATE, so the table holds at
                ' most one header row created here.
                If Not GetRecordCount(nRecordCount, "SELECT * FROM ConditionCheckHeader", gobjSettings.DatabaseConnectionString, szErrorMessage) Then
                    Exit Function
                End If
                If nRecordCount = 0 Then
                    ' Single quotes are doubled inside every text value. MatArea is prefixed with
                    ' "*", which SendConditionCheckToTelroVik strips, and IsZespri is stored as 1
                    ' or 0.
                    strSQL = "INSERT INTO ConditionCheckHeader(ReferenceNumber, PalletNumber, Grower, PackRun, MatArea, IsZespri, MarketHold, SourceMaterialString) VALUES ('" & _
                                  Replace(txtReference.Text, "'", "''") & "', '" & Replace(SourcePallet, "'", "''") & "','" & Replace(SourceGrowerLine("grower").ToString, "'", "''") & "','" & Replace(SourceGrowerLine("packrun").ToString, "'", "''") & "','*" & Replace(SourceGrowerLine("maturityarea").ToString, "'", "''") & _
                                  "'," & IIf(IsZespri, 1, 0) & ",'" & Replace(MarketHold, "'", "''") & "','" & Replace(lblMaterialString1.Text, "'", "''") & "')"
                Else
                    ' This UPDATE has no WHERE, so it rewrites every header row; that matches the
                    ' single-row rule above.
                    strSQL = "UPDATE ConditionCheckHeader SET ReferenceNumber = '" & Replace(txtReference.Text, "'", "''") & _
                             "', PalletNumber ='" & Replace(SourcePallet, "'", "''") & "', Grower ='" & Replace(SourceGrowerLine("grower").ToString, "'", "''") & "', PackRun ='" & Replace(SourceGrowerLine("packrun").ToString, "'", "''") & "', MatArea ='*" & Replace(SourceGrowerLine("maturityarea").ToString, "'", "''") & _
                              "', IsZespri =" & IIf(IsZespri, 1, 0) & ",MarketHold ='" & Replace(MarketHold, "'", "''") & "', SourceMaterialString ='" & Replace(lblMaterialString1.Text, "'", "''") & "'"
                End If
                If Not oFD.ExecuteNonQuery(strSQL, szErrorMessage) Then
                    SaveSourcePalletInfo = False
                    Exit Function
                End If

                ' The dirty flag is cleared only after a successful write, so a failed save is
                ' retried on the next call.
                mbSourcePalletIsDirty = False
            End If

            SaveSourcePalletInfo = True

        Catch ex As Exception
            szErrorMessage = "UpdateTransfer :" & ex.Message
        Finally
            If oFD IsNot Nothing Then oFD.Dispose()
            oFD = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Stores pass or fail in every header row and then runs GetConditionCheckStatus, the same read
    ''' CreateSummary uses before it reads Result. Sending is enabled only when both steps succeed.
    ''' </summary>
    Private Function SetConditionCheckStatus(ByVal bPass As Boolean, ByRef szErrorMessage As String) As Boolean
        Dim oFD As DataAccess.AccessMyData = Nothing
        Dim strSQL As String = String.Empty
        Try
            oFD = New DataAccess.AccessMyData(gobjSettings.DatabaseConnectionString)
            strSQL = "UPDATE ConditionCheckHeader SET ResultIsPass = " & IIf(bPass, 1, 0)
            If Not oFD.ExecuteNonQuery(strSQL, szErrorMessage) Then
                SetConditionCheckStatus = False
                Exit Function
            End If
            If Not GetConditionCheckStatus(szErrorMessage) Then
                SetConditionCheckStatus = False
                Exit Function
            End If

            btnSend.Enabled = True

            SetConditionCheckStatus = True

        Catch ex As Exception
            szErrorMessage = "SetConditionCheckStatus :" & ex.Message
        Finally
            If oFD IsNot Nothing Then oFD.Dispose()
            oFD = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds the donor pallet to the existing header row. If SaveSourcePalletInfo has not yet
    ''' created that row, the UPDATE changes nothing.
    ''' </summary>
    Private Function SaveDonorPalletInfo(ByRef szErrorMessage As String) As Boolean
        Dim nRecordCount As Integer = -1
        Dim oFD As DataAccess.AccessMyData = Nothing
        Dim strSQL As String = String.Empty

        Try
            oFD = New DataAccess.AccessMyData(gobjSettings.DatabaseConnectionString)

            ' Process any Donor Pallet data -- this has to be 2nd to insure the grower/line/unload date etc. exists in the pallet table
            If mbDonorPalletIsDirty And grdDonorPalletLines.CurrentRowIndex >= 0 Then
                CType(grdDonorPalletLines.DataSource, DataTable).WriteXml(GetPermanentMemoryPath() & "\CCDGLines.xml")
                strSQL = "UPDATE ConditionCheckHeader SET DonorPallet ='" & Replace(DonorPallet, "'", "''") & "', DonorGrower ='" & Replace(DonorGrowerLine("grower").ToString, "'", "''") & "', DonorPackRun ='" & Replace(DonorGrowerLine("packrun").ToString, "'", "''") & _
                              "', DonorMatArea ='*" & Replace(DonorGrowerLine("maturityarea").ToString, "'", "''") & "', DonorMaterialString ='" & Replace(lblMaterialString4.Text, "'", "''") & "'"
                If Not oFD.ExecuteNonQuery(strSQL, szErrorMessage) Then
                    SaveDonorPalletInfo = False
                    Exit Function
                End If
                mbDonorPalletIsDirty = False
                btnPass.Enabled = True
                ' These remembered values carry over to the next check; ProcessPallet uses
                ' mszLastDonorPackRun to reselect the same pack run on the next donor scan.
                mszLastDonorPallet = DonorPallet
                mszLastDonorPackRun = DonorGrowerLine("packrun")
                mszLastDonorQCPin = txtQCPin.Text
            End If
            ' Send is enabled only after a result is recorded (0 fail or 1 pass) and disabled
            ' while Result is -1 pending. This runs even when nothing was saved.
            If Result >= 0 Then
                btnSend.Enabled = True
            Else
                btnSend.Enabled = False
            End If

            SaveDonorPalletInfo = True

        Catch ex As Exception
            szErrorMessage = "UpdateTransfer :" & ex.Message
        Finally
            If oFD IsNot Nothing Then oFD.Dispose()
            oFD = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Inserts or updates the current defect's quantity, then writes the selected sample size to
    ''' the header.
    ''' </summary>
    Private Function SaveDefects(ByRef szErrorMessage As String) As Boolean
        Dim nRecordCount As Integer = -1
        Dim oFD As DataAccess.AccessMyData = Nothing
        Dim strSQL As String = String.Empty

        Try
            oFD = New DataAccess.AccessMyData(gobjSettings.DatabaseConnectionString)
            ' The existing row is looked up by DefectID; the UPDATE below, however, locates rows
            ' by Description.
            If Not GetRecordCount(nRecordCount, "SELECT * FROM ConditionCheckDefect WHERE DefectID =" & CurrentDefectID, gobjSettings.DatabaseConnectionString, szErrorMessage) Then
                Exit Function
            End If
            If nRecordCount = 0 Then
                strSQL = "INSERT INTO ConditionCheckDefect(DefectID, Description, DefectQty) VALUES (" & _
                              CurrentDefectID & ", '" & Replace(CurrentDefectDescription, "'", "''") & "'," & CurrentDefectQty & ")"
            Else
                strSQL = "UPDATE ConditionCheckDefect SET DefectQty =" & CurrentDefectQty & " WHERE Description ='" & Replace(CurrentDefectDescription, "'", "''") & "'"
            End If
            If Not oFD.ExecuteNonQuery(strSQL, szErrorMessage) Then
                SaveDefects = False
                Exit Function
            End If

            ' Write the header rec with the Sample Size
            strSQL = "UPDATE ConditionCheckHeader SET SampleSizeID =" & lstSampleSizes.Item(cmbSampleSize.SelectedItemIndex).ID & ", SampleSize ='" & CurrentSampleSize & "'"
            If Not oFD.ExecuteNonQuery(strSQL, szErrorMessage) Then
                SaveDefects = False
                Exit Function
            End If
            SaveDefects = True

        Catch ex As Exception
            szErrorMessage = "UpdateTransfer :" & ex.Message
        Finally
            If oFD IsNot Nothing Then oFD.Dispose()
            oFD = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes the selected sample size to the header and then keeps it as the default for later
    ''' checks. The settings are changed only after the database update succeeds.
    ''' </summary>
    Private Function SaveSampleSize(ByRef szErrorMessage As String) As Boolean
        Dim oFD As DataAccess.AccessMyData = Nothing
        Dim strSQL As String = String.Empty

        Try
            oFD = New DataAccess.AccessMyData(gobjSettings.DatabaseConnectionString)

            ' Write the header rec with the Sample Size
            strSQL = "UPDATE ConditionCheckHeader SET SampleSizeID =" & lstSampleSizes.Item(cmbSampleSize.SelectedItemIndex).ID & ", SampleSize ='" & CurrentSampleSize & "'"
            If Not oFD.ExecuteNonQuery(strSQL, szErrorMessage) Then
                SaveSampleSize = False
                Exit Function
            End If

            With gobjSettings
                ' The sticky default is stored separately for ZIL and non-ZIL pallets, keyed by
                ' IsZespri from the source pallet.
                If IsZespri Then
                    .ConditionCheckingStickeySampleSizeZespriID = lstSampleSizes.Item(cmbSampleSize.SelectedItemIndex).ID
                Else
                    .ConditionCheckingStickeySampleSizeNonZespriID = lstSampleSizes.Item(cmbSampleSize.SelectedItemIndex).ID
                End If
                ' Settings are persisted at once, so the default survives a restart.
                .SaveSettings()
            End With
            SaveSampleSize = True

        Catch ex As Exception
            szErrorMessage = "SaveSampleSize :" & ex.Message
        Finally
            If oFD IsNot Nothing Then oFD.Dispose()
            oFD = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Removes the defect in the current grdDefects row by the description in its first column;
    ''' every local row with that description is deleted. With no current row the item read throws
    ''' and the function returns False.
    ''' </summary>
    Private Function DeleteDefect(ByRef szErrorMessage As String) As Boolean
        Dim oFD As DataAccess.AccessMyData = Nothing
        Dim strSQL As String = String.Empty
        Dim strDescription As String = String.Empty

        Try
            strDescription = grdDefects.Item(grdDefects.CurrentRowIndex, 0)
            oFD = New DataAccess.AccessMyData(gobjSettings.DatabaseConnectionString)
            strSQL = "DELETE FROM ConditionCheckDefect WHERE Description ='" & Replace(strDescription, "'", "''") & "'"
            If Not oFD.ExecuteNonQuery(strSQL, szErrorMessage) Then
                DeleteDefect = False
                Exit Function
            End If

            DeleteDefect = True

        Catch ex As Exception
            szErrorMessage = "UpdateTransfer :" & ex.Message
        Finally
            If oFD IsNot Nothing Then oFD.Dispose()
            oFD = Nothing
        End Try
    End Function

End Class
