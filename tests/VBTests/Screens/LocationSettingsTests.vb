Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms
Imports BusinessObjects

''' <summary>
''' Location, Internal Bin Transfer, Application Settings and the Webservice dialog,
''' opened as the program opens them, scans through the scanner stand-in, against the RF server
''' stand-in.
''' </summary>
Public Class LocationSettingsTests
    Implements IClassFixture(Of RFServerFixture)

    Private ReadOnly mobjServer As RFServerFixture

    Public Sub New(objServer As RFServerFixture)
        mobjServer = objServer
    End Sub

    <Fact>
    Public Sub LocationIsValidatedBatchedOnceAndSent()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Common.gobjSettings.UsePalletInformationScreen = True
            Dim frm As Forms.Location = d.Open(Of Forms.Location)("btnLocation")
            ' the site's rooms and rows: scan, pallet info, batched, site locations, download, then
            ' back to scan and to pallet info
            For Each szButton In {"btnNext1", "btnNext2", "btnNext3", "btnGetLocations", "btnBack4", "btnBack3", "btnBack2", "btnNext1"}
                ScreenDriver.Tap(frm, szButton)
            Next
            d.Scan("9000000011")
            Assert.Equal("CSA-RWA-3-A", ScreenDriver.Find(Of Control)(frm, "lblLocation").Text)
            ScreenDriver.Tap(frm, "btnBack2")

            For Each szScan In {"RZZZ", "WRWA", "9000000022", "RCSA", "WRWA", "9000000022"}
                d.Scan(szScan)
            Next
            Assert.Equal("Validation Error: Room ZZZ does not exist.", d.Messages.Single())
            Assert.Equal(1, BusinessObjects.Location.BatchedLocations(Common.gobjSettings.DatabaseConnectionString).Rows.Count)

            ScreenDriver.Tap(frm, "btnNext1")
            ScreenDriver.Tap(frm, "btnNext2")
            ScreenDriver.Tap(frm, "btnSend")
            Assert.Equal(0, BusinessObjects.Location.BatchedLocations(Common.gobjSettings.DatabaseConnectionString).Rows.Count)
            Dim ds As New DataSet, szError As String = ""
            Assert.True(Common.gobjTelroVikWeb.Enquiry("9000000022", ds, 1, szError), szError)
            Assert.Equal("CSA-RWA", ds.Tables(0).Rows(0)("LocationRoom") & "-" & ds.Tables(0).Rows(0)("LocationRow"))
        End Using
    End Sub

    ''' <summary>The scan page's batched count follows each saved location.</summary>
    <Fact>
    Public Sub BatchedCountFollowsEachSave()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Dim frm As Forms.Location = d.Open(Of Forms.Location)("btnLocation")
            For Each szScan In {"RCSA", "WRWA", "9000000022"}
                d.Scan(szScan)
            Next
            Assert.Equal("1", ScreenDriver.Find(Of Control)(frm, "lblBatched").Text)
        End Using
    End Sub

    ''' <summary>Pallet Information takes scans again after Next and Back.</summary>
    <Fact>
    Public Sub PalletInformationTakesScansAfterNextAndBack()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Common.gobjSettings.UsePalletInformationScreen = True
            Dim frm As Forms.Location = d.Open(Of Forms.Location)("btnLocation")
            For Each szButton In {"btnNext1", "btnNext2", "btnBack3"}
                ScreenDriver.Tap(frm, szButton)
            Next
            d.Scan("9000000011")
            Assert.Equal("CSA-RWA-3-A", ScreenDriver.Find(Of Control)(frm, "lblLocation").Text)
        End Using
    End Sub

    <Fact>
    Public Sub TwoBinsAreTransferredToTheChosenSite()
        Using d As New ScreenDriver(mobjServer, "supervisor", "orchard2")
            Dim frm As Forms.InternalBinTransfer = d.Open(Of Forms.InternalBinTransfer)("btnInternalBinTransfer")
            Dim cmbTo As EvreRex.ComboBox.RoundComboBox = ScreenDriver.Find(Of EvreRex.ComboBox.RoundComboBox)(frm, "cmbTo")
            Assert.Equal({"Katikati Packho", "Opotiki Yard"}, cmbTo.Items)
            For Each szBin In {"1000000019", "1000000020", "2000000015"}
                d.Scan(szBin)
            Next
            ' the grid only lists the scans: no bin can be typed into it
            Assert.True(ScreenDriver.Find(Of DataGrid)(frm, "grd").ReadOnly)
            cmbTo.SelectedItemIndex = 1
            ScreenDriver.Tap(frm, "btnSend2")
            Assert.Equal("Send to TelroVik Error: Bin 2000000015 is not at site 1.", d.Messages.Last())

            ' the bin of the other site is scanned again and removed, then the load goes to Katikati
            d.Scan("2000000015")
            Assert.Equal("Bin Exists: Bin 2000000015 exists, do you wish to remove (y/n)?", d.Messages.Last())
            cmbTo.SelectedItemIndex = 0
            ScreenDriver.Tap(frm, "btnSend2")
            Assert.Equal("Successful send to TelroVik: Successfully sent bins to TelroVik.", d.Messages.Last())

            ' the stand-in has both bins at site 2: they can go on from there
            Dim ds As New DataSet("Data"), szError As String = ""
            ds.Tables.Add("Header").Columns.AddRange({New DataColumn("SourceSiteID"), New DataColumn("DestinationSiteID")})
            ds.Tables("Header").Rows.Add(2, 1)
            ds.Tables.Add("Bins").Columns.Add("Bin")
            ds.Tables("Bins").Rows.Add("1000000019")
            ds.Tables("Bins").Rows.Add("1000000020")
            Assert.True(Common.gobjTelroVikWeb.TransferBinsInternal(szError, ds, 102, "test"), szError)
        End Using
    End Sub

    <Fact>
    Public Sub ChangedSettingIsSavedAndReportedAndTheMenuShowsTheNewSite()
        Using d As New ScreenDriver(mobjServer, "supervisor", "orchard2")
            Dim nSaved As Integer = 0
            Dim objSaved As Common.EventHasOccurredEventHandler = Sub(nType, nResult, szData) If nType = Common.EventType.Settings_Saved Then nSaved += 1
            AddHandler Common.EventHasOccurred, objSaved
            Try
                Dim frm As Forms.ApplicationSettings = d.Open(Of Forms.ApplicationSettings)("btnSettings")
                Assert.False(ScreenDriver.Find(Of CheckBox)(frm, "chkExtraLogging").Checked)
                Dim cmbSite As EvreRex.ComboBox.RoundComboBox = ScreenDriver.Find(Of EvreRex.ComboBox.RoundComboBox)(frm, "cmbSite")
                cmbSite.SelectedItemIndex = Array.FindIndex(cmbSite.Items, Function(szSite) szSite.StartsWith("Katikati"))
                ScreenDriver.Tap(frm, "btnNext1")
                ScreenDriver.Tap(frm, "chkExtraLogging")
                For Each szButton In {"btnNext2", "btnNext3", "btnNext4", "btnSave"}
                    ScreenDriver.Tap(frm, szButton)
                Next
            Finally
                RemoveHandler Common.EventHasOccurred, objSaved
            End Try
            Assert.Equal(1, nSaved)
            Dim szError As String = ""
            Dim objReloaded As New Settings(Path.Combine(d.Folder, Common.DeviceSettingsFileName), szError)
            Assert.True(objReloaded.BinReceiptExtraLogging)
            Assert.Contains("Katikati Packhouse", ScreenDriver.Find(Of Control)(d.Start, "lblCurrent").Text)
        End Using
    End Sub

    <Fact>
    Public Sub WebserviceDialogTakesOnlyAServerThatAnswers()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Dim objUrl As New Uri(mobjServer.Url)
            Dim frm As New Forms.Webservice
            Dim nStep As Integer = 0
            Dim tmr As New Timer With {.Interval = 200}
            AddHandler tmr.Tick, Sub()
                                     If Not frm.Visible Then Exit Sub
                                     ' first a port nothing listens on, then the stand-in
                                     ScreenDriver.Find(Of Control)(frm, "txtServer").Text = If(nStep = 0, "http://127.0.0.1:1", "http://127.0.0.1:" & objUrl.Port)
                                     nStep += 1
                                     If nStep > 2 Then Exit Sub
                                     frm.Menu.MenuItems(0).PerformClick()
                                 End Sub
            tmr.Start()
            frm.OpenForm()
            tmr.Dispose()
            frm.Dispose()
            Assert.True(frm.Successful)
            Assert.Equal(2, nStep)
            Assert.Single(d.Messages)
            Assert.Equal(mobjServer.Url, Common.gobjSettings.WebserviceAddress, ignoreCase:=True)
        End Using
    End Sub

End Class
