' Runs the button-driven steps of a condition check: source pallet, defects, donor pallet and QC
' pin, summary, then pass/fail and send. Button_Click moves through the screens, and each step
' calls helpers in a fixed order, stopping at the first that returns False. Each helper returns a
' Boolean and passes its error text back through a ByRef szErrorMessage. Shared state is the local
' ConditionCheckHeader and ConditionCheckDefect tables plus form fields such as Result, QCPin and
' the dirty flags. NewConditionCheck empties both tables, and the later steps read them or update
' them in place.
Imports System.Data
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports DataAccess
Imports OpenNETCF.Threading
Imports OpenNETCF.Windows.Forms
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Drawing
Imports BusinessObjects.Common
Imports BusinessObjects.BreakDown

Imports EvreRex.TransparentControls
Imports EvreRex.iWheel
Imports EvreRex.TouchList

Partial Public Class ConditionCheck
    Inherits TForm

#Region " Pallet Checks "

    ''' <summary>
    ''' Asks the web service whether the source pallet and the pack run of the selected grower line
    ''' may be condition checked. It returns False with szErrorMessage set when there is no RF
    ''' connection, when the service reports an error, or when an exception is caught. An
    ''' informational service message becomes a Yes/No prompt. Answering "No" sets bStopHere and
    ''' resets the form through NewConditionCheck, but the function still returns True unless that
    ''' reset fails. Callers therefore test bStopHere separately from the return value.
    ''' </summary>
    Private Function CheckPalletIsOkToCCK(ByRef szErrorMessage As String, ByRef bStopHere As Boolean) As Boolean
        Const ThisMethod As String = "CheckPalletIsOkToCCK"
        Dim szMessage As String = String.Empty
        Dim bRetVal As Boolean = False

        Try
            Cursor.Current = Cursors.WaitCursor

            ' Checked before the service call, so nothing is sent while out of coverage.
            If gobjRFConnection.IsConnected = False Then
                szErrorMessage = "No WiFi coverage, please move back into a coverage area and try aagin"
                Return False
            End If

            ' A False result with an empty szErrorMessage does not count as a failure; execution
            ' falls through to the szMessage check below.
            If gobjTelroVikWeb.CheckPalletIsOkToCCK(SourcePallet.ToString, SourceGrowerLine("packrun").ToString, CInt(IsZespri), _
                                                       szMessage, szErrorMessage, 0) = False Then
                If szErrorMessage.Length > 0 Then Return False
            End If

            If szMessage.Length > 0 Then
                szMessage = szMessage & vbNewLine & _
                                        "Do you wish to continue with this Condition Check?"
                'Get the Response
                If DisplayMessageBox(ErrorType.Confirmation, Me, "Quality Mananger Warning", szMessage, gobjRFConnection.IsConnected) = "No" Then
                    ' Tells Button_Click to stop. The form has already been reset here, so nothing
                    ' should be saved for this pallet.
                    bStopHere = True
                    If NewConditionCheck(szErrorMessage) = False Then
                        Return False
                    End If
                End If
            End If


            bRetVal = True
        Catch ex As Exception
            szErrorMessage = "CheckPalletIsOkToCCK :" & ex.Message
        Finally
            ' Runs on every exit path, including the early Return statements inside the Try, so
            ' the wait cursor is never left showing.
            Cursor.Current = Cursors.Default
        End Try
        Return bRetVal
    End Function
#End Region

