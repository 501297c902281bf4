' Event handlers for a quality check form that records defects against a chosen sample size, marks
' source and donor pallet entries as changed, colours the summary list and controls the Pass and
' Fail buttons. The handlers share module state. While mbFormIsLoading is True, most handlers
' return at once, so code can set controls without triggering them. mszCurrentSampleSize holds the
' last accepted sample size so that a rejected choice can be undone. The two dirty flags record
' edits to pallet data. Most handlers end by calling ResetAutoLogout, so user activity restarts
' the logout timer.
Imports EvreRex.RoundTextBox
Imports BusinessObjects.Transaction
Imports BusinessObjects
Imports System.Data
Imports DataAccess
Imports EvreRex.ComboBox
Partial Public Class ConditionCheck
    Inherits EvreRex.TransparentControls.TForm

#Region " Private enums "
    Private Enum Masterdata
        MarketHold = 0
        QCPins = 1
        Defect = 2
        SampleSize = 3
    End Enum
    ''' <summary>
    ''' Passed to ProcessPallet to say which pallet a scanned number is for.
    ''' </summary>
    Private Enum PalletType
        Source = 1
        Donor = 2
    End Enum
    Private Enum Screens
        Source = 0
        Defects = 1
        Donor = 2
        Summary = 3
    End Enum
#End Region

#Region " Private Member Variables "

    ''' <summary>
    ''' The revert loop walks this list in step with the combo's item indexes, so its order must
    ''' match the combo's items.
    ''' </summary>
    Private lstSampleSizes As New List(Of ComboBoxItem)
    ''' <summary>
    ''' Checked first by most change handlers, and set during the sample size revert so the
    ''' reselection does not re-enter the handler.
    ''' </summary>
    Private mbFormIsLoading As Boolean
    ''' <summary>
    ''' Stored as text because it is matched against ComboBoxItem.Description when the previous
    ''' selection is restored.
    ''' </summary>
    Private mszCurrentSampleSize As String
    ''' <summary>
    ''' Set by edits to the reference, market or source pallet fields, but not while the form is
    ''' loading.
    ''' </summary>
    Private mbSourcePalletIsDirty As Boolean
    Private mbDonorPalletIsDirty As Boolean
    ''' <summary>
    ''' Starts empty, and btnUseLastDonorPallet copies it into DonorPallet as is.
    ''' </summary>
    Private mszLastDonorPallet As String = ""
#End Region

#Region " Form Events "

#Region " Defect Events "
    ''' <summary>
    ''' Deletes only when a row is current and the user answers Yes. If the delete or the grid
    ''' refresh fails, the method exits before disabling the button and before ResetAutoLogout.
    ''' </summary>
    Private Sub btnDefectRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDefectRemove.Click
        Dim szErrorMessage As String = String.Empty

        If grdDefects.CurrentRowIndex > -1 AndAlso DisplayMessageBox(ErrorType.YesNo, Me, "Delete Defect", "Are you sure you want to delete this Defect?", gobjRFConnection.IsConnected) = "Yes" Then
            If Not DeleteDefect(szErrorMessage) Then
                DisplayMessageBox(ErrorType.ErrorMsg, Me, "DeleteDefect", szErrorMessage, gobjRFConnection.IsConnected)
                Exit Sub
            End If
            If Not DisplayDefects(szErrorMessage) Then
                DisplayMessageBox(ErrorType.ErrorMsg, Me, "DisplayDefects", szErrorMessage, gobjRFConnection.IsConnected)
                Exit Sub
            End If
            btnDefectRemove.Enabled = False
        End If

        ResetAutoLogout()

    End Sub

    Private Sub grdDefects_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdDefects.CurrentCellChanged

        ' Highlights the whole row of the clicked cell. CurrentRowIndex is -1 when the grid has no
        ' current row.
        grdDefects.Select(grdDefects.CurrentRowIndex)

        If grdDefects.CurrentRowIndex >= 0 Then
            'CHeck to see if a DataRow Is Selected, if 1 is the first Row, index starts at 0
            btnDefectRemove.Enabled = True
        Else
            btnDefectRemove.Enabled = False
        End If
        ResetAutoLogout()
    End Sub
