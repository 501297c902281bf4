' Partial form that opens a settings screen, asking for the admin password first when global
' settings say users may not change them, and lays out its controls for the device type. It keeps
' the timer passed to OpenForm, whose tick closes the form. Private properties map each setting
' onto a text box, check box or combo box. Combo-backed integer getters return the ID of the list
' item at the selected index, while setters either set that index directly or search the backing
' list for a matching ID. The mbFormIsLoading flag is raised during setup and always cleared in
' the Finally block.
Imports System.Xml
Imports EvreRex.ComboBox
Imports EvreRex.RoundTextBox
Imports BusinessObjects
Imports DataAccess

Partial Public Class ApplicationSettings
    Inherits System.Windows.Forms.Form

#Region "General Declarations"

#Region "Property declarations"

#End Region
   ''' <summary>
   ''' Declared WithEvents so mtmr_Tick is wired to whatever timer OpenForm stores here. It stays
   ''' Nothing until OpenForm reaches its assignment.
   ''' </summary>
   Private WithEvents mtmr As System.Windows.Forms.Timer

#End Region

   ''' <summary>
   ''' The caller's timer is only stored, never started here. An early Exit Sub after a rejected
   ''' password still runs the Finally block, so the cursor and the loading flag are reset on every
   ''' path.
   ''' </summary>
   Public Sub OpenForm(ByRef tmr As Timer)
      Try
         'Don't allow access to change global setting unless logging on as admin or if the permitted
         If Not Common.gobjSettings.AllowUsersToChangeGlobalSettings Then
            Dim strInput As String = String.Empty
            strInput = InputBox("Enter Admin Password", "Enter Admin Password")
            ' InputBox returns an empty string both on Cancel and on an empty entry, so both leave
            ' quietly with no message and the form is never shown.
            If strInput.Length = 0 Then
               Exit Sub
            ElseIf strInput <> Common.gobjSettings.AdminPassword Then
               MsgBox("Password is incorrect")
               Exit Sub
            End If
         End If

         ' The wait cursor and the loading flag are set before any setup work. Setters that run
         ' during SetupControls can therefore tell a programmatic load from user edits.
         Cursor.Current = Cursors.WaitCursor
         mbFormIsLoading = True
         ' The fixed 240x320 size is applied before SetupControls and the device-specific
         ' resizing, so those steps start from a known layout.
         Me.Size = New System.Drawing.Size(240, 320)
         SetupControls()


         Me.Menu = New MainMenu()

         ' The device type is looked up once for each check. The CV31 branch walks only the form's
         ' direct Controls collection and resizes each entry through Common.ResizeControl.
         If Common.GetDeviceType = "CV30" Then
            CV30Resize()
         End If

         If Common.GetDeviceType = "CV31" Then
            For Each ctl As Control In Me.Controls
               Common.ResizeControl(ctl)
            Next
         End If

         ' The timer is stored just before Show, so an exception earlier in setup leaves mtmr
         ' unchanged and the form hidden.
         Me.mtmr = tmr
         Me.Show()
      Catch ex As Exception
         ' Any setup error is reported through the shared message box together with the current
         ' connection state. The Finally block below still restores the cursor.
         Common.DisplayMessageBox(Common.ErrorType.SystemError, Me, "Application Settings Error", ex.Message, Common.gobjRFConnection.IsConnected())
      Finally
         Cursor.Current = Cursors.Default
         mbFormIsLoading = False
      End Try
   End Sub

   ''' <summary>
   ''' Setting Enabled to False and then True on a Forms timer restarts its interval. The tick, and
   ''' so CloseForm, then waits a full interval from the last reset. This method reads the global
   ''' AutoLogout setting, not chkAutoLogout. An exception, for example when mtmr is still Nothing,
   ''' is caught and ignored.
   ''' </summary>
   Private Sub ResetAutoLogout()
      Try
         If Common.gobjSettings.AutoLogout Then
            mtmr.Enabled = False
            mtmr.Enabled = True
         End If
      Catch ex As Exception

      End Try
   End Sub

   ''' <summary>
   ''' A Forms timer raises Tick on the UI thread, so CloseForm can touch the form's controls
   ''' directly.
   ''' </summary>
   Private Sub mtmr_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mtmr.Tick
      CloseForm()
   End Sub


#Region "TextBoxes"

#Region "Properties"
   '#######################################################################################
   '#######################################################################################
   Private Property WebserviceServer() As String
      Get
         ' The properties in this region pass the control values straight through. Text is
         ' returned exactly as typed, with no trimming or validation.
         Return txtServer.Text
      End Get
      Set(ByVal Value As String)
         txtServer.Text = Value
      End Set
   End Property

   Private Property UsePalletInformationScreen() As Boolean
      Get
         Return chkUsePalletInformationScreen.Checked
      End Get
      Set(ByVal Value As Boolean)
         chkUsePalletInformationScreen.Checked = Value
      End Set
   End Property

   Private Property BinReceiptsOverrideSite() As Boolean
      Get
         Return chkBinReceiptOverrideSite.Checked
      End Get
      Set(ByVal Value As Boolean)
         chkBinReceiptOverrideSite.Checked = Value
      End Set
   End Property
   Private Property BinReceiptsUsePickBlock() As Boolean
      Get
         Return chkBinReceiptsUsePickBlock.Checked
      End Get
      Set(ByVal Value As Boolean)
         chkBinReceiptsUsePickBlock.Checked = Value
      End Set

   End Property


   Private Property WebserviceFolder() As String
      Get
         Return txtFolder.Text
      End Get
      Set(ByVal Value As String)
         txtFolder.Text = Value
      End Set
   End Property
   Private Property WebserviceFile() As String
      Get
         Return txtFile.Text
      End Get
      Set(ByVal Value As String)
         txtFile.Text = Value
      End Set
   End Property
#End Region

#End Region

#Region "ComboBoxes"

#Region "Properties"

   '#######################################################################################
   '#######################################################################################
   Private Property LocationMode() As Integer
      Get
         ' The getter returns the item's ID, while the setter takes a position in the list. A
         ' value round-trips only when each item's ID equals its index.
         Return lstLocationMode(cmbLocationMode.SelectedItemIndex).ID
      End Get
      Set(ByVal Value As Integer)
         cmbLocationMode.SelectedItemIndex = Value
      End Set
   End Property
   Private Property SaveOn() As Integer
      Get
         Return lstSaveOn(cmbSaveOn.SelectedItemIndex).ID
      End Get
      Set(ByVal Value As Integer)
         ' This depends on cmbLocationMode having been set first, because it reads LocationMode as
         ' an ID. For example, with LocationMode reading 1 and Value 4, index 0 is selected
         ' instead of index 4.
         If LocationMode = 1 And Value = 4 Then Value = 0
         cmbSaveOn.SelectedItemIndex = Value
      End Set
   End Property
   Private Property ValidationType() As Integer
      Get
         ' Same ID-out, index-in mapping as LocationMode.
         Return lstValidationTypes(cmbValidationType.SelectedItemIndex).ID
      End Get
      Set(ByVal Value As Integer)
         cmbValidationType.SelectedItemIndex = Value
      End Set
   End Property
   Private Property RoomPrefix() As String
      Get
         Return txtRoomPrefix.Text
      End Get
      Set(ByVal Value As String)
         txtRoomPrefix.Text = Value
      End Set
   End Property
   Private Property RowPrefix() As String
      Get
         Return txtRowPrefix.Text
      End Get
      Set(ByVal Value As String)
         txtRowPrefix.Text = Value
      End Set
   End Property
   Private Property ColPrefix() As String
      Get
         Return txtColPrefix.Text
      End Get
      Set(ByVal Value As String)
         txtColPrefix.Text = Value
      End Set
   End Property
   Private Property HeiPrefix() As String
      Get
         Return txtHeiPrefix.Text
      End Get
      Set(ByVal Value As String)
         txtHeiPrefix.Text = Value
      End Set
   End Property
   Private Property RequiredRoom() As Boolean
      Get
         Return chkRequiredRoom.Checked
      End Get
      Set(ByVal Value As Boolean)
         chkRequiredRoom.Checked = Value
      End Set
   End Property
   Private Property RequiredRow() As Boolean
      Get
         Return chkRequiredRow.Checked
      End Get
      Set(ByVal Value As Boolean)
         chkRequiredRow.Checked = Value
      End Set
   End Property
   Private Property RequiredCol() As Boolean
      Get
         Return chkRequiredCol.Checked
      End Get
      Set(ByVal Value As Boolean)
         chkRequiredCol.Checked = Value
      End Set
   End Property
   Private Property RequiredHei() As Boolean
      Get
         Return chkRequiredHei.Checked
      End Get
      Set(ByVal Value As Boolean)
         chkRequiredHei.Checked = Value
      End Set
   End Property
   Private Property AutoRFSend() As Boolean
      Get
         Return chkAutoRF.Checked
      End Get
      Set(ByVal Value As Boolean)
         chkAutoRF.Checked = Value
      End Set
   End Property
   Private Property NoBinLotValidation() As Boolean
      Get
         Return chkNoBinLotValidation.Checked
      End Get
      Set(ByVal Value As Boolean)
         chkNoBinLotValidation.Checked = Value
      End Set
   End Property

   ''' <summary>
   ''' The frequency stays text here. Nothing in this property parses it or checks its range.
   ''' </summary>
   Private Property AutoRFSendFrequency() As String
      Get
         Return txtAutoRFFrequency.Text
      End Get
      Set(ByVal Value As String)
         txtAutoRFFrequency.Text = Value
      End Set
   End Property
   Private Property Scanner1() As Integer
      Get
         ' Nothing here checks SelectedItemIndex against the list's size before reading the item's
         ' ID.
         Return lstScanner1Types.Item(cmbScanner1.SelectedItemIndex).ID
      End Get
      Set(ByVal Value As Integer)
         cmbScanner1.SelectedItemIndex = Value
      End Set
   End Property


   Private Property CCQCPinPrefix() As String
      Get
         Return Me.txtCCQCPinPrefix.Text
      End Get
      Set(ByVal Value As String)
         Me.txtCCQCPinPrefix.Text = Value
      End Set
   End Property
   Private Property Scanner2() As Integer
      Get
         ' Same pattern as Scanner1, backed by its own list of scanner types.
         Return lstScanner2Types.Item(cmbScanner2.SelectedItemIndex).ID
      End Get
      Set(ByVal Value As Integer)
         cmbScanner2.SelectedItemIndex = Value
      End Set
   End Property
   Private Property BinReceiptExtraLogging() As Boolean
      Get
         Return chkExtraLogging.Checked
      End Get
      Set(ByVal Value As Boolean)
         chkExtraLogging.Checked = Value
      End Set
   End Property
   Private Property CurrentSite() As Integer
      Get
         ' Unlike the other combo setters, this one takes a site ID, not an index, and falls back
         ' to the first entry when the ID is not found.
         Return lstSites.Item(cmbSite.SelectedItemIndex).ID
      End Get
      Set(ByVal Value As Integer)
         Try
            Dim StoredSite As Boolean = False
            Dim sError As String = String.Empty
            ' A counter is advanced in step with the list walk, and the combo is set to the matching
            ' entry. For example, with IDs {5, 9, 12} and Value 9, the loop exits at index 1.
            cmbSite.SelectedItemIndex = 0
            Dim intIndex As Integer = 0
            For Each lst As ComboBoxItem In lstSites
               If lst.ID = Value Then
                  cmbSite.SelectedItemIndex = intIndex
                  StoredSite = True
                  Exit For
               End If
               intIndex += 1
            Next

            ' When no item has the requested ID, the first site is selected and the user is told.
            ' Then the site list is reloaded.
            If Not StoredSite Then
               cmbSite.SelectedItemIndex = 0
               MsgBox("Site not set, Loading Sites from TelroVik...please set once finished.")
               ' sError is passed so the reload routine can supply a message, which is shown only
               ' when the routine returns False.
               If Not SiteHasChangedReloadCombo(sError) Then
                  MsgBox(sError)
               End If
            End If

         Catch ex As Exception
            ' An exception during the search or the reload also leaves the first site selected.
            cmbSite.SelectedItemIndex = 0
         End Try
      End Set
   End Property

   Private Property SingleYardPerDocket() As Boolean
      Get
         Return chkSingleYardPerDocket.Checked
      End Get
      Set(ByVal Value As Boolean)
         chkSingleYardPerDocket.Checked = Value
      End Set

   End Property
   Private Property BinReceiptAutoMasterdataDownload() As Boolean
      Get
         Return chkBinReceiptAutoDownload.Checked
      End Get
      Set(ByVal Value As Boolean)
         chkBinReceiptAutoDownload.Checked = Value
      End Set
   End Property
   ''' <summary>
   ''' This only mirrors the check box. Whether the timer restarts depends on the global setting
   ''' that ResetAutoLogout reads.
   ''' </summary>
   Private Property AutoLogout() As Boolean
      Get
         Return chkAutoLogout.Checked
      End Get
      Set(ByVal Value As Boolean)
         chkAutoLogout.Checked = Value
      End Set
   End Property
   Private Property SingleYardPerDocketMod11() As Boolean
      Get
         Return chkSingleYardPerDocketMod11.Checked
      End Get
      Set(ByVal Value As Boolean)
         chkSingleYardPerDocketMod11.Checked = Value
      End Set
   End Property
   Private Property TimeSync() As Boolean
      Get
         Return chkTimeSync.Checked
      End Get
      Set(ByVal Value As Boolean)
         chkTimeSync.Checked = Value
      End Set
   End Property

   ''' <summary>
   ''' The logout time is held as text and is not converted to a timer interval here.
   ''' </summary>
   Private Property AutoLogoutTime() As String
      Get
         Return txtAutoLogoutTime.Text
      End Get
      Set(ByVal Value As String)
         txtAutoLogoutTime.Text = Value
      End Set
   End Property

   ''' <summary>
   ''' The three bin receipt prefixes are plain strings with no length or format checks.
   ''' </summary>
   Private Property BinReceiptDocketNumberPrefix() As String
      Get
         Return txtBinReceiptDocketPrefix.Text
      End Get
      Set(ByVal Value As String)
         txtBinReceiptDocketPrefix.Text = Value
      End Set
   End Property
   Private Property BinReceiptTruckCompanyPrefix() As String
      Get
         Return txtBinReceiptTruckCOmpanyPrefix.Text
      End Get
      Set(ByVal Value As String)
         txtBinReceiptTruckCOmpanyPrefix.Text = Value
      End Set
   End Property

   Private Property BinReceiptPickGangPrefix() As String
      Get
         Return txtBinReceiptPickGangPrefix.Text
      End Get
      Set(ByVal Value As String)
         txtBinReceiptPickGangPrefix.Text = Value
      End Set
   End Property

   Private Property BinTransferTruckCompanyDefault() As Integer
      Get
         ' The setter moves the selection on every step, so the combo ends on the matching item.
         ' For IDs {3, 7, 8}, Value 7 stops at index 1, while Value 99 leaves index 2, the last
         ' item visited. An empty list leaves the selection untouched.
         Return lstBinTransferTruckCompany.Item(cmbBinTransferTruckCo.SelectedItemIndex).ID
      End Get
      Set(ByVal Value As Integer)
         Try
            Dim lngCounter As Integer = 0
            For Each lstItem As ComboBoxItem In lstBinTransferTruckCompany
               cmbBinTransferTruckCo.SelectedItemIndex = lngCounter
               If lstItem.ID = Value Then Exit For
               lngCounter += 1
            Next
         Catch ex As Exception
            cmbBinTransferTruckCo.SelectedItemIndex = 0
         End Try
      End Set
   End Property
   Private Property EmptyTruckCompanyDefault() As Integer
      Get
         ' Same walk as BinTransferTruckCompanyDefault. With no match, the last empty-bin truck
         ' company stays selected.
         Return lstEmptyBinTruckCompany.Item(cmbEmptyBinTruckCo.SelectedItemIndex).ID
      End Get
      Set(ByVal Value As Integer)
         Try
            Dim lngCounter As Integer = 0
            For Each lstItem As ComboBoxItem In lstEmptyBinTruckCompany
               cmbEmptyBinTruckCo.SelectedItemIndex = lngCounter
               If lstItem.ID = Value Then Exit For
               lngCounter += 1
            Next
         Catch ex As Exception
            cmbEmptyBinTruckCo.SelectedItemIndex = 0
         End Try
      End Set
   End Property

   Private Property EmptyBinBinTypeDefault() As Integer
      Get
         ' Same walk. Only an exception, not a missing ID, resets the selection to index 0.
         Return lstEmptyBinBinType.Item(cmbEmptyBinBinType.SelectedItemIndex).ID
      End Get
      Set(ByVal Value As Integer)
         Try
            Dim lngCounter As Integer = 0
            For Each lstItem As ComboBoxItem In lstEmptyBinBinType
               cmbEmptyBinBinType.SelectedItemIndex = lngCounter
               If lstItem.ID = Value Then Exit For
               lngCounter += 1
            Next
         Catch ex As Exception
            cmbEmptyBinBinType.SelectedItemIndex = 0
         End Try
      End Set
   End Property

   Private Property BinTransferTransferSiteDefault() As Integer
      Get
         ' Same walk over the transfer sites. The getter maps the index back to that site's ID.
         Return lstBinTransferTransferSite.Item(cmbSiteToTransfer.SelectedItemIndex).ID
      End Get
      Set(ByVal Value As Integer)
         Try
            Dim lngCounter As Integer = 0
            For Each lstItem As ComboBoxItem In lstBinTransferTransferSite
               cmbSiteToTransfer.SelectedItemIndex = lngCounter
               If lstItem.ID = Value Then Exit For
               lngCounter += 1
            Next
         Catch ex As Exception
            cmbSiteToTransfer.SelectedItemIndex = 0
         End Try
      End Set
   End Property
   Private Property BinTransferLoadoutSiteDefault() As Integer
      Get
         ' Same walk over the loadout sites. The last site visited stays selected when no ID
         ' matches.
         Return lstBinTransferLoadoutSite.Item(cmbSiteToLoadout.SelectedItemIndex).ID
      End Get
      Set(ByVal Value As Integer)
         Try
            Dim lngCounter As Integer = 0
            For Each lstItem As ComboBoxItem In lstBinTransferLoadoutSite
               cmbSiteToLoadout.SelectedItemIndex = lngCounter
               If lstItem.ID = Value Then Exit For
               lngCounter += 1
            Next
         Catch ex As Exception
            cmbSiteToLoadout.SelectedItemIndex = 0
         End Try
      End Set
   End Property


#End Region

#End Region


End Class
