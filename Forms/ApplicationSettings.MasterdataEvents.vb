' Handles the settings form's masterdata buttons and preference controls. Each checkbox, combo and
' text handler copies its control's value into the shared Common.gobjSettings object, sets
' mbIsDirty and relabels the save button. These handlers do nothing while mbFormIsLoading is set,
' so filling the controls during load does not mark the form as changed. Each masterdata button
' deletes one local table, resets the matching masterdata type and, for Bin Transfer and Empty
' Bin, clears the stored defaults and saves settings. It then closes the form so the user can
' download fresh data from the main menu. Purging all masterdata exits the application.
Imports BusinessObjects

Partial Public Class ApplicationSettings
    Inherits System.Windows.Forms.Form

#Region " Instance Variables "

    ''' <summary>
    ''' Names the masterdata groups. Members take the values 0 to 5 in declaration order.
    ''' </summary>
    Private Enum Masterdata
        TargetLocation
        PickGang
        BinType
        TruckCompany
        ProductionFacility
        ThirdParties
    End Enum

#End Region

#Region " Form Events "

    ''' <summary>
    ''' Runs three steps in order: delete the ProductionFacility table, reset SiteMD, then clear the
    ''' site defaults and save. If a step fails, the handler restores the cursor, shows strErrorMsg
    ''' and stops. Work already done by earlier steps stays done.
    ''' </summary>
    Private Sub TVistaButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetBinTransferMasterdata.Click

        Dim strErrorMsg As String = String.Empty

        Cursor.Current = Cursors.WaitCursor

        ' Get Masterdata for Bin Transfer
        If Not Common.DeleteMasterdataByTable("ProductionFacility", Common.gobjSettings.DatabaseConnectionString, strErrorMsg) Then
            Common.DisplayMessageBox(Common.ErrorType.Error, Me, "Masterdata Error", strErrorMsg, Common.gobjRFConnection.IsConnected)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If Not Common.ResetMasterdata(TelroVikRFServer.MasterDataType.SiteMD, Common.gobjSettings.DatabaseConnectionString, strErrorMsg) Then
            Common.DisplayMessageBox(Common.ErrorType.Error, Me, "Masterdata Error", strErrorMsg, Common.gobjRFConnection.IsConnected)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        With Common.gobjSettings
            ' -1 is the same value the combo handlers treat as "no real entry", so both site
            ' defaults become unset.
            .BinTransferLoadoutSiteDefault = -1
            .BinTransferTransferSiteDefault = -1
            ' Settings changed in memory are only written out here. If the save fails, the
            ' defaults stay -1 in memory but the file keeps the old IDs.
            If Not .SaveSettings() Then
                strErrorMsg = "Cannot save Settings File."
                Cursor.Current = Cursors.Default
                Common.DisplayMessageBox(Common.ErrorType.Error, Me, "Masterdata Error", strErrorMsg, Common.gobjRFConnection.IsConnected)
                Exit Sub
            End If
        End With

        Cursor.Current = Cursors.Default

        Common.DisplayMessageBox(Common.ErrorType.Error, Me, "Get New Masterdata", "Bin Transfer Masterdata has been deleted, please click the Bin Transfer button from the Main Menu to get the latest from TelroVik.", Common.gobjRFConnection.IsConnected)

        ' Reached only when the delete, the reset and the save have all succeeded.
        CloseForm()
    End Sub

    Private Sub cmbSiteToTransfer_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSiteToTransfer.SelectedItemChanged

        If mbFormIsLoading Then Exit Sub
        ' The combo's selected index is used directly as an index into lstBinTransferTransferSite,
        ' so both must hold the same entries in the same order. An entry whose ID is -1 returns
        ' before anything is marked dirty. For example, if index 2 holds ID 7, the default becomes
        ' 7.
        If lstBinTransferTransferSite.Item(cmbSiteToTransfer.SelectedItemIndex).ID = -1 Then Exit Sub

        mbIsDirty = True
        Common.gobjSettings.BinTransferTransferSiteDefault = lstBinTransferTransferSite.Item(cmbSiteToTransfer.SelectedItemIndex).ID
        btnSave.Text = "Save & Close"
    End Sub

    Private Sub cmbSiteToLoadout_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSiteToLoadout.SelectedItemChanged

        If mbFormIsLoading Then Exit Sub
        ' Same index-to-list lookup as the transfer-site combo, but against
        ' lstBinTransferLoadoutSite. Entries with ID -1 leave the default unchanged.
        If lstBinTransferLoadoutSite.Item(cmbSiteToLoadout.SelectedItemIndex).ID = -1 Then Exit Sub

        mbIsDirty = True
        Common.gobjSettings.BinTransferLoadoutSiteDefault = lstBinTransferLoadoutSite.Item(cmbSiteToLoadout.SelectedItemIndex).ID
        btnSave.Text = "Save & Close"
    End Sub

    ''' <summary>
    ''' Validated fires when focus leaves the box after validation, not on every keystroke. The
    ''' stored value is whatever the form's CCQCPinPrefix property returns at that moment.
    ''' </summary>
    Private Sub txtCCQCPinPrefix_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCCQCPinPrefix.Validated
        If mbFormIsLoading Then Exit Sub

        mbIsDirty = True
        Common.gobjSettings.CCQCPinPrefix = Me.CCQCPinPrefix
        btnSave.Text = "Save & Close"
    End Sub

    Private Sub chkUsePalletInformationScreen_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUsePalletInformationScreen.CheckStateChanged
        If mbFormIsLoading Then Exit Sub

        mbIsDirty = True
        Common.gobjSettings.UsePalletInformationScreen = Me.UsePalletInformationScreen
        btnSave.Text = "Save & Close"
    End Sub

    ''' <summary>
    ''' Follows the Bin Transfer reset sequence, but deletes the Grower table, resets GrowerMD and
    ''' clears the bin type and truck company defaults. Any failure shows the message and stops
    ''' before the later steps.
    ''' </summary>
    Private Sub TVistaButton1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmptyBinTransferMasterdata.Click

        Dim strErrorMsg As String = String.Empty

        Cursor.Current = Cursors.WaitCursor

        ' Get Masterdata for Bin Transfer (Empty)
        If Not Common.DeleteMasterdataByTable("Grower", Common.gobjSettings.DatabaseConnectionString, strErrorMsg) Then
            Common.DisplayMessageBox(Common.ErrorType.Error, Me, "Masterdata Error", strErrorMsg, Common.gobjRFConnection.IsConnected)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If Not Common.ResetMasterdata(TelroVikRFServer.MasterDataType.GrowerMD, Common.gobjSettings.DatabaseConnectionString, strErrorMsg) Then
            Common.DisplayMessageBox(Common.ErrorType.Error, Me, "Masterdata Error", strErrorMsg, Common.gobjRFConnection.IsConnected)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        With Common.gobjSettings
            .EmptyBinBinTypeDefault = -1
            .EmptyBinTruckCoDefault = -1

            ' Both cleared defaults reach the settings file only if this save succeeds.
            If Not .SaveSettings() Then
                strErrorMsg = "Cannot save Settings File."
                Cursor.Current = Cursors.Default
                Common.DisplayMessageBox(Common.ErrorType.Error, Me, "Masterdata Error", strErrorMsg, Common.gobjRFConnection.IsConnected)
                Exit Sub
            End If
        End With

        Cursor.Current = Cursors.Default

        Common.DisplayMessageBox(Common.ErrorType.Error, Me, "Get New Masterdata", "Bin Empty Transfer Masterdata has been deleted, please click the ZEmpty Bin Transfer button from the Main Menu to get the latest from TelroVik.", Common.gobjRFConnection.IsConnected)

        CloseForm()
    End Sub

    Private Sub chkTimeSync_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTimeSync.CheckStateChanged
        If mbFormIsLoading Then Exit Sub

        mbIsDirty = True
        Common.gobjSettings.TimeSync = Me.TimeSync
        btnSave.Text = "Save & Close"
    End Sub

    Private Sub cmbEmptyBinTruckCo_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmptyBinTruckCo.SelectedItemChanged

        If mbFormIsLoading Then Exit Sub
        ' lstEmptyBinTruckCompany must line up index for index with the combo's items. A -1 ID
        ' leaves EmptyBinTruckCoDefault as it was.
        If lstEmptyBinTruckCompany.Item(cmbEmptyBinTruckCo.SelectedItemIndex).ID = -1 Then Exit Sub

        mbIsDirty = True
        Common.gobjSettings.EmptyBinTruckCoDefault = lstEmptyBinTruckCompany.Item(cmbEmptyBinTruckCo.SelectedItemIndex).ID
        btnSave.Text = "Save & Close"
    End Sub

    Private Sub cmbEmptyBinBinType_SelectedItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmptyBinBinType.SelectedItemChanged

        If mbFormIsLoading Then Exit Sub
        ' Same rule as the truck company combo, using lstEmptyBinBinType. A placeholder entry with
        ' ID -1 is not stored.
        If lstEmptyBinBinType.Item(cmbEmptyBinBinType.SelectedItemIndex).ID = -1 Then Exit Sub

        mbIsDirty = True
        Common.gobjSettings.EmptyBinBinTypeDefault = lstEmptyBinBinType.Item(cmbEmptyBinBinType.SelectedItemIndex).ID
        btnSave.Text = "Save & Close"
    End Sub

    ''' <summary>
    ''' Creates a new waiting bar on each call and adds it to the given panel at a fixed 219 by 50
    ''' size and position (12, 256) in the panel's coordinates.
    ''' </summary>
    Private Sub DownloadMasterdata(ByVal pnl As Panel)
        Dim waitingBar As New EvreRex.WaitingBar.WaitingBar
        waitingBar.Size = New System.Drawing.Size(219, 50)
        waitingBar.Location = New System.Drawing.Point(12, 256)
        pnl.Controls.Add(waitingBar)
    End Sub

    ''' <summary>
    ''' Deletes the Room table and resets RoomMD. Unlike the other two masterdata buttons, it clears
    ''' no defaults and does not save settings before closing.
    ''' </summary>
    Private Sub TVistaButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetBinAuditMasterdata.Click
        Dim strErrorMsg As String = String.Empty

        Cursor.Current = Cursors.WaitCursor

        ' Get Masterdata for Bin Audit
        If Not Common.DeleteMasterdataByTable("Room", Common.gobjSettings.DatabaseConnectionString, strErrorMsg) Then
            Common.DisplayMessageBox(Common.ErrorType.Error, Me, "Masterdata Error", strErrorMsg, Common.gobjRFConnection.IsConnected)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        If Not Common.ResetMasterdata(TelroVikRFServer.MasterDataType.RoomMD, Common.gobjSettings.DatabaseConnectionString, strErrorMsg) Then
            Common.DisplayMessageBox(Common.ErrorType.Error, Me, "Masterdata Error", strErrorMsg, Common.gobjRFConnection.IsConnected)
            Cursor.Current = Cursors.Default
            Exit Sub
        End If

        Cursor.Current = Cursors.Default

        Common.DisplayMessageBox(Common.ErrorType.Error, Me, "Get New Masterdata", "Bin Audit Masterdata has been deleted, please click the Bin Audit button from the Main Menu to get the latest from TelroVik.", Common.gobjRFConnection.IsConnected)

        CloseForm()
    End Sub

    Private Sub btnPurgeAllMAsterdata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurgeAllMAsterdata.Click

        Dim strErrMsg As String = String.Empty

        ' Purges all masterdata and resets defaults using the shared settings object. A failure
        ' only shows the returned message; the handler then carries on to the restart prompt.
        If Not Common.PurgeAllMasterdataAndResetAllDefaults(Common.gobjSettings, Me, strErrMsg) Then
            MsgBox(strErrMsg)
        End If

        MsgBox("TelroVik Mobile will now exit, please restart and download masterdata as required.", MsgBoxStyle.Exclamation, "Restart TelroVik Mobile")
        ' The form is closed before Application.Exit, and this happens whether or not the purge
        ' succeeded.
        CloseForm()
        Application.Exit()
    End Sub

    Private Sub chkSingleYardPerDocketMod11_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSingleYardPerDocketMod11.CheckStateChanged
        If mbFormIsLoading Then Exit Sub

        mbIsDirty = True
        btnSave.Text = "Save & Close"
        ' Marks the form dirty before storing the value. Both steps always run together, so their
        ' order has no visible effect.
        Common.gobjSettings.SingleYardPerDocketMod11 = SingleYardPerDocketMod11
    End Sub

    Private Sub chkBinReceiptOverrideSite_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBinReceiptOverrideSite.CheckStateChanged
        If mbFormIsLoading Then Exit Sub

        mbIsDirty = True
        btnSave.Text = "Save & Close"
        ' CBool of a CheckState gives False only for Unchecked (0). Checked (1) and Indeterminate
        ' (2) both store True.
        Common.gobjSettings.BinReceiptsAllowOverrideSite = CBool(chkBinReceiptOverrideSite.CheckState)
    End Sub

    Private Sub chkBinReceiptsUsePickBlock_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBinReceiptsUsePickBlock.CheckStateChanged
        If mbFormIsLoading Then Exit Sub

        mbIsDirty = True
        btnSave.Text = "Save & Close"
        ' Converted the same way as the override-site checkbox, so an indeterminate state also
        ' counts as enabled.
        Common.gobjSettings.BinReceiptsUsePickBlock = CBool(chkBinReceiptsUsePickBlock.CheckState)
    End Sub

#End Region

End Class