#End Region

    ''' <summary>
    ''' Accepts the new sample size only if it is at least the total of all DefectQty values in the
    ''' grid. For example, with defect rows of 3 and 4 the total is 7, so choosing 5 is rejected and
    ''' reverted, while 7 or 10 is accepted.
    ''' </summary>
    Private Sub cmbSampleSize_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSampleSize.SelectedItemChanged

        Dim iTotalDefectQty As Integer = 0

        Try

            If mbFormIsLoading Then Exit Sub
            ' With no defect rows there is nothing to check, and the new size is the one in force.
            If grdDefects.DataSource Is Nothing OrElse CType(grdDefects.DataSource, DataTable).Rows.Count = 0 Then
                mszCurrentSampleSize = CurrentSampleSize.ToString
                Exit Sub
            End If


            For Each dr As DataRow In CType(grdDefects.DataSource, DataTable).Rows
                ' A DefectQty that cannot be converted throws here, and the Catch shows its
                ' message.
                iTotalDefectQty += CInt(dr("DefectQty"))
            Next

            ' An equal value passes this check, so a sample size of 7 with 7 defects is kept.
            If CurrentSampleSize < iTotalDefectQty Then

                DisplayMessageBox(ErrorType.ErrorMsg, Me, "Sample Size Too Large", "The Sample Size you have selected exceeds the current Defect count.", gobjRFConnection.IsConnected)
                Dim i As Integer = 0
                ' Each pass selects index i before testing, so the loop stops with the matching
                ' item selected. If nothing matches, the last item stays selected. The selections
                ' made here raise this event again, so it is skipped as during loading.
                mbFormIsLoading = True
                For Each item As ComboBoxItem In lstSampleSizes
                    cmbSampleSize.SelectedItemIndex = i
                    If item.Description = mszCurrentSampleSize Then
                        Exit For
                    End If
                    i += 1
                Next
                mbFormIsLoading = False

            Else
                ''Set the new selected samplesize
                mszCurrentSampleSize = CurrentSampleSize.ToString

            End If

            ' Either branch returns the cursor to the quantity box with its text selected, ready
            ' for the next entry.
            txtDefectQuantity.Focus()
            txtDefectQuantity.SelectAll()

            ResetAutoLogout()
        Catch ex As Exception
            DisplayMessageBox(ErrorType.ErrorMsg, Me, "cmbSampleSize_SelectedItemChanged", ex.Message, gobjRFConnection.IsConnected)
        End Try
    End Sub

#Region " Scanning & Managers "

    ''' <summary>
    ''' Changes to the reference and the market count as source pallet edits, like the pallet number
    ''' itself.
    ''' </summary>
    Private Sub txtReference_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReference.Validated
        If mbFormIsLoading Then Exit Sub
        mbSourcePalletIsDirty = True
    End Sub

    Private Sub cmbMarket_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMarket.SelectedItemChanged
        If mbFormIsLoading Then Exit Sub
        mbSourcePalletIsDirty = True
        ResetAutoLogout()
    End Sub

    Private Sub txtSourcePallet_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSourcePallet.Validated
        If mbFormIsLoading Then Exit Sub
        mbSourcePalletIsDirty = True
        ResetAutoLogout()
    End Sub

    Private Sub txtDonorPallet_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDonorPallet.Validated
        If mbFormIsLoading Then Exit Sub
        mbDonorPalletIsDirty = True
        ResetAutoLogout()
    End Sub

    ''' <summary>
    ''' A newly chosen defect type clears the quantity, so no earlier number carries over to it.
    ''' </summary>
    Private Sub cmbDefect_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDefect.SelectedItemChanged
        If mbFormIsLoading Then Exit Sub
        txtDefectQuantity.Focus()
        txtDefectQuantity.Text = ""
        ResetAutoLogout()
    End Sub

#End Region

