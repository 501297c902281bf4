Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms
Imports BusinessObjects

''' <summary>
''' Bin Receipt and Garnevik Bin Receipts, opened from the main menu, scans through the
''' scanner stand-in, against the RF server stand-in.
''' </summary>
Public Class BinReceiptTests
    Implements IClassFixture(Of RFServerFixture)

    Private ReadOnly mobjServer As RFServerFixture

    Public Sub New(objServer As RFServerFixture)
        mobjServer = objServer
    End Sub

    ''' <summary>What the stand-in holds of a docket: it answers a second receipt of it with its bin count.</summary>
    Private Shared Function ServerAnswerFor(szDocket As String) As String
        Dim szError As String = ""
        Dim ds As New DataSet("Data")
        ds.Tables.Add("Receipt").Columns.AddRange({New DataColumn("DocketNumber"), New DataColumn("SiteID")})
        ds.Tables("Receipt").Rows.Add(szDocket, Common.gobjSettings.CurrentSiteID)
        Common.gobjTelroVikWeb.ReceiptBins(szError, ds, Common.gobjSettings.CurrentAppUserID, False, 1)
        Return szError
    End Function

    ''' <summary>Minus, then plus, on an emptied expected quantity: it counts as 0, so plus gives 1.</summary>
    Private Shared Sub EmptiedExpectedQuantityCountsAsZero(frm As Form)
        ScreenDriver.Find(Of Control)(frm, "txtExpectedQuantity").Text = ""
        ScreenDriver.Tap(frm, "btnExpectedQuantityMinus")
        ScreenDriver.Tap(frm, "btnExpectedQuantityPlus")
        Assert.Equal("1", ScreenDriver.Find(Of Control)(frm, "txtExpectedQuantity").Text)
    End Sub

    <Fact>
    Public Sub ReceiptWithThreeBinsIsSavedListedAndSent()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Dim frm As Forms.BinReceipt = d.Open(Of Forms.BinReceipt)("btnBinReceipt")
            d.Scan("D00012345")
            ScreenDriver.Tap(frm, "btnNext1")
            d.Scan("RCSB")
            For Each szBin In {"1000000019", "1000000020", "1000000032", "1000000044"}
                d.Scan(szBin)
            Next
            Assert.Equal(4, ScreenDriver.Count("Bin WHERE RoomID = 12"))

            ' bin details: the fourth bin is tapped and deleted
            ScreenDriver.Tap(frm, "btnNext2")
            Dim tlBins As Control = ScreenDriver.Find(Of Control)(frm, "tlCurerentBins")
            Dim szDeleted As String = CStr(CType(CType(tlBins, Object).DataSource, DataTable).Rows(3)(0))
            ScreenDriver.TapAt(tlBins.Controls(0).Controls(0), 30, 3 * 20 + 10)
            ScreenDriver.Tap(frm, "btnDeleteBin")
            Assert.Equal(3, CType(CType(tlBins, Object).DataSource, DataTable).Rows.Count)
            Assert.Equal(0, ScreenDriver.Count("Bin WHERE BinNumber = '" & szDeleted & "'"))

            ' comments, then the batched loads
            ScreenDriver.Tap(frm, "btnNext4")
            ScreenDriver.Tap(frm, "btnNext5")
            Dim szLoads As String() = CType(ScreenDriver.Find(Of Control)(frm, "tlBatchedLoads"), Object).Items
            Assert.Single(szLoads)
            Assert.Contains("12345 on ", szLoads(0))
            Assert.Contains("|3 of ", szLoads(0))

            ScreenDriver.Tap(frm, "btnSend")
            Assert.Equal("**Docket 12345 has already been received with 3 bins. Add these bins to that load?|3", ServerAnswerFor("12345"))
            Assert.Equal(0, ScreenDriver.Count("Bin"))
            Assert.Equal(0, ScreenDriver.Count("Receipt"))
            Assert.Equal("Close", ScreenDriver.Find(Of Control)(frm, "btnSend").Text)
            Assert.Equal({"Incorrect No. Of Bins Scanned: You have scanned 4 which is below the Expected number on the Load of 72", "Delete Bin: Are you sure you wish to delete this Bin?"}, d.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ReopenedEnvelopeSavesARenamedDocketsCommentAndAScannedTruckCompany()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Dim frm As Forms.BinReceipt = d.Open(Of Forms.BinReceipt)("btnBinReceipt")
            d.Scan("D00012346")
            ScreenDriver.Tap(frm, "btnNext1")
            d.Scan("1000000019")
            ScreenDriver.Tap(frm, "btnBack2")
            ScreenDriver.Type(frm, "txtDocketNumber", "12399")
            ScreenDriver.Tap(frm, "btnNext1")
            ScreenDriver.Tap(frm, "btnNext2")
            ScreenDriver.Tap(frm, "btnNext4")
            ScreenDriver.Find(Of Control)(frm, "txtComment").Text = "Late truck"
            ScreenDriver.Find(Of CheckBox)(frm, "chkProblemLoad").Checked = True
            ScreenDriver.Tap(frm, "btnNext5")
            Assert.Equal(1, ScreenDriver.Count("Receipt WHERE DocketNumber = '12399' AND Comments = 'Late truck'"))

            ' the load edited again: a scanned truck company is kept, the problem load still ticked
            CType(ScreenDriver.Find(Of Control)(frm, "tlBatchedLoads"), Object).SelectedItemIndex = 0
            ScreenDriver.Tap(frm, "btnEdit")
            d.Scan("TEastern")
            ScreenDriver.Tap(frm, "btnNext1")
            Assert.Equal(1, ScreenDriver.Count("Receipt WHERE DocketNumber = '12399' AND TruckingCompanyID = 2"))
            ScreenDriver.Tap(frm, "btnNext2")
            ScreenDriver.Tap(frm, "btnNext4")
            Assert.Equal(CheckState.Checked, ScreenDriver.Find(Of CheckBox)(frm, "chkProblemLoad").CheckState)
        End Using
    End Sub

    <Fact>
    Public Sub NewLoadTakesTheClassDefaultsAndNamesTheDocketOfABinScannedBefore()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Dim frm As Forms.BinReceipt = d.Open(Of Forms.BinReceipt)("btnBinReceipt")
            d.Scan("D00012350")
            ScreenDriver.Tap(frm, "btnNext1")
            ' the class's default truck company (BinReceiptDefaults) from the screen's opening
            Assert.Equal(1, ScreenDriver.Count("Receipt WHERE DocketNumber = '12350' AND TruckingCompanyID = 1"))
            d.Scan("1000000019")
            ScreenDriver.Tap(frm, "btnBack2")
            ' a default truck company that the list lacks leaves the first one selected
            Dim objData As New DataAccess.AccessMyData(Common.gobjSettings.DatabaseConnectionString)
            Dim szError As String = ""
            Assert.True(objData.ExecuteNonQuery("UPDATE BinReceiptDefaults SET TruckingCompanyID = 99", szError), szError)
            objData.Dispose()
            ScreenDriver.Tap(frm, "btnNew")
            d.Scan("D00012351")
            ScreenDriver.Tap(frm, "btnNext1")
            Assert.Equal(1, ScreenDriver.Count("Receipt WHERE DocketNumber = '12351' AND TruckingCompanyID = (SELECT TruckCompanyID FROM TruckCompany ORDER BY Description LIMIT 1)"))
            d.Scan("1000000019")
            ' a bin scanned twice on this docket only sounds
            d.Scan("1000000020")
            d.Scan("1000000020")
            Assert.Equal({"Bin Exists: Bin exists on Docket 12350"}, d.Messages)
            EmptiedExpectedQuantityCountsAsZero(frm)
        End Using
    End Sub

    <Fact>
    Public Sub BinScannedAfterTheLotTemperaturesTakesItsOwnLots()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Dim frm As Forms.BinReceipt = d.Open(Of Forms.BinReceipt)("btnBinReceipt")
            d.Scan("D00012353")
            ScreenDriver.Tap(frm, "btnNext1")
            d.Scan("1000000019")
            d.Scan("1001000007")
            ScreenDriver.Tap(frm, "btnNext2")
            ScreenDriver.Tap(frm, "btnNext4")
            ' each lot's temperature typed on the comments page
            Dim cmbBinLot As EvreRex.ComboBox.RoundComboBox = ScreenDriver.Find(Of EvreRex.ComboBox.RoundComboBox)(frm, "cmbBinLot")
            Dim txtTemperature As Control = ScreenDriver.Find(Of Control)(frm, "txtTemperature")
            For Each szLot In {"1000", "1001"}
                cmbBinLot.SelectedItemIndex = Array.IndexOf(cmbBinLot.Items, szLot)
                txtTemperature.Text = If(szLot = "1000", "3", "5")
                GetType(EvreRex.RoundTextBox.RoundTextBox).GetMethod("OnEnterPressed", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(txtTemperature, {EventArgs.Empty})
            Next
            ScreenDriver.Tap(frm, "btnBack5")
            ScreenDriver.Tap(frm, "btnBack4")
            d.Scan("1000000020")
            Assert.Equal(1, ScreenDriver.Count("Bin WHERE BinNumber = '1000000020' AND Temperature = '3'"))
        End Using
    End Sub

    <Fact>
    Public Sub ScannedBinOffersThePickBlocksOfItsLot()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Common.gobjSettings.BinReceiptsUsePickBlock = True
            Dim frm As Forms.BinReceipt = d.Open(Of Forms.BinReceipt)("btnBinReceipt")
            d.Scan("D00012348")
            ScreenDriver.Tap(frm, "btnNext1")
            d.Scan("1001000007")
            Assert.Empty(d.Messages)
            ' "--" and lot 1001's two blocks, cut to the 48 pixel combo's width
            Assert.Equal(3, ScreenDriver.Find(Of EvreRex.ComboBox.RoundComboBox)(frm, "cmbPickBlock").Items.Length)
        End Using
    End Sub

    <Fact>
    Public Sub GarnevikChecksTheBinDigitAndAsksForADocketPerYard()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Common.gobjSettings.EnforceMod11CheckDigitCheckForBinReceipts = True
            Dim frm As Forms.GarnevikBinReceipts = d.Open(Of Forms.GarnevikBinReceipts)("btnGarnevikBinReceipts")

            ' a typed docket with a wrong check digit is corrected, then taken
            ScreenDriver.Type(frm, "txtDocketNumber", "D12345")
            Assert.Equal("Bad Docket Number: Docket Number 12345 does not have the correct check Mod11 digit." & vbNewLine & "Docket Number should be 12348", d.Messages.Single())
            Assert.Equal("12348", ScreenDriver.Find(Of Control)(frm, "txtDocketNumber").Text)
            ScreenDriver.Type(frm, "txtDocketNumber", "12348")

            ' the truck company from the masterdata pick list that "< SELECT >" opens
            Dim cmbTruck As EvreRex.ComboBox.RoundComboBox = ScreenDriver.Find(Of EvreRex.ComboBox.RoundComboBox)(frm, "cmbTruckCompany")
            cmbTruck.SelectedItemIndex = 0
            Dim grdPick As DataGrid = ScreenDriver.Find(Of DataGrid)(frm, "datMasterdata")
            Assert.Equal(Point.Empty, grdPick.Parent.Location)
            grdPick.CurrentRowIndex = 1
            ScreenDriver.Tap(frm, "btnMasterdataSelect")
            Assert.Equal("Eastern F", cmbTruck.Items(cmbTruck.SelectedItemIndex))
            Assert.Equal(Point.Empty, ScreenDriver.Find(Of Control)(frm, "pnlEnvelope").Location)
            ScreenDriver.Tap(frm, "btnNext1")
            d.Messages.Clear()
            ScreenDriver.Find(Of EvreRex.ComboBox.RoundComboBox)(frm, "cmbBinType").SelectedItemIndex = 1
            d.Scan("1000000018")
            Assert.Equal("Bin Exists: Please enter a valid bin number.  Bin Number failed check digit routine.", d.Messages.Single())
            d.Scan("1000000019")
            Assert.Equal(1, ScreenDriver.Count("Bin WHERE BinNumber = '1000000019'"))

            ' a bin of another yard asks for its own docket, then is taken on it
            d.Scan("2000000015")
            Assert.Equal("New Docket: Please enter new Docket Details for Yard 2000", d.Messages.Last())
            Assert.Equal(Point.Empty, ScreenDriver.Find(Of Control)(frm, "pnlEnvelope").Location)
            ' the first load's docket is refused for it
            d.Scan("D00012348")
            Assert.Equal("Docket Already Found: Docket Number is already used, please enter another.", d.Messages.Last())
            ScreenDriver.Tap(frm, "btnNext1")
            Assert.Equal(Point.Empty, ScreenDriver.Find(Of Control)(frm, "pnlEnvelope").Location)
            d.Scan("D00022342")
            ScreenDriver.Tap(frm, "btnNext1")
            Assert.Equal(1, ScreenDriver.Count("Bin INNER JOIN Receipt ON Bin.ReceiptID = Receipt.ReceiptID WHERE BinNumber = '2000000015' AND DocketNumber = '22342' AND TruckingCompanyID = 2"))

            ' batched loads: the first load's bins are viewed and its bin deleted
            ScreenDriver.Tap(frm, "btnNext2")
            Dim tlLoads As Control = ScreenDriver.Find(Of Control)(frm, "tlBatchedLoads")
            Assert.Equal(2, CType(CType(tlLoads, Object).Items, String()).Length)
            ScreenDriver.TapAt(tlLoads.Controls(0).Controls(0), 60, 10)
            ScreenDriver.Tap(frm, "btnViewBins")
            Dim grdBins As DataGrid = ScreenDriver.Find(Of DataGrid)(frm, "grdLoadOfBins")
            Assert.Equal(Point.Empty, grdBins.Parent.Location)
            Assert.Equal("1000000019", CStr(CType(grdBins.DataSource, DataTable).Rows.Cast(Of DataRow).Single()(0)))
            ScreenDriver.Tap(frm, "btnDeleteBin")
            Assert.Equal(0, CType(grdBins.DataSource, DataTable).Rows.Count)
            Assert.Equal(0, ScreenDriver.Count("Bin WHERE BinNumber = '1000000019'"))
            ScreenDriver.Tap(frm, "TVistaButton2")
            Assert.NotEqual(Point.Empty, grdBins.Parent.Location)
        End Using
    End Sub

    ''' <summary>A new load's defaults and dates; edit of a load scanned since the screen opened opens it and takes bins.</summary>
    <Fact>
    Public Sub GarnevikEditsALoadScannedInTheSession()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            ' a default pick gang that the list lacks leaves "< SELECT >"
            Dim objData As New DataAccess.AccessMyData(Common.gobjSettings.DatabaseConnectionString)
            Dim szError As String = ""
            Assert.True(objData.ExecuteNonQuery("UPDATE BinReceiptDefaults SET PickingGangID = 99", szError), szError)
            objData.Dispose()
            Dim frm As Forms.GarnevikBinReceipts = d.Open(Of Forms.GarnevikBinReceipts)("btnGarnevikBinReceipts")
            Dim cmbPickGang As EvreRex.ComboBox.RoundComboBox = ScreenDriver.Find(Of EvreRex.ComboBox.RoundComboBox)(frm, "cmbPickGang")
            Assert.Equal(0, cmbPickGang.SelectedItemIndex)
            cmbPickGang.SelectedItemIndex = 1
            d.Scan("D00022342")
            ScreenDriver.Find(Of EvreRex.ComboBox.RoundComboBox)(frm, "cmbTruckCompany").SelectedItemIndex = 1
            ' harvested 20 April, received 10 June: the harvest date stays as it is
            Dim iwReceived As EvreRex.iWheel.iWheel = ScreenDriver.Find(Of EvreRex.iWheel.iWheel)(frm, "iwReceivedDate")
            Dim iwHarvest As EvreRex.iWheel.iWheel = ScreenDriver.Find(Of EvreRex.iWheel.iWheel)(frm, "iwHarvestDate")
            iwReceived.Cylinders(0).SelectedIndex = 5
            iwReceived.Cylinders(1).SelectedIndex = 9
            iwHarvest.Cylinders(0).SelectedIndex = 3
            iwHarvest.Cylinders(1).SelectedIndex = 19
            ScreenDriver.Tap(frm, "btnNext1")
            Assert.Equal({3, 19}, {iwHarvest.Cylinders(0).SelectedIndex, iwHarvest.Cylinders(1).SelectedIndex})
            ScreenDriver.Find(Of EvreRex.ComboBox.RoundComboBox)(frm, "cmbBinType").SelectedItemIndex = 1
            d.Scan("1000000019")
            Assert.Equal(1, ScreenDriver.Count("Bin WHERE BinNumber = '1000000019' AND PickDate LIKE '20/04/%'"))
            ScreenDriver.Tap(frm, "btnNext2")
            ScreenDriver.TapAt(ScreenDriver.Find(Of Control)(frm, "tlBatchedLoads").Controls(0).Controls(0), 60, 10)
            ScreenDriver.Tap(frm, "btnEdit")
            Assert.Empty(d.Messages)
            Assert.Equal(Point.Empty, ScreenDriver.Find(Of Control)(frm, "pnlEnvelope").Location)
            ScreenDriver.Tap(frm, "btnNext1")
            d.Scan("1000000020")
            Assert.Equal(2, ScreenDriver.Count("Bin INNER JOIN Receipt ON Bin.ReceiptID = Receipt.ReceiptID WHERE DocketNumber = '22342'"))
            EmptiedExpectedQuantityCountsAsZero(frm)
        End Using
    End Sub

End Class
