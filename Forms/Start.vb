Imports BusinessObjects
Imports BusinessObjects.Common
Imports BusinessObjects.TelroVikRFServer

''' <summary>
''' Log in, site, fruit class (material group) and the main menu, one TPanel page each. Each
''' screen opened from the menu gets its own auto-logout timer, disposed when the screen closes,
''' so a closed screen never sees a later Tick.
''' </summary>
Partial Public Class Start

#Region "Member variables"

    Private mpnlCurrent As EvreRex.TransparentControls.TPanel
    Private mfrmScreen As Form
    Private mtmrScreen As Timer
    Private lstSites As New List(Of ComboBoxItem)
    Private lstFruitClasses As New List(Of ComboBoxItem)

#End Region

#Region "Open / Close"

    Public Sub OpenForm()
        Dim szUsername As String = String.Empty
        Dim szErrorMessage As String = String.Empty

        AddHandler Common.EventHasOccurred, AddressOf Common_EventHasOccurred
        If GetLastLoggedInUser(szUsername, gobjSettings.DatabaseConnectionString, szErrorMessage) Then
            txtUsername.Text = szUsername
        End If
        If gobjSettings.AutoRFSend Then SetupAutoRF()
        SwapPanels(Nothing, pnlLogin)
        FillScreen(Me)
        Me.Show()
    End Sub

    Private Sub Start_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        RemoveHandler Common.EventHasOccurred, AddressOf Common_EventHasOccurred
        UnSetupAutoRF()
    End Sub

    Private Sub SwapPanels(ByVal pnlOld As EvreRex.TransparentControls.TPanel, ByVal pnlNew As EvreRex.TransparentControls.TPanel)
        If pnlOld IsNot Nothing Then pnlOld.SendToBack()
        pnlNew.Location = New Point(0, 0)
        pnlNew.BringToFront()
        mpnlCurrent = pnlNew
        tmrMenu.Enabled = False
        If pnlNew Is pnlMenu Then ResetAutoLogout(tmrMenu)
    End Sub

#End Region

#Region "Log in, site and fruit class"

    Private Sub btnLogin_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLogin.Click
        Dim szErrorMessage As String = String.Empty
        Dim szSiteIDs As String = String.Empty
        Dim bSiteFound As Boolean = False
        Dim objUser As New User(gobjSettings.DatabaseConnectionString)

        Try
            Cursor.Current = Cursors.WaitCursor
            If Not objUser.Logon(txtUsername.Text, txtPassword.Text, szErrorMessage, Me, bSiteFound, szSiteIDs) Then
                Cursor.Current = Cursors.Default
                DisplayMessageBox(ErrorType.Error, Me, "Log in", szErrorMessage, gobjRFConnection.IsConnected)
                Exit Sub
            End If
            gobjSettings.CurrentAppUserID = objUser.AppUserID
            gobjSettings.LastUserLogin = txtUsername.Text
            txtPassword.Text = String.Empty

            If bSiteFound Then
                ShowFruitClasses(pnlLogin)
            Else
                ShowSites()
            End If
        Catch ex As Exception
            DisplayMessageBox(ErrorType.Error, Me, "Log in", ex.Message, gobjRFConnection.IsConnected)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub ShowSites()
        Dim szErrorMessage As String = String.Empty
        Dim dt As New DataTable("Site")
        Dim objItem As ComboBoxItem

        dt.Columns.Add("SiteID")
        dt.Columns.Add("Description")
        If Not GetSites(dt, gobjSettings.DatabaseConnectionString, szErrorMessage) Then
            DisplayMessageBox(ErrorType.Error, Me, "Site", szErrorMessage, gobjRFConnection.IsConnected)
            Exit Sub
        End If
        lstSites.Clear()
        For Each dr As DataRow In dt.Rows
            objItem = New ComboBoxItem
            objItem.ID = CInt(dr("SiteID"))
            objItem.Description = CStr(dr("Description"))
            lstSites.Add(objItem)
        Next
        ' The combos reload a refilled list only when unbound first.
        cmbSite.DataSource = Nothing
        cmbSite.DataSource = lstSites
        cmbSite.SelectedItemIndex = 0
        SwapPanels(pnlLogin, pnlSite)
    End Sub

    Private Sub btnSiteNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSiteNext.Click
        If cmbSite.SelectedItemIndex < 0 OrElse cmbSite.SelectedItemIndex >= lstSites.Count Then Exit Sub
        gobjSettings.CurrentSiteID = lstSites(cmbSite.SelectedItemIndex).ID
        gobjSettings.CurrentSiteDescription = lstSites(cmbSite.SelectedItemIndex).Description
        ShowFruitClasses(pnlSite)
    End Sub

    ''' <summary>
    ''' The fruit classes are the cached material groups; with none cached the bin receipt
    ''' masterdata, which holds them, is downloaded first.
    ''' </summary>
    Private Sub ShowFruitClasses(ByVal pnlOld As EvreRex.TransparentControls.TPanel)
        Dim szErrorMessage As String = String.Empty
        Dim dt As DataTable = NewMaterialGroupTable()
        Dim objItem As ComboBoxItem
        Dim nSelected As Integer = 0

        If Not GetMaterialGroups(dt, gobjSettings.DatabaseConnectionString, szErrorMessage) Then
            szErrorMessage = String.Empty
            dt = NewMaterialGroupTable()
            If Not CheckForBinReceiptMasterdata(Me, szErrorMessage) OrElse Not GetMaterialGroups(dt, gobjSettings.DatabaseConnectionString, szErrorMessage) Then
                DisplayMessageBox(ErrorType.Error, Me, "Fruit Class", szErrorMessage, gobjRFConnection.IsConnected)
                Exit Sub
            End If
        End If
        lstFruitClasses.Clear()
        For Each dr As DataRow In dt.Rows
            objItem = New ComboBoxItem
            objItem.ID = CInt(dr("MaterialGroupID"))
            objItem.Description = CStr(dr("Description"))
            objItem.ProduceID = CInt(dr("ProduceID"))
            lstFruitClasses.Add(objItem)
            If objItem.ID = gobjSettings.CurrentMaterialGroupID Then nSelected = lstFruitClasses.Count - 1
        Next
        cmbFruitClass.DataSource = Nothing
        cmbFruitClass.DataSource = lstFruitClasses
        cmbFruitClass.SelectedItemIndex = nSelected
        SwapPanels(pnlOld, pnlFruitClass)
    End Sub

    Private Function NewMaterialGroupTable() As DataTable
        Dim dt As New DataTable("MaterialGroup")
        dt.Columns.Add("MaterialGroupID")
        dt.Columns.Add("Description")
        dt.Columns.Add("Colour")
        dt.Columns.Add("ProduceID")
        Return dt
    End Function

    Private Sub btnFruitClassNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFruitClassNext.Click
        If cmbFruitClass.SelectedItemIndex < 0 OrElse cmbFruitClass.SelectedItemIndex >= lstFruitClasses.Count Then Exit Sub
        gobjSettings.CurrentMaterialGroupID = lstFruitClasses(cmbFruitClass.SelectedItemIndex).ID
        gobjSettings.CurrentProduceID = lstFruitClasses(cmbFruitClass.SelectedItemIndex).ProduceID
        If Not gobjSettings.SaveSettings Then
            DisplayMessageBox(ErrorType.Error, Me, "Fruit Class", "Could not save Settings File", gobjRFConnection.IsConnected)
        End If
        ShowMenu()
    End Sub

    Private Sub btnSiteBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSiteBack.Click
        SwapPanels(pnlSite, pnlLogin)
    End Sub

    Private Sub btnFruitClassBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFruitClassBack.Click
        SwapPanels(pnlFruitClass, pnlLogin)
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub

#End Region

#Region "Main menu"

    Private Sub ShowMenu()
        ShowCurrent()
        lblStatus.Text = String.Empty
        SwapPanels(pnlFruitClass, pnlMenu)
    End Sub

    ''' <summary>The user, site and fruit class the menu works for; Settings can change the site.</summary>
    Private Sub ShowCurrent()
        lblCurrent.Text = gobjSettings.LastUserLogin & vbCrLf & gobjSettings.CurrentSiteDescription & vbCrLf & _
                          lstFruitClasses(cmbFruitClass.SelectedItemIndex).Description
    End Sub

    Private Sub btnBinReceipt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBinReceipt.Click
        If GetScreenMasterdata(MasterDataType.BinReceipts) Then OpenScreen(New BinReceipt)
    End Sub

    Private Sub btnGarnevikBinReceipts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGarnevikBinReceipts.Click
        If GetScreenMasterdata(MasterDataType.BinReceipts) Then OpenScreen(New GarnevikBinReceipts)
    End Sub

    Private Sub btnConditionCheck_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConditionCheck.Click
        If GetScreenMasterdata(MasterDataType.ConditionChecking) Then OpenScreen(New ConditionCheck)
    End Sub

    Private Sub btnEnquiry_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEnquiry.Click
        OpenScreen(New Enquiry)
    End Sub

    Private Sub btnInternalBinTransfer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnInternalBinTransfer.Click
        OpenScreen(New InternalBinTransfer)
    End Sub

    Private Sub btnLocation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLocation.Click
        OpenScreen(New Location)
    End Sub

    Private Sub btnSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSettings.Click
        OpenScreen(New ApplicationSettings)
    End Sub

    Private Sub btnAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAbout.Click
        OpenScreen(New About)
    End Sub

    Private Sub btnLogout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLogout.Click
        Logout()
    End Sub

    ''' <summary>
    ''' Downloads a screen's masterdata; the progress shows in lblStatus (MasterdataProgress).
    ''' </summary>
    Private Function GetScreenMasterdata(ByVal nType As MasterDataType) As Boolean
        Dim szErrorMessage As String = String.Empty

        If nType = MasterDataType.BinReceipts Then
            If CheckForBinReceiptMasterdata(Me, szErrorMessage) Then Return True
        ElseIf CheckForMasterdataAndDownload(nType, szErrorMessage) Then
            Return True
        End If
        Cursor.Current = Cursors.Default
        DisplayMessageBox(ErrorType.Error, Me, "Masterdata", szErrorMessage, gobjRFConnection.IsConnected)
        Return False
    End Function

    ''' <summary>
    ''' Opens a screen with its OpenForm and a timer of its own. A screen that stops in its
    ''' OpenForm (no scanner, no masterdata) is never shown and is disposed here.
    ''' </summary>
    Private Sub OpenScreen(ByVal frm As Form)
        Dim objScreen As Object = frm

        mtmrScreen = New Timer
        AddHandler mtmrScreen.Tick, AddressOf AutoLogout_Tick
        tmrMenu.Enabled = False
        mfrmScreen = frm
        AddHandler frm.FormClosed, AddressOf Screen_FormClosed
        FillScreen(frm)
        If TypeOf frm Is Enquiry Then
            ' Enquiry takes no timer, so nothing it does could restart one: its timer stays off.
            objScreen.OpenForm()
        Else
            ResetAutoLogout(mtmrScreen)
            objScreen.OpenForm(mtmrScreen)
        End If
        If Not frm.Visible Then
            Screen_FormClosed(frm, Nothing)
            frm.Dispose()
        End If
    End Sub

    Private Sub Screen_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        If sender IsNot mfrmScreen Then Exit Sub
        RemoveHandler mfrmScreen.FormClosed, AddressOf Screen_FormClosed
        mfrmScreen = Nothing
        UnSetupScanner()
        ' Settings changes the site as it is picked, saved or not.
        ShowCurrent()
        If mtmrScreen IsNot Nothing Then
            RemoveHandler mtmrScreen.Tick, AddressOf AutoLogout_Tick
            mtmrScreen.Dispose()
            mtmrScreen = Nothing
        End If
        If mpnlCurrent Is pnlMenu Then ResetAutoLogout(tmrMenu)
    End Sub

#End Region

#Region "Auto logout"

    ''' <summary>
    ''' AutoLogoutTime is in minutes; the timer runs only when AutoLogout is set.
    ''' </summary>
    Private Sub ResetAutoLogout(ByVal tmr As Timer)
        tmr.Enabled = False
        tmr.Interval = Math.Max(1, CInt(Val(gobjSettings.AutoLogoutTime))) * 60000
        tmr.Enabled = gobjSettings.AutoLogout
    End Sub

    ''' <summary>
    ''' The logout runs after the Tick, so a screen that closes itself on the same Tick does so
    ''' first.
    ''' </summary>
    Private Sub AutoLogout_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMenu.Tick
        CType(sender, Timer).Enabled = False
        Me.BeginInvoke(New MethodInvoker(AddressOf Logout))
    End Sub

    Private Sub Logout()
        If mfrmScreen IsNot Nothing Then mfrmScreen.Close()
        txtPassword.Text = String.Empty
        SwapPanels(pnlMenu, pnlLogin)
        Me.Activate()
    End Sub

#End Region

#Region "Events"

    Private Sub Common_EventHasOccurred(ByVal nType As EventType, ByVal nResult As EventResult, ByVal szData As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New EventHasOccurredEventHandler(AddressOf Common_EventHasOccurred), nType, nResult, szData)
            Exit Sub
        End If
        Select Case nType
            Case EventType.MasterdataProgress
                ' The download's last word, Stop, clears the line.
                lblStatus.Text = If(szData = "Stop", "", "Masterdata: " & szData)
                lblStatus.Refresh()
            Case EventType.Settings_Saved
                If mtmrScreen IsNot Nothing Then ResetAutoLogout(mtmrScreen)
                UnSetupAutoRF()
                If gobjSettings.AutoRFSend Then SetupAutoRF()
            Case EventType.LocationSent
                lblStatus.Text = If(nResult = EventResult.Success, "Locations sent", szData)
        End Select
    End Sub

#End Region

End Class