#Region " Summary "

    ''' <summary>
    ''' Owner-draws each summary line, with its background chosen from keywords in the line's text.
    ''' </summary>
    Private Sub lstSummary_DrawItem(ByVal sender As Object, ByVal e As OpenNETCF.Windows.Forms.DrawItemEventArgs) Handles lstSummary.DrawItem

        Dim iColorCode As Integer = 0
        ' The item font is kept local: setting the form's Font here would repaint the list from
        ' inside its own DrawItem on the desktop.
        Dim fntItem As System.Drawing.Font

        ' Select Case True takes the first test that matches, in this order. A line that contains
        ' both "Source" and "Fail" is therefore drawn grey, not red.
        Select Case True

            Case lstSummary.Items(e.Index).Text.Contains("Source")
                iColorCode = 1


            Case lstSummary.Items(e.Index).Text.Contains("Donor")
                iColorCode = 1

            Case lstSummary.Items(e.Index).Text.Contains("Defects")
                iColorCode = 1

            Case lstSummary.Items(e.Index).Text.Contains("Pass")
                iColorCode = 2

            Case lstSummary.Items(e.Index).Text.Contains("Fail")
                iColorCode = 3

            Case Else
                iColorCode = 0

        End Select

        Select Case iColorCode

            Case 1
                e.DrawBackground(Color.LightGray)
                fntItem = New System.Drawing.Font(Me.Font.Name, Me.Font.Size, System.Drawing.FontStyle.Bold)

            Case 2
                e.DrawBackground(Color.LightGreen)
                fntItem = New System.Drawing.Font(Me.Font.Name, Me.Font.Size, System.Drawing.FontStyle.Bold)

            Case 3
                e.DrawBackground(Color.Red)
                fntItem = New System.Drawing.Font(Me.Font.Name, Me.Font.Size, System.Drawing.FontStyle.Bold)

            Case Else
                e.DrawBackground(Color.White)
                fntItem = New System.Drawing.Font(Me.Font.Name, Me.Font.Size, System.Drawing.FontStyle.Regular)

        End Select

        ' The text is always drawn in black, 2 pixels in from the item's left edge.
        e.Graphics.DrawString(lstSummary.Items(e.Index).ToString, fntItem, New SolidBrush(Color.Black), e.Bounds.X + 2, e.Bounds.Y)

    End Sub

#End Region

    ''' <summary>
    ''' Once Result is anything other than -1, the buttons keep their state. Until then, they are
    ''' enabled only for a QC user at an index above 0.
    ''' </summary>
    Private Sub cmbQCUser_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbQCUser.SelectedItemChanged

        If mbFormIsLoading Then Exit Sub
        If Result <> -1 Then Exit Sub
        If cmbQCUser.SelectedItemIndex > 0 Then
            btnFail.Enabled = True
            btnPass.Enabled = True
        Else
            btnFail.Enabled = False
            btnPass.Enabled = False
        End If
        ResetAutoLogout()
    End Sub

    Private Sub txtDefectQuantity_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDefectQuantity.KeyDown
        ' Pressing Enter does the same as the add button, and passes Nothing for both sender and
        ' event args.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then btnAddDefect_Click(Nothing, Nothing)
        ResetAutoLogout()
    End Sub
#End Region

#Region " Reset screen "

    ''' <summary>
    ''' Loads the previous donor pallet number into the donor field and processes it again.
    ''' </summary>
    Private Sub TVistaButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUseLastDonorPallet.Click

        Dim szErrorMessage As String = String.Empty

        ''Check what donor Palletnummber is
        DonorPallet = mszLastDonorPallet

        ''And process = the donor
        If Not ProcessPallet(PalletType.Donor, DonorPallet, szErrorMessage) Then
            ' On failure, DonorPallet has already been assigned, but the dirty flag is not set.
            DisplayMessageBox(ErrorType.ErrorMsg, Me, "Donor Pallet Error", szErrorMessage, gobjRFConnection.IsConnected)
            Exit Sub
        End If
        txtQCPin.Focus()
        txtQCPin.SelectAll()
        ' Set only after ProcessPallet succeeds, and set directly because assigning DonorPallet in
        ' code does not raise the Validated event.
        mbDonorPalletIsDirty = True
        ResetAutoLogout()

    End Sub

#End Region

End Class