#Region " Event Routines "
    ''' <summary>
    ''' One handler serves all wizard buttons and dispatches on the button's Name. Within each case,
    ''' helpers run in order, and the first failure shows its message, titled with the helper's
    ''' name, and ends the click. ResetAutoLogout runs first on every click.
    ''' </summary>
    Private Sub Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext1.Click, btnClose1.Click, _
                                                                btnNext2.Click, btnBack2.Click, btnNew1.Click, btnPass.Click, btnFail.Click, btnBack4.Click, _
                                                                btnBack3.Click, btnNext3.Click, btnSend.Click

        Dim szErrorMessage As String = String.Empty
        Dim bStopHere As Boolean = False
        ResetAutoLogout()
        Select Case CType(sender, TVistaButton).Name
            Case "btnClose1", "btnClose3"
                CloseForm()

            Case "btnNext1"
                ' The pack run label is filled before the check, so it shows even when the check
                ' fails.
                lblPackRun.Text = SourceGrowerLine("packrun")
                If CheckPalletIsOkToCCK(szErrorMessage, bStopHere) = False Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "CheckPalletIsOkToCCK", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                End If

                ' The user declined the quality warning, and NewConditionCheck has already cleared
                ' everything, so the save steps must not run.
                If bStopHere = True Then Exit Sub

                'Update Pallet and Get Growers
                If SaveSourcePalletInfo(szErrorMessage) = False Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "SaveSourcePalletInfo", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                End If

                If LoadClassSpecificCombos(szErrorMessage) = False Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "LoadClassSpecificCombos", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                End If

                If DisplayDefects(szErrorMessage) = False Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "DisplayDefects", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                End If

                ' Records the sample size in effect when the Defects screen is entered.
                mszCurrentSampleSize = CurrentSampleSize.ToString
                btnBack4.Enabled = True
                SwapPanels(Screens.Defects)


            ' The sample size is saved before the Donor screen opens. The last donor pallet
            ' shortcut is offered only when a previous donor pallet was remembered.
            Case "btnNext2"
                'Save Sample Size
                If SaveSampleSize(szErrorMessage) = False Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "SaveSampleSize", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                End If
                'Enable the Last Donor Pallet Button only when there is one
                If mszLastDonorPallet.Length > 0 Then
                    btnUseLastDonorPallet.Enabled = True
                Else
                    btnUseLastDonorPallet.Enabled = False
                End If
                SwapPanels(Screens.Donor)

            Case "btnBack2"
                SwapPanels(Screens.Source)

            Case "btnBack3"
                SwapPanels(Screens.Defects)

            Case "btnNext3"
                ' Runs before the donor pallet is saved. ValidateAndUpdateQCPin returns True
                ' without any lookup when no donor pallet was entered.
                If ValidateAndUpdateQCPin(szErrorMessage) = False Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "ValidateQCPin", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                End If
                If SaveDonorPalletInfo(szErrorMessage) = False Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "SaveDonorPalletInfo", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                End If
                If CreateSummary(szErrorMessage) = False Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "CreateSummary", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                End If
                SwapPanels(Screens.Summary)

            Case "btnBack4"
                ' btnBack4 has two roles that depend on its caption. The Send path sets the
                ' caption to "New", and NewConditionCheck sets it back to "Back".
                If btnBack4.Text = "Back" Then
                    SwapPanels(Screens.Donor)
                Else
                    If NewConditionCheck(szErrorMessage) = False Then
                        DisplayMessageBox(ErrorType.WarningMsg, Me, "New Error", szErrorMessage, gobjRFConnection.IsConnected)
                        Exit Sub
                    End If
                End If

            ' SetConditionCheckStatus runs before ValidateAndUpdateQCUser, which picks its query
            ' from Result. CreateSummary then rebuilds the summary from the updated data.
            Case "btnFail"
                If SetConditionCheckStatus(False, szErrorMessage) = False Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "SetConditionCheckStatus", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                End If
                If ValidateAndUpdateQCUser(szErrorMessage) = False Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "ValidateAndUpdateQCUser", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                End If
                If CreateSummary(szErrorMessage) = False Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "CreateSummary", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                End If

            ' Same three steps as btnFail, with a pass status.
            Case "btnPass"
                If SetConditionCheckStatus(True, szErrorMessage) = False Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "SetConditionCheckStatus", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                End If
                If ValidateAndUpdateQCUser(szErrorMessage) = False Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "ValidateAndUpdateQCUser", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                End If
                If CreateSummary(szErrorMessage) = False Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "CreateSummary", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                End If

            Case "btnNew1"
                If NewConditionCheck(szErrorMessage) = False Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "New Error", szErrorMessage, gobjRFConnection.IsConnected)
                    Exit Sub
                End If

            ' The caption decides the action: "Send" validates the QC user and transmits the
            ' check, while "Close" closes the form. After a successful send, Pass and Fail are
            ' disabled and the summary list is cleared.
            Case "btnSend"
                If btnSend.Text = "Send" Then
                    If ValidateAndUpdateQCUser(szErrorMessage) = False Then
                        DisplayMessageBox(ErrorType.WarningMsg, Me, "ValidateAndUpdateQCUser", szErrorMessage, gobjRFConnection.IsConnected)
                        Exit Sub
                    End If
                    If SendConditionCheckToTelroVik(szErrorMessage) = False Then
                        DisplayMessageBox(ErrorType.WarningMsg, Me, "SendConditionCheckToTelroVik", szErrorMessage, gobjRFConnection.IsConnected)
                        Exit Sub
                    End If
                    btnPass.Enabled = False
                    btnFail.Enabled = False
                    lstSummary.Items.Clear()
                    lstSummary.Invalidate()
                    ' With more than one source line (for example three lines on the pallet), the
                    ' user may go on to another line of the same pallet. With a single line, the
                    ' buttons switch straight to Close and New.
                    If DirectCast(grdSourcePalletLines.DataSource, DataTable).Rows.Count > 1 Then
                        If DisplayMessageBox(ErrorType.Confirmation, Me, "Continue With Pallet?", "Do you wish to continue working on the current pallet?", gobjRFConnection.IsConnected) = "Yes" Then
                            ' Keeps the header and source pallet but clears defects and donor
                            ' data, so the next line can be checked.
                            If ContinueExistingCheck(szErrorMessage) = False Then
                                DisplayMessageBox(ErrorType.WarningMsg, Me, "ContinueExistingCheck", szErrorMessage, gobjRFConnection.IsConnected)
                                Exit Sub
                            End If
                        Else
                            btnSend.Text = "Close"
                            btnSend.ImageResxIcon = "Close16.png"
                            btnBack4.Text = "New"
                            btnBack4.ImageResxIcon = "New16.png"
                        End If
                    Else
                        btnSend.Text = "Close"
                        btnSend.ImageResxIcon = "Close16.png"
                        btnBack4.Text = "New"
                        btnBack4.ImageResxIcon = "New16.png"
                    End If
                Else
                    ' Reached on the second press, once the caption has become "Close".
                    CloseForm()
                End If

        End Select
    End Sub
#End Region

#Region " Constants, Database Updates"

    ''' <summary>
    ''' Looks up the entered QC pin by the Type column of the local QCPin table. It then selects the
    ''' QC user whose description matches the pin's Description and writes the pin's Type into
    ''' ConditionCheckHeader. When no donor pallet has been entered, it returns True without any
    ''' lookup. Apostrophes in the pin are doubled, so the quoted SQL literal stays intact.
    ''' </summary>
    Private Function ValidateAndUpdateQCPin(ByRef szErrorMessage As String) As Boolean
        Dim bRetVal As Boolean
        Dim datQCPin As New DataTable("QCPin")
        Dim odatQCPin As AccessMyData = Nothing
        Dim strSQL As String = String.Empty
        Dim szQCPinDescription As String = String.Empty

        Try
            If DonorPallet.Length = 0 Then
                Return True
            End If

            If QCPin.Length = 0 Then
                szErrorMessage = "Please enter a QC Pin Number."
                Return False
            End If

            datQCPin.Columns.Add("Type")
            datQCPin.Columns.Add("Description")

            strSQL = "SELECT Type,Description FROM QCPin WHERE Type ='" & QCPin.Replace("'", "''") & "'"

            odatQCPin = New AccessMyData(gobjSettings.DatabaseConnectionString)
            ' A False result with an empty message is treated as "no matching row". A non-empty
            ' message is a database error and is passed on unchanged.
            If odatQCPin.OpenRecord(strSQL, datQCPin, szErrorMessage) = False Then
                If szErrorMessage.Length = 0 Then
                    szErrorMessage = "QC Pin " & QCPin & " not found."
                End If
                Return False
            End If
            ' Only the first matching row is used.
            szQCPinDescription = datQCPin.Rows(0)("Description")

            ' The combo selection follows the loop index and stops on the first item whose
            ' Description matches. If nothing matches, the combo is left on the last item and this
            ' loop does not enable Pass or Fail.
            Dim index As Integer = 0
            For Each item As ComboBoxItem In lstQCUser
                cmbQCUser.SelectedItemIndex = index
                If item.Description = szQCPinDescription Then
                    btnPass.Enabled = True
                    btnFail.Enabled = True
                    Exit For
                End If
                index = index + 1
            Next

            ' The UPDATE has no WHERE clause, so it applies to every row of ConditionCheckHeader,
            ' which NewConditionCheck empties at the start of each check. The Type is converted
            ' with CInt and then written as a quoted literal; for example, Type "1234" gives QCPin
            ' ='1234'. A non-numeric Type throws and is caught below.
            strSQL = "UPDATE ConditionCheckHeader SET QCPin ='" & CInt(datQCPin.Rows(0)("Type")) & "'"
            If odatQCPin.ExecuteNonQuery(strSQL, szErrorMessage) = False Then
                Return False
            End If

            bRetVal = True
        Catch ex As Exception
            szErrorMessage = "ValidateAndUpdateQCPin :" & ex.Message
        Finally
            ' The data access object is disposed on every path, including the early Returns.
            If odatQCPin IsNot Nothing Then odatQCPin.Dispose()
        End Try
        Return bRetVal
    End Function

    ''' <summary>
    ''' Resolves the QC user chosen in cmbQCUser to a QCPinID and stores it in ConditionCheckHeader.
    ''' The query depends on Result. With 0, it matches on the user's description only. With 1, it
    ''' also matches the entered pin's Type when a pin is present. Any other value, such as no
    ''' result yet, is rejected with a prompt to select a QC user.
    ''' </summary>
    Private Function ValidateAndUpdateQCUser(ByRef szErrorMessage As String) As Boolean
        Dim bRetVal As Boolean
        Dim datQCPin As New DataTable("QCPin")
        Dim odatQCPin As AccessMyData = Nothing
        Dim strSQL As String = String.Empty

        Try
            datQCPin.Columns.Add("QCPinID")
            Select Case Result
                Case 0
                    ' cmbQCUser.SelectedItemIndex indexes lstQCUser directly. An out-of-range
                    ' index throws and is reported through the Catch.
                    strSQL = "SELECT QCPinID FROM QCPin WHERE Description ='" & lstQCUser.Item(cmbQCUser.SelectedItemIndex).Description.Replace("'", "''") & "'"
                Case 1
                    If QCPin.Length > 0 Then
                        strSQL = "SELECT QCPinID FROM QCPin WHERE Type ='" & QCPin.Replace("'", "''") & "' AND Description ='" & lstQCUser.Item(cmbQCUser.SelectedItemIndex).Description.Replace("'", "''") & "'"
                    Else
                        strSQL = "SELECT QCPinID FROM QCPin WHERE Description ='" & lstQCUser.Item(cmbQCUser.SelectedItemIndex).Description.Replace("'", "''") & "'"
                    End If
                Case Else
                    szErrorMessage = "Please select a QC User."
                    Return False
            End Select

            odatQCPin = New AccessMyData(gobjSettings.DatabaseConnectionString)
            ' No row means the description, or the description and pin, did not match an entry.
            If odatQCPin.OpenRecord(strSQL, datQCPin, szErrorMessage) = False Then
                If szErrorMessage.Length = 0 Then
                    szErrorMessage = "Incorrect Unsername/QCPin combination."
                End If
                Return False
            End If

            ' QCPinID is written unquoted as a number. Like the pin update, it applies to every
            ' header row.
            strSQL = "UPDATE ConditionCheckHeader SET QCPinID =" & CInt(datQCPin.Rows(0)("QCPinID"))
            If odatQCPin.ExecuteNonQuery(strSQL, szErrorMessage) = False Then
                Return False
            End If

            bRetVal = True
        Catch ex As Exception
            szErrorMessage = "ValidateQCPin :" & ex.Message
        Finally
            If odatQCPin IsNot Nothing Then odatQCPin.Dispose()
        End Try
        Return bRetVal
    End Function

    ''' <summary>
    ''' Starts a fresh check. It empties the defect and header tables, removes the grower-line XML
    ''' files, resets every input, grid and button, assigns a new mszGuid and returns to the Source
    ''' screen. A failed delete returns False before any control is reset, so the screen stays as it
    ''' was.
    ''' </summary>
    Private Function NewConditionCheck(ByRef szErrorMessage As String) As Boolean
        Const ThisMethod As String = "NewConditionCheck"

        Dim strSQL As String = String.Empty
        Dim bRetVal As Boolean

        Dim odatCommonData As AccessMyData = Nothing

        Try
            odatCommonData = New AccessMyData(gobjSettings.DatabaseConnectionString)
            'Delete the Defects
            strSQL = "DELETE FROM ConditionCheckDefect"
            ' Defects are deleted before the header rows they belong to.
            If odatCommonData.ExecuteNonQuery(strSQL, szErrorMessage) = False Then
                Return False
            End If
            'Clear out the entire ConditionCheckHeader Table
            strSQL = "DELETE FROM ConditionCheckHeader"
            If odatCommonData.ExecuteNonQuery(strSQL, szErrorMessage) = False Then
                Return False
            End If
            'Remove Dirty File
            RemoveGrowerLineXMLFiles()


            'Reset Controls
            ' The focus leaves the grids first: Mono's grid fails when it is left after losing its rows.
            ActiveControl = txtSourcePallet
            txtSourcePallet.Text = ""
            lblMaterialString1.Text = ""
            grdSourcePalletLines.DataSource = Nothing
            grdSourcePalletLines.Invalidate()

            txtDonorPallet.Text = ""
            lblMaterialString4.Text = ""
            grdDonorPalletLines.DataSource = Nothing
            grdDonorPalletLines.Invalidate()

            grdDefects.DataSource = Nothing
            grdDefects.Invalidate()

            txtQCPin.Text = ""

            txtDefectQuantity.Text = ""
            cmbDefect.SelectedItemIndex = 0

            btnSend.Text = "Send"
            btnSend.ImageResxIcon = "Send16.png"
            btnBack4.Text = "Back"
            btnBack4.ImageResxIcon = "Back16.png"

            ' btnNext1 stays disabled until a source grid row becomes current;
            ' grdSourcePalletLines_CurrentCellChanged enables it.
            btnNext1.Enabled = False
            btnSend.Enabled = True
            btnPass.Enabled = True
            btnFail.Enabled = True

            lstSummary.Items.Clear()
            lstDefects.Clear()
            lstSampleSizes.Clear()

            ' Each new check gets its own GUID.
            mszGuid = System.Guid.NewGuid.ToString

            SwapPanels(Screens.Source)
            txtSourcePallet.Focus()
            txtSourcePallet.SelectAll()

            ' Returning inside the Try still runs the Finally. After an exception, bRetVal is
            ' still False, so the function returns False.
            Return True
        Catch ex As Exception
            szErrorMessage = "NewConditionCheck :" & ex.Message
        Finally
            If odatCommonData IsNot Nothing Then odatCommonData.Dispose()
            odatCommonData = Nothing
        End Try
        Return bRetVal
    End Function
    ''' <summary>
    ''' Prepares another check on the same source pallet. It deletes only the defects, clears the
    ''' defect and donor controls and the QC pin, and deletes the donor lines file CCDGLines.xml
    ''' under the permanent memory path. The header rows and the source pallet stay in place. Both
    ''' dirty flags are then set, as the grid CurrentCellChanged handlers do when a row is picked.
    ''' </summary>
    Private Function ContinueExistingCheck(ByRef szErrorMessage As String) As Boolean
        Const ThisMethod As String = "NewConditionCheck"

        Dim strSQL As String = String.Empty
        Dim bRetVal As Boolean

        Dim odatCommonData As AccessMyData = Nothing

        Try
            odatCommonData = New AccessMyData(gobjSettings.DatabaseConnectionString)
            'Delete the Defects
            strSQL = "DELETE FROM ConditionCheckDefect"
            If odatCommonData.ExecuteNonQuery(strSQL, szErrorMessage) = False Then
                Return False
            End If
            ''Clear out the Defect Grid
            grdDefects.DataSource = Nothing
            grdDefects.Invalidate()
            cmbDefect.SelectedItemIndex = 0
            txtDefectQuantity.Text = ""
            ''Clear out the Donor Grid
            ActiveControl = txtSourcePallet
            txtDonorPallet.Text = ""
            lblMaterialString4.Text = ""
            grdDonorPalletLines.DataSource = Nothing
            grdDonorPalletLines.Invalidate()
            txtQCPin.Text = ""
            ''Clear out the Donor Excluded file
            If File.Exists(GetPermanentMemoryPath() & "\" & "CCDGLines" & ".xml") Then
                File.Delete(GetPermanentMemoryPath() & "\" & "CCDGLines" & ".xml")
            End If

            mbSourcePalletIsDirty = True
            mbDonorPalletIsDirty = True

            SwapPanels(Screens.Source)
            Return True
        Catch ex As Exception
            szErrorMessage = "NewConditionCheck :" & ex.Message
        Finally
            If odatCommonData IsNot Nothing Then odatCommonData.Dispose()
            odatCommonData = Nothing
        End Try
        Return bRetVal
    End Function
    ''' <summary>
    ''' Pressing Enter in the source pallet box loads that pallet through ProcessPallet. On failure,
    ''' the text is selected so the next scan or entry replaces it.
    ''' </summary>
    Private Sub txtSourcePallet_EnterPressed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSourcePallet.EnterPressed
        Dim strErrMsg As String = String.Empty

        If ProcessPallet(PalletType.Source, SourcePallet, strErrMsg) = False Then
            DisplayMessageBox(ErrorType.WarningMsg, Me, "Source Pallet Error", strErrMsg, gobjRFConnection.IsConnected)
            txtSourcePallet.Focus()
            txtSourcePallet.SelectAll()
        End If
        ResetAutoLogout()
    End Sub
    ''' <summary>
    ''' Ignored while the form is loading. A current row index of -1 means no row is current, so
    ''' btnNext1 is enabled only for an index of 0 or more.
    ''' </summary>
    Private Sub grdSourcePalletLines_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSourcePalletLines.CurrentCellChanged
        If mbFormIsLoading Then Exit Sub
        mbSourcePalletIsDirty = True
        grdSourcePalletLines.Select(grdSourcePalletLines.CurrentRowIndex)
        If grdSourcePalletLines.CurrentRowIndex >= 0 Then
            btnNext1.Enabled = True
        Else
            btnNext1.Enabled = False
        End If
        ResetAutoLogout()
    End Sub
    ''' <summary>
    ''' Donor counterpart of the source Enter handler.
    ''' </summary>
    Private Sub txtDonorPallet_EnterPressed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDonorPallet.EnterPressed
        Dim strErrMsg As String = String.Empty

        If ProcessPallet(PalletType.Donor, DonorPallet, strErrMsg) = False Then
            DisplayMessageBox(ErrorType.WarningMsg, Me, "Donor Pallet Error", strErrMsg, gobjRFConnection.IsConnected)
            txtDonorPallet.Focus()
            txtDonorPallet.SelectAll()
        End If
        ResetAutoLogout()
    End Sub
    ''' <summary>
    ''' Marks the donor pallet dirty and highlights the current row. Unlike the source grid, it does
    ''' not change any navigation button.
    ''' </summary>
    Private Sub grdDonorPalletLines_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDonorPalletLines.CurrentCellChanged
        If mbFormIsLoading Then Exit Sub
        mbDonorPalletIsDirty = True
        grdDonorPalletLines.Select(grdDonorPalletLines.CurrentRowIndex)
        ResetAutoLogout()
    End Sub

    ''' <summary>
    ''' Validates the entered defect quantity before saving. The quantity must be non-empty, numeric
    ''' and greater than zero, and added to the quantities already in the grid it must not exceed
    ''' CurrentSampleSize. For example, with a sample size of 10 and existing defects of 3 and 4
    ''' (total 7), entering 4 gives 11 and is rejected, while entering 3 gives exactly 10 and is
    ''' accepted.
    ''' </summary>
    Private Sub btnAddDefect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDefect.Click
        Const ThisMethod As String = "btnAddDefect_Click"
        Dim szErrorMessage As String = String.Empty
        Dim intDefects As Integer = 0
        Try
            ''Check to see if Exceeding Current Sample Size
            If txtDefectQuantity.Text.Length = 0 Then
                DisplayMessageBox(ErrorType.WarningMsg, Me, "SaveDefect", "Please enter a Defect Quantity.", gobjRFConnection.IsConnected)
                Exit Sub
            End If
            ' IsNumeric also accepts decimals, and CInt then rounds them to even; for example,
            ' "2.5" becomes 2. A value too large for Integer throws and is reported through the
            ' Catch.
            If IsNumeric(txtDefectQuantity.Text) = False Then
                DisplayMessageBox(ErrorType.WarningMsg, Me, "SaveDefect", "Please enter a valid Defect Quantity.", gobjRFConnection.IsConnected)
                Exit Sub
            End If
            If CInt(txtDefectQuantity.Text) <= 0 Then
                DisplayMessageBox(ErrorType.WarningMsg, Me, "SaveDefect", "Please enter a valid Defect Quantity.", gobjRFConnection.IsConnected)
                Exit Sub
            End If
            ' With no grid data yet, the new quantity alone is compared with the sample size.
            If DirectCast(grdDefects.DataSource, DataTable) IsNot Nothing Then
                Dim dr As DataRow
                For Each dr In (DirectCast(grdDefects.DataSource, DataTable)).Rows
                    intDefects = intDefects + CInt(dr("DefectQty"))
                Next
                If CInt(txtDefectQuantity.Text) + intDefects > CurrentSampleSize Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "SaveDefect", "This Defect Quantity would exceed your Sample Size.", gobjRFConnection.IsConnected)
                    Exit Sub
                End If
            Else
                If CInt(txtDefectQuantity.Text) > CurrentSampleSize Then
                    DisplayMessageBox(ErrorType.WarningMsg, Me, "SaveDefect", "This Defect Quantity would exceed your Sample Size.", gobjRFConnection.IsConnected)
                    Exit Sub
                End If
            End If
            ' The defect is saved first, and the grid is then reloaded from the table, so it shows
            ' what was stored.
            If SaveDefects(szErrorMessage) = False Then
                DisplayMessageBox(ErrorType.WarningMsg, Me, "SaveDefects", szErrorMessage, gobjRFConnection.IsConnected)
                Exit Sub
            End If
            If DisplayDefects(szErrorMessage) = False Then
                DisplayMessageBox(ErrorType.WarningMsg, Me, "DisplayDefects", szErrorMessage, gobjRFConnection.IsConnected)
                Exit Sub
            End If
            ' Row 0, column 1 is the DefectQty cell of the first row, given the Description,
            ' DefectQty column order set in DisplayDefects.
            grdDefects.CurrentCell = New DataGridCell(0, 1)
            ResetAutoLogout()
        Catch ex As Exception
            DisplayMessageBox(ErrorType.WarningMsg, Me, "Add Defect Error", ex.Message, gobjRFConnection.IsConnected)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads grdDefects from ConditionCheckDefect. The grid is cleared first, so when the table
    ''' has no rows it is left empty and True is returned. The grid layout is built only the first
    ''' time, while the grid has no table styles. After an exception the function ends with no
    ''' Return, so it yields the default False with szErrorMessage set.
    ''' </summary>
    Private Function DisplayDefects(ByRef szErrorMessage As String) As Boolean
        Const ThisMethod As String = "DisplayDefects"
        Dim datDefects As New DataTable("Defects")
        Dim datAccess As AccessMyData = Nothing
        Dim strSQL As String = String.Empty

        Try
            grdDefects.DataSource = Nothing
            grdDefects.Invalidate()

            datAccess = New AccessMyData(gobjSettings.DatabaseConnectionString)

            datDefects.Columns.Add("Description")
            datDefects.Columns.Add("DefectQty")
            strSQL = "SELECT Description,DefectQty FROM ConditionCheckDefect "

            If datAccess.OpenRecord(strSQL, datDefects, szErrorMessage) = False Then
                If szErrorMessage.Length = 0 Then
                    'No records found is not an error
                    Return True
                Else
                    Return False
                End If
            End If

            If grdDefects.TableStyles.Count = 0 Then
                FormatGrid(datDefects, grdDefects)
            End If

            grdDefects.DataSource = datDefects
            grdDefects.Invalidate()

            Return True
        Catch ex As Exception
            szErrorMessage = "DisplayDefects :" & ex.Message
        Finally
            If datAccess IsNot Nothing Then datAccess.Dispose()
            datAccess = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads ResultIsPass from ConditionCheckHeader into Result and sets the buttons from it. A
    ''' value of 0 or more enables Send, and a negative value disables it. With 0, Fail is disabled
    ''' and Pass enabled; with 1, the reverse; any other value leaves Pass and Fail unchanged. When
    ''' there are no header rows, it returns True and leaves Result and the buttons unchanged.
    ''' </summary>
    Private Function GetConditionCheckStatus(ByRef szErrorMessage As String) As Boolean
        Const ThisMethod As String = "DisplayDefects"
        Dim datResult As New DataTable("Result")
        Dim datAccess As AccessMyData = Nothing
        Dim strSQL As String = String.Empty

        Try

            datAccess = New AccessMyData(gobjSettings.DatabaseConnectionString)

            datResult.Columns.Add("ResultIsPass")
            strSQL = "SELECT ResultIsPass FROM ConditionCheckHeader "

            If datAccess.OpenRecord(strSQL, datResult, szErrorMessage) = False Then
                If szErrorMessage.Length = 0 Then
                    'No records found is not an error
                    Return True
                Else
                    Return False
                End If
            End If

            ' Only the first header row is read. A value that CInt cannot convert throws and is
            ' caught, so the function returns False.
            Result = CInt(datResult.Rows(0)("ResultIsPass"))
            If Result >= 0 Then
                btnSend.Enabled = True
            Else
                btnSend.Enabled = False
            End If
            Select Case Result
                Case 0
                    btnFail.Enabled = False
                    btnPass.Enabled = True
                Case 1
                    btnFail.Enabled = True
                    btnPass.Enabled = False
            End Select

            Return True
        Catch ex As Exception
            szErrorMessage = "DisplayDefects :" & ex.Message
        Finally
            If datAccess IsNot Nothing Then datAccess.Dispose()
            datAccess = Nothing
        End Try
    End Function

#End Region

End Class
