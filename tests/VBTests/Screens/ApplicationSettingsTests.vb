Imports System.Windows.Forms
Imports BusinessObjects

''' <summary>
''' Application Settings opened from the main menu against the RF server stand-in: its
''' tick boxes, page 4's Bin Type list, the Auto RF frequency (not a number is left), the admin password after a restart, and
''' Reset Bin Receipt Masterdata, which Bin Receipt downloads again.
''' </summary>
Public Class ApplicationSettingsTests
    Implements IClassFixture(Of RFServerFixture)

    Private ReadOnly mobjServer As RFServerFixture

    Public Sub New(objServer As RFServerFixture)
        mobjServer = objServer
    End Sub

    <Fact>
    Public Sub TickBoxesShowTheSavedTrueAndUntick()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            With Common.gobjSettings
                .AutoLogout = True : .AutoRFSend = True : .BinReceiptExtraLogging = True
                .BinReceiptsAllowOverrideSite = True : .UsePalletInformationScreen = True : .RequiredCol = True
            End With
            Dim frm As Forms.ApplicationSettings = d.Open(Of Forms.ApplicationSettings)("btnSettings")
            For Each szBox In {"chkAutoLogout", "chkAutoRF", "chkExtraLogging", "chkBinReceiptOverrideSite", "chkUsePalletInformationScreen", "chkRequiredCol"}
                Assert.True(ScreenDriver.Find(Of CheckBox)(frm, szBox).Checked, szBox)
                ScreenDriver.Tap(frm, szBox)
                Assert.False(ScreenDriver.Find(Of CheckBox)(frm, szBox).Checked, szBox)
            Next
            With Common.gobjSettings
                Assert.False(.AutoLogout Or .AutoRFSend Or .BinReceiptExtraLogging Or .BinReceiptsAllowOverrideSite Or .UsePalletInformationScreen Or .RequiredCol)
            End With
        End Using
    End Sub

    <Fact>
    Public Sub Page4OffersTheBinTypesAndShowsTheSavedDefault()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Common.gobjSettings.EmptyBinBinTypeDefault = 2
            Dim frm As Forms.ApplicationSettings = d.Open(Of Forms.ApplicationSettings)("btnSettings")
            Dim cmb As EvreRex.ComboBox.RoundComboBox = ScreenDriver.Find(Of EvreRex.ComboBox.RoundComboBox)(frm, "cmbEmptyBinBinType")
            Assert.Equal({"< SELECT >", "Plastic Bin", "Wooden Bin"}, cmb.Items)
            Assert.Equal(2, cmb.SelectedItemIndex)
        End Using
    End Sub

    <Fact>
    Public Sub AutoRFFrequencyTypedIsSavedAndAnythingButSecondsIsLeft()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Common.gobjSettings.AutoRFSendFrequency = 30
            Dim frm As Forms.ApplicationSettings = d.Open(Of Forms.ApplicationSettings)("btnSettings")
            For Each szButton In {"btnNext1", "btnNext2", "btnNext3", "btnNext4"}
                ScreenDriver.Tap(frm, szButton)
            Next
            For Each szText In {"abc", "", "-1"}
                ScreenDriver.Type(frm, "txtAutoRFFrequency", szText)
                Assert.Equal(30, Common.gobjSettings.AutoRFSendFrequency)
            Next
            ScreenDriver.Type(frm, "txtAutoRFFrequency", "45")
            ScreenDriver.Tap(frm, "btnSave")
            Assert.Equal(45, New Settings(Path.Combine(d.Folder, Common.DeviceSettingsFileName), "").AutoRFSendFrequency)
        End Using
    End Sub

    <Fact>
    Public Sub StoredAdminPasswordOpensSettingsAfterARestart()
        Dim szSeed As String = Path.GetTempFileName()
        File.WriteAllText(szSeed, File.ReadAllText(Path.Combine(Path.GetDirectoryName(RFServerFixture.ServerExe()), "TelroVikRFSeed.xml")).
                          Replace("""AllowUsersToChangeGlobalSettings"" Value=""True""", """AllowUsersToChangeGlobalSettings"" Value=""False"""))
        Using objServer As New RFServerFixture(szSeed)
            Dim szFolder As String
            Using d As New ScreenDriver(objServer, "picker", "kiwi1")
                szFolder = d.Folder
            End Using
            Using d As New ScreenDriver(objServer, "picker", "kiwi1", szFolder:=szFolder)
                AnswerAdminPassword("wrong")
                ScreenDriver.Tap(d.Start, "btnSettings")
                Assert.Empty(Application.OpenForms.OfType(Of Forms.ApplicationSettings)())
                Assert.EndsWith("Password is incorrect", d.Messages.Single())

                AnswerAdminPassword("admin9")
                Assert.True(d.Open(Of Forms.ApplicationSettings)("btnSettings").Visible)
            End Using
        End Using
        File.Delete(szSeed)
    End Sub

    <Fact>
    Public Sub ResetBinReceiptMasterdataIsDownloadedAgainByBinReceipt()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            d.Open(Of Forms.BinReceipt)("btnBinReceipt").Close()
            Dim frm As Forms.ApplicationSettings = d.Open(Of Forms.ApplicationSettings)("btnSettings")
            ScreenDriver.Tap(frm, "btnNext1")
            ScreenDriver.Tap(frm, "btnGetMasterdata")
            Assert.Equal(0, ScreenDriver.Count("PickGang"))
            Assert.True(d.Open(Of Forms.BinReceipt)("btnBinReceipt").Visible)
            Assert.True(ScreenDriver.Count("PickGang") > 0)
            Assert.StartsWith("Get New Masterdata: ", d.Messages.Single())
        End Using
    End Sub

    ''' <summary>Types szPassword into the next Enter Admin Password box and presses its OK.</summary>
    Private Shared Sub AnswerAdminPassword(szPassword As String)
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 Dim frm As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso f.Text = "Enter Admin Password")
                                 If frm Is Nothing Then Exit Sub
                                 tmr.Dispose()
                                 frm.Controls.OfType(Of TextBox)().Single().Text = szPassword
                                 frm.AcceptButton.PerformClick()
                             End Sub
        tmr.Start()
    End Sub

End Class
