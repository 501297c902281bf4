' Part of a paged settings form. It lays out five full-size panels for a smaller screen, fills the
' option lists, and copies the saved settings into the form's properties. It can also rebuild the
' site list from the remote master-data service and switch the visible page. SetupControls calls
' LoadCombos before setting list defaults that read list counts. lstSites is created in
' SetupControls and later cleared and refilled in place by SiteHasChangedReloadCombo. Both update
' the shared gobjSettings, and SiteHasChangedReloadCombo also replaces the mobjAccessMyData field.
Partial Class ApplicationSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rearranges the form by fixed offsets and absolute coordinates and hides the web service
    ''' address inputs. Every move is relative to a control's current position, so a second call
    ''' would shift everything again.
    ''' </summary>
    Private Sub CV30Resize()

        ' Vertical shift for the navigation buttons; each also moves 73 px left, so a button at
        ' (300, 250) ends at (227, 205).
        Dim intAdjust As Integer = 45

        TLabel10.Visible = False
        txtServer.Visible = False
        txtFolder.Visible = False
        txtFile.Visible = False

        ' Anchors are cleared before the buttons move, so they are no longer pinned to panel edges
        ' when the panels are resized to the form further down.
        btnClose1.Anchor = Nothing
        btnNext1.Anchor = Nothing
        btnBack2.Anchor = Nothing
        btnNext2.Anchor = Nothing
        btnBack5.Anchor = Nothing
        btnSave.Anchor = Nothing

        ' Buttons
        btnClose1.Location = New Point(btnClose1.Location.X - 73, btnClose1.Location.Y - intAdjust)
        btnNext1.Location = New Point(btnNext1.Location.X - 73, btnNext1.Location.Y - intAdjust)
        btnBack2.Location = New Point(btnBack2.Location.X - 73, btnBack2.Location.Y - intAdjust)
        btnNext2.Location = New Point(btnNext2.Location.X - 73, btnNext2.Location.Y - intAdjust)
        btnBack5.Location = New Point(btnBack5.Location.X - 73, btnBack5.Location.Y - intAdjust)
        btnSave.Location = New Point(btnSave.Location.X - 73, btnSave.Location.Y - intAdjust)

        ' Page Header
        lblPrefixes.Location = New Point(TLabel1.Location.X + TLabel1.Size.Width, 0)
        lblPrefixes.Size = New Size(Me.Size.Width - TLabel1.Size.Width, lblPrefixes.Size.Height)

        lblRoomPrefix.Location = New Point(lblPrefixes.Location.X, lblMode.Location.Y)
        ' Each text box sits 80 px right of its label and each checkbox 50 px right of the text
        ' box. The row, column and height lines reuse these X values, so all four prefix lines
        ' form aligned columns. BringToFront keeps the boxes above any overlapping label.
        txtRoomPrefix.Location = New Point(lblRoomPrefix.Location.X + 80, lblMode.Location.Y)
        txtRoomPrefix.BringToFront()
        chkRequiredRoom.Location = New Point(txtRoomPrefix.Location.X + 50, lblMode.Location.Y)

        lblRowPrefix.Location = New Point(lblRoomPrefix.Location.X, TLabel8.Location.Y)
        txtRowPrefix.Location = New Point(txtRoomPrefix.Location.X, lblRowPrefix.Location.Y)
        txtRowPrefix.BringToFront()
        chkRequiredRow.Location = New Point(chkRequiredRoom.Location.X, lblRowPrefix.Location.Y)

        lblColPrefix.Location = New Point(lblRoomPrefix.Location.X, TLabel13.Location.Y)
        txtColPrefix.Location = New Point(txtRoomPrefix.Location.X, lblColPrefix.Location.Y)
        txtColPrefix.BringToFront()
        chkRequiredCol.Location = New Point(chkRequiredRoom.Location.X, lblColPrefix.Location.Y)

        ' The height line has no reference label, so it is placed 55 px below the column line.
        lblHeiPrefix.Location = New Point(lblRoomPrefix.Location.X, TLabel13.Location.Y + 55)
        txtHeiPrefix.Location = New Point(txtRoomPrefix.Location.X, lblHeiPrefix.Location.Y)
        txtHeiPrefix.BringToFront()
        chkRequiredHei.Location = New Point(chkRequiredRoom.Location.X, lblHeiPrefix.Location.Y)

        ' Page Size
        pnlSettings1.Size = Me.Size
        pnlSettings2.Size = Me.Size
        pnlSettings3.Size = Me.Size
        pnlSettings4.Size = Me.Size
        pnlSettings5.Size = Me.Size

        TLabel18.Size = New Size(Me.Size.Width, TLabel18.Size.Height)
        TLabel11.Size = New Size(Me.Size.Width, TLabel11.Size.Height)


        btnGetMasterdata.Location = New Point(txtBinReceiptTruckCOmpanyPrefix.Location.X + 47, txtBinReceiptTruckCOmpanyPrefix.Location.Y)
        btnGetMasterdata.Size = New Size(btnGetMasterdata.Size.Width - 30, btnGetMasterdata.Size.Height)


        ' The checkbox's bottom edge lands 5 px below the top of btnBack2: with the button at Y
        ' 205 and a checkbox 30 high, the checkbox goes to Y 180. TLabel16 sits 40 px to its right
        ' as its caption.
        chkSingleYardPerDocket.Location = New Point(btnBack2.Location.X, btnBack2.Location.Y - chkSingleYardPerDocket.Size.Height + 5)
        TLabel16.Location = New Point(chkSingleYardPerDocket.Location.X + 40, chkSingleYardPerDocket.Location.Y)
        TLabel16.Size = New Size(250, TLabel8.Size.Height - 10)
        TLabel16.TextAlignHorizontal = StringAlignment.Near

        TLabel35.Size = New Size(Me.Size.Width, TLabel35.Size.Height)
        TLabel25.Size = New Size(Me.Size.Width, TLabel25.Size.Height)

        Dim ctlTempControl As Control
        ' Only direct children of page 3 are moved; controls nested inside them keep their
        ' positions relative to their container.
        For Each ctlTempControl In pnlSettings3.Controls
            ' Page 3 controls below Y 115 move up 60, so Y 200 becomes 140, and those below Y 260 move up 65.
            If ctlTempControl.Location.Y > 260 Then
                ctlTempControl.Location = New Point(ctlTempControl.Location.X, ctlTempControl.Location.Y - 65)
            ElseIf ctlTempControl.Location.Y > 115 Then
                ctlTempControl.Location = New Point(ctlTempControl.Location.X, ctlTempControl.Location.Y - 60)
            End If
        Next


        ' Pages 3 and 4 copy page 2's button positions, so these lines must run after those
        ' buttons are shifted above.
        btnBack3.Location = btnBack2.Location
        btnNext3.Location = btnNext2.Location

        btnGetMasterdata.Text = "Get Master Data"
        btnGetMasterdata.Size = New Size(168, 100)
        ' Copies btnGetMasterdata's final size and location, so both master-data buttons occupy
        ' the same spot on their pages.
        btnGetBinTransferMasterdata.Size = btnGetMasterdata.Size
        btnGetBinTransferMasterdata.Location = btnGetMasterdata.Location
        btnGetBinTransferMasterdata.Text = "Get Master data"

        TLabel38.Size = New Size(Me.Size.Width, TLabel38.Size.Height)
        TLabel36.Size = TLabel38.Size
        TLabel36.Location = New Point(0, 136)

        ' The bin audit and empty bin controls get absolute coordinates rather than offsets from
        ' their current positions.
        btnGetBinAuditMasterdata.Location = New Point(6, 54)
        btnGetBinAuditMasterdata.Size = New Size(628, 70)

        TLabel34.Location = New Point(14, 188)
        TLabel33.Location = New Point(14, 244)

        cmbEmptyBinTruckCo.Location = New Point(198, 190)
        cmbEmptyBinBinType.Location = New Point(198, 244)

        btnEmptyBinTransferMasterdata.Location = New Point(6, 290)
        btnEmptyBinTransferMasterdata.Size = New Size(628, 70)

        btnBack4.Location = btnBack2.Location
        btnNext4.Location = btnNext2.Location

        ' Page 1 ends up in front once the layout is done.
        pnlSettings1.BringToFront()
    End Sub
#Region "Clean up Code"

    ''' <summary>
    ''' Downloads site master data, replaces every row of the local Site table, rebuilds lstSites
    ''' and rebinds cmbSite. It returns False with szErrorMessage set on failure. After an exception
    ''' the message is prefixed with ":" and the function ends without a Return, so the result is
    ''' False. With no connection it shows a message and returns True without changing anything.
    ''' </summary>
    Private Function SiteHasChangedReloadCombo(ByRef szErrorMessage As String) As Boolean

        Dim szSQLStatement As String = String.Empty
        Dim szDescription As String = String.Empty
        Dim szCurrentSiteID As String = String.Empty

        Try
            If BusinessObjects.Common.gobjRFConnection.IsConnected = False Then
                MsgBox("Please move into WiFi coveraqge range and try again.")
                Return True
            End If

            ' A fresh data-access object is built from the configured connection string on every
            ' call and kept in the class field.
            mobjAccessMyData = New DataAccess.AccessMyData(BusinessObjects.Common.gobjSettings.DatabaseConnectionString)

            Dim tblDetails As New DataSet("SiteMasterdata")

            If BusinessObjects.Common.gobjTelroVikWeb.GetMasterData(szErrorMessage, tblDetails, BusinessObjects.TelroVikRFServer.MasterDataType.SiteMasterdata, 0, szCurrentSiteID) = False Then Return False

            ' The empty-result check comes before the DELETE, so the local table is not wiped when
            ' the service returns no sites.
            If tblDetails.Tables("Site").Rows.Count = 0 Then
                szErrorMessage = "No Sites have been returned from TelroVik."
                Return False
            End If

            ' Resetting to 0 makes the first returned row the current site: rows with IDs 7 then 9
            ' give CurrentSiteID 7, and settings are saved once.
            BusinessObjects.Common.gobjSettings.CurrentSiteID = 0

            szSQLStatement = "DELETE FROM Site"

            ' The DELETE runs before any insert, so an insert failure part way returns False with
            ' the table holding only the rows added so far.
            If mobjAccessMyData.ExecuteNonQuery(szSQLStatement, szErrorMessage) = False Then Return False

            lstSites.Clear()

            For Each objRow As DataRow In tblDetails.Tables("Site").Rows

                If BusinessObjects.Common.gobjSettings.CurrentSiteID = 0 Then
                    BusinessObjects.Common.gobjSettings.CurrentSiteID = objRow(0)

                    ' A failed save only shows a message; the reload carries on.
                    If BusinessObjects.Common.gobjSettings.SaveSettings = False Then
                        MsgBox("Cannot save Settings File.")
                    End If
                End If

                szDescription = objRow(1)

                ' Apostrophes are removed because the description is placed inside single quotes
                ' in the SQL below. The stripped text is also what the combo shows, so "North's"
                ' appears as "Norths".
                If szDescription.Contains("'") Then szDescription = Replace(szDescription, "'", "")

                ' CInt throws on a non-numeric ID, which lands in the Catch and gives False.
                szSQLStatement = "INSERT INTO Site (SiteID, Description) VALUES (" & CInt(objRow(0)) & ",'" & szDescription & "')"

                If mobjAccessMyData.ExecuteNonQuery(szSQLStatement, szErrorMessage) = False Then Return False

                Dim oComboBoxItem As ComboBoxItem = New ComboBoxItem

                oComboBoxItem.ID = objRow(0)
                oComboBoxItem.Description = szDescription

                lstSites.Add(oComboBoxItem)
            Next

            ' DataSource is cleared before the same lstSites object is assigned again, forcing the
            ' combo to bind to the refilled list.
            cmbSite.DataSource = Nothing
            cmbSite.DataSource = lstSites
            ' The current site is applied after rebinding, so it is matched against the new items.
            CurrentSite = BusinessObjects.Common.gobjSettings.CurrentSiteID
            Return True

        Catch ex As Exception
            szErrorMessage = ":" & ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Builds the fixed option lists, loads sites from the local database and copies each saved
    ''' setting into its form property. Any exception shows a setup error and then hits Stop.
    ''' </summary>
    Private Sub SetupControls()

        Dim szSQLStatement As String = String.Empty
        Dim szErrorMessage As String = String.Empty

        Dim intCount As Integer = 0

        Try

            ' Runs first because the defaults at the end test the Count of lstTruckingCompany,
            ' lstBinTransferTransferSite, lstBinTransferLoadoutSite and lstBinType.
            LoadCombos()

            lstValidationTypes = New List(Of ComboBoxItem)
            lstLocationMode = New List(Of ComboBoxItem)
            lstScanner1Types = New List(Of ComboBoxItem)
            lstScanner2Types = New List(Of ComboBoxItem)
            lstSites = New List(Of ComboBoxItem)
            Dim oComboBoxItem As ComboBoxItem

            ' IDs 0 to 5 are the values tested by the Select Case on ValidationType further down.
            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 0
            oComboBoxItem.Description = "Room"
            lstValidationTypes.Add(oComboBoxItem)

            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 1
            oComboBoxItem.Description = "Room & Row"
            lstValidationTypes.Add(oComboBoxItem)

            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 2
            oComboBoxItem.Description = "Room, Row & Column"
            lstValidationTypes.Add(oComboBoxItem)

            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 3
            oComboBoxItem.Description = "Room, Row & Height"
            lstValidationTypes.Add(oComboBoxItem)

            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 4
            oComboBoxItem.Description = "Room, Row, Column & Height"
            lstValidationTypes.Add(oComboBoxItem)

            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 5
            oComboBoxItem.Description = "Auto"
            lstValidationTypes.Add(oComboBoxItem)

            cmbValidationType.DataSource = lstValidationTypes

            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 0
            oComboBoxItem.Description = "Item Then Location"
            lstLocationMode.Add(oComboBoxItem)

            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 1
            oComboBoxItem.Description = "Location Then Item"
            lstLocationMode.Add(oComboBoxItem)

            cmbLocationMode.DataSource = lstLocationMode
            ' Starts on "Location Then Item"; LocationMode is then assigned from the saved
            ' settings further down.
            cmbLocationMode.SelectedItemIndex = 1

            ' Each scanner combo gets its own list of four items, even though the entries are the
            ' same, so each has a separate data source.
            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 0
            oComboBoxItem.Description = "None"
            lstScanner1Types.Add(oComboBoxItem)

            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 1
            oComboBoxItem.Description = "Symbol Series"
            lstScanner1Types.Add(oComboBoxItem)

            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 2
            oComboBoxItem.Description = "Intermec Series"
            lstScanner1Types.Add(oComboBoxItem)

            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 3
            oComboBoxItem.Description = "Serial Port #1"
            lstScanner1Types.Add(oComboBoxItem)

            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 0
            oComboBoxItem.Description = "None"
            lstScanner2Types.Add(oComboBoxItem)

            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 1
            oComboBoxItem.Description = "Symbol Series"
            lstScanner2Types.Add(oComboBoxItem)

            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 2
            oComboBoxItem.Description = "Intermec Series"
            lstScanner2Types.Add(oComboBoxItem)

            oComboBoxItem = New ComboBoxItem
            oComboBoxItem.ID = 3
            oComboBoxItem.Description = "Serial Port #1"
            lstScanner2Types.Add(oComboBoxItem)


            cmbScanner1.DataSource = lstScanner1Types
            cmbScanner2.DataSource = lstScanner2Types

            ' Columns are added without a type, so they hold strings, and IDs are converted when
            ' assigned to ComboBoxItem.ID.
            Dim tblSites As New DataTable
            tblSites.Columns.Add(New DataColumn("SiteID"))
            tblSites.Columns.Add(New DataColumn("Description"))

            ' On failure the error is shown and setup continues, leaving the site combo with
            ' whatever rows were read.
            If BusinessObjects.Common.GetSites(tblSites, BusinessObjects.Common.gobjSettings.DatabaseConnectionString, szErrorMessage) = False Then
                BusinessObjects.Common.DisplayMessageBox(BusinessObjects.Common.ErrorType.Error, Me, "Get Site(s) Error", szErrorMessage, BusinessObjects.Common.gobjRFConnection.IsConnected)
            End If

            For Each objRow As DataRow In tblSites.Rows
                oComboBoxItem = New ComboBoxItem
                oComboBoxItem.ID = objRow(0)
                oComboBoxItem.Description = objRow(1)
                lstSites.Add(oComboBoxItem)
            Next

            cmbSite.DataSource = lstSites

            With BusinessObjects.Common.gobjSettings
                ' An address without server, folder and file leaves the three boxes empty.
                If UBound(Split(.WebserviceAddress, "/")) >= 4 Then
                    WebserviceServer = "http://" & Split(.WebserviceAddress, "/")(2) & "/"
                    WebserviceFolder = Split(.WebserviceAddress, "/")(3) & "/"
                    WebserviceFile = Split(.WebserviceAddress, "/")(4)
                End If

                LocationMode = .LocationMode
                SaveOn = .SaveOn
                ValidationType = .ValidationType
                RoomPrefix = .RoomPrefix
                RowPrefix = .RowPrefix
                ColPrefix = .ColPrefix
                HeiPrefix = .HeiPrefix
                RequiredRoom = .RequiredRoom
                RequiredRow = .RequiredRow
                RequiredCol = .RequiredCol
                RequiredHei = .RequiredHei
                AutoRFSend = .AutoRFSend
                AutoRFSendFrequency = .AutoRFSendFrequency
                Scanner1 = .Scanner1Type
                Scanner2 = .Scanner2Type
                SingleYardPerDocket = .SingleYardPerDocket
                BinReceiptAutoMasterdataDownload = .BinReceiptAutoMasterdataDownload
                BinReceiptDocketNumberPrefix = .BinReceiptDocketNumberPrefix
                BinReceiptTruckCompanyPrefix = .BinReceiptTruckCompanyPrefix
                BinReceiptPickGangPrefix = .BinReceiptPickGangPrefix
                NoBinLotValidation = .NoBinLotValidation
                BinReceiptExtraLogging = .BinReceiptExtraLogging

                AutoLogout = .AutoLogout
                AutoLogoutTime = .AutoLogoutTime
                ' The logout time fields are editable only while auto logout is on.
                txtAutoLogoutTime.Enabled = AutoLogout
                lblAutoLogoutTime.Enabled = AutoLogout

                TimeSync = .TimeSync
                CCQCPinPrefix = .CCQCPinPrefix
                UsePalletInformationScreen = .UsePalletInformationScreen

                ' Reads the saved type, not the form property, and disables the checkboxes for
                ' parts the type already includes. Type 3 disables room, row and height but leaves
                ' column enabled. Type 5 and any other value leave all four enabled.
                Select Case BusinessObjects.Common.gobjSettings.ValidationType
                    Case 0
                        chkRequiredRoom.Enabled = False
                    Case 1
                        chkRequiredRoom.Enabled = False
                        chkRequiredRow.Enabled = False
                    Case 2
                        chkRequiredRoom.Enabled = False
                        chkRequiredRow.Enabled = False
                        chkRequiredCol.Enabled = False
                    Case 3
                        chkRequiredRoom.Enabled = False
                        chkRequiredRow.Enabled = False
                        chkRequiredHei.Enabled = False
                    Case 4
                        chkRequiredRoom.Enabled = False
                        chkRequiredRow.Enabled = False
                        chkRequiredCol.Enabled = False
                        chkRequiredHei.Enabled = False
                    Case 5
                End Select


                CurrentSite = .CurrentSiteID
                ' IIf evaluates both branches, and an empty list gives -1 instead of the saved
                ' value: with no bin types loaded, EmptyBinBinTypeDefault becomes -1.
                BinTransferTruckCompanyDefault = IIf(lstTruckingCompany.Count > 0, .BinTransferTruckCompanyDefault, -1)
                BinTransferTransferSiteDefault = IIf(lstBinTransferTransferSite.Count > 0, .BinTransferTransferSiteDefault, -1)
                BinTransferLoadoutSiteDefault = IIf(lstBinTransferLoadoutSite.Count > 0, .BinTransferLoadoutSiteDefault, -1)
                EmptyTruckCompanyDefault = IIf(lstTruckingCompany.Count > 0, .EmptyBinTruckCoDefault, -1)
                EmptyBinBinTypeDefault = IIf(lstBinType.Count > 0, .EmptyBinBinTypeDefault, -1)

                SingleYardPerDocketMod11 = .SingleYardPerDocketMod11

                BinReceiptsOverrideSite = .BinReceiptsAllowOverrideSite
                BinReceiptsUsePickBlock = .BinReceiptsUsePickBlock
            End With
        Catch ex As Exception
            BusinessObjects.Common.DisplayMessageBox(BusinessObjects.Common.ErrorType.Error, Me, "Setup Error", ex.Message, BusinessObjects.Common.gobjRFConnection.IsConnected)
            Stop
        End Try

    End Sub

    ''' <summary>
    ''' Shows pnlNew as the active page by moving it to the top-left corner and in front. pnlOld may
    ''' be Nothing, as when no page was shown before; pnlNew must be set.
    ''' </summary>
    Private Sub SwapPanels(ByRef pnlOld As EvreRex.TransparentControls.TPanel, ByRef pnlNew As EvreRex.TransparentControls.TPanel)


        If pnlOld Is Nothing = False Then pnlOld.SendToBack()
        pnlNew.Location = New Point(0, 0)
        pnlNew.BringToFront()

    End Sub

    Private Sub CloseForm()
        Me.Close()
    End Sub

#End Region

End Class
