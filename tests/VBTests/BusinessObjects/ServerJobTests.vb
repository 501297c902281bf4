Imports BusinessObjects

''' <summary>
''' The BusinessObjects jobs that talk to the TelroVik RF web service, run as the screens run them
''' against a new device database and the RF server stand-in (seed: stubs/TelroVikRFServer/TelroVikRFSeed.xml).
''' </summary>
Public Class ServerJobTests
    Implements IClassFixture(Of RFServerFixture)

    Private ReadOnly mobjServer As RFServerFixture

    Public Sub New(objServer As RFServerFixture)
        mobjServer = objServer
        mobjServer.NewDevice()
    End Sub

    Private Shared Function Count(szSQL As String) As Integer
        Dim nCount As Integer = 0
        Dim szError As String = ""
        Assert.True(GetRecordCount(nCount, szSQL, Common.gobjSettings.DatabaseConnectionString, szError), szError)
        Return nCount
    End Function

    Private Shared Function LogOn() As User
        Dim objUser As New User(Common.gobjSettings.DatabaseConnectionString)
        Dim szError As String = "", szSites As String = ""
        Assert.True(objUser.Logon("picker", "kiwi1", szError, Nothing, False, szSites), szError)
        Common.gobjSettings.CurrentAppUserID = objUser.AppUserID
        Common.gobjSettings.CurrentMaterialGroupID = 1
        Common.gobjSettings.CurrentProduceID = 1
        Return objUser
    End Function

    <Fact>
    Public Sub LogonRefusesAWrongPasswordAndTakesUserSiteAndGlobalSettings()
        Dim objUser As New User(Common.gobjSettings.DatabaseConnectionString)
        Dim szError As String = "", szSites As String = ""
        Dim bSiteFound As Boolean = False
        Assert.False(objUser.Logon("picker", "wrong", szError, Nothing, bSiteFound, szSites))
        Assert.NotEqual("", szError)
        Assert.Equal(0, Count("SELECT COUNT(*) FROM User WHERE Username='picker'"))

        szError = ""
        Assert.True(objUser.Logon("picker", "kiwi1", szError, Nothing, bSiteFound, szSites), szError)
        Assert.Equal(101, objUser.AppUserID)
        Assert.True(bSiteFound)
        Assert.Equal(1, Common.gobjSettings.CurrentSiteID)
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Site"))
        ' the global settings come with the logon, into Settings, SystemSetting and BinReceiptDefaults
        Assert.Equal("admin9", Common.gobjSettings.AdminPassword)
        Assert.Equal(Common.Validation.eRoomRow, CType(Common.gobjSettings.ValidationType, Common.Validation))
        Assert.Equal(2, Count("SELECT COUNT(*) FROM BinReceiptDefaults"))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM SystemSetting WHERE Description='GlobalSettings' AND Value<>''"))
        ' and the settings file holds them for the next start
        Dim objReloaded As New Settings(Path.Combine(Path.GetDirectoryName(Common.gobjSettings.DatabaseConnectionString.Substring(Common.DatabaseConnectionString.Length)), Common.DeviceSettingsFileName), szError)
        Assert.Equal("W", objReloaded.RowPrefix)
        Assert.Equal(1, objReloaded.CurrentSiteID)

        ' offline, the password stored at the last logon is checked
        Common.gobjSettings.DevMode = True
        Assert.False(objUser.Logon("picker", "wrong", szError, Nothing, bSiteFound, szSites))
        szError = ""
        Assert.True(objUser.Logon("picker", "kiwi1", szError, Nothing, bSiteFound, szSites), szError)
    End Sub

    <Fact>
    Public Sub MasterdataDownloadFillsTheTablesAndSkipsAnUnchangedVersionUntilReset()
        Dim szError As String = ""
        LogOn()
        Assert.True(CheckForMasterdataAndDownload(TelroVikRFServer.MasterDataType.BinReceipts, szError), szError)
        Assert.Equal(2, Count("SELECT COUNT(*) FROM TruckCompany"))
        Assert.Equal(2, Count("SELECT COUNT(*) FROM Room"))
        Assert.Equal(3, Count("SELECT COUNT(*) FROM Row"))
        Assert.Equal(2, Count("SELECT COUNT(*) FROM ProductionArea"))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM MaterialGroup WHERE Description='Avocado' AND ProduceID=2"))

        ' the same version is not downloaded again
        Dim objData As New DataAccess.AccessMyData(Common.gobjSettings.DatabaseConnectionString)
        Assert.True(objData.ExecuteNonQuery("DELETE FROM TruckCompany", szError), szError)
        objData.Dispose()
        Assert.True(CheckForMasterdataAndDownload(TelroVikRFServer.MasterDataType.BinReceipts, szError), szError)
        Assert.Equal(0, Count("SELECT COUNT(*) FROM TruckCompany"))

        ' a reset version is
        Assert.True(ResetMasterdata(TelroVikRFServer.MasterDataType.BinReceipts, Common.gobjSettings.DatabaseConnectionString, szError), szError)
        Assert.True(CheckForMasterdataAndDownload(TelroVikRFServer.MasterDataType.BinReceipts, szError), szError)
        Assert.Equal(2, Count("SELECT COUNT(*) FROM TruckCompany"))

        ' a description keeps its apostrophe
        Dim tblTruckCompany As New DataTable("TruckCompany")
        tblTruckCompany.Columns.Add("TruckCompanyID")
        tblTruckCompany.Columns.Add("Description")
        tblTruckCompany.Rows.Add(7, "Bob's Haulage")
        Assert.True(SaveMasterdata(tblTruckCompany, Common.gobjSettings.DatabaseConnectionString, szError), szError)
        Assert.Equal(1, Count("SELECT COUNT(*) FROM TruckCompany WHERE Description='Bob''s Haulage'"))
    End Sub

    Private Shared Function NewReceipt(szDocket As String, ParamArray arBins() As String) As Receipt
        Dim szError As String = ""
        Dim objReceipt As New Receipt(Common.gobjSettings.DatabaseConnectionString)
        objReceipt.DocketNumber = szDocket
        objReceipt.SiteID = Common.gobjSettings.CurrentSiteID
        objReceipt.TruckCompanyID = 1
        objReceipt.ReceivedDate = New Date(2026, 3, 4, 14, 30, 0)
        objReceipt.ExpectedQuantity = 72
        objReceipt.ProblemLoad = True
        Assert.True(objReceipt.SaveReceipt(szError), szError)
        For Each szBin In arBins
            Dim objBin As New Bin(Common.gobjSettings.DatabaseConnectionString)
            objBin.ReceiptID = objReceipt.ReceiptID
            objBin.BinNumber = szBin
            objBin.BinLotID = CInt(szBin.Substring(0, 4))
            objBin.PickGangID = 1
            objBin.BinTypeID = 1
            objBin.HarvestDate = New Date(2026, 3, 2)
            Assert.True(objBin.SaveBin(False, szError), szError)
        Next
        Return objReceipt
    End Function

    <Fact>
    Public Sub ReceiptWithBinsIsSavedOpenedUpdatedAndDeleted()
        Dim szError As String = ""
        LogOn()
        Dim objReceipt = NewReceipt("D10000001", "1000000019", "1000000020")
        Dim nReceiptID As Integer = objReceipt.ReceiptID

        ' a bin already on a docket is refused
        Dim objDuplicate As New Bin(Common.gobjSettings.DatabaseConnectionString)
        objDuplicate.BinNumber = "1000000019"
        Assert.False(objDuplicate.SaveBin(False, szError))

        ' opened by docket, as BinReceipt does
        Dim objOpened As New Receipt(Common.gobjSettings.DatabaseConnectionString)
        Assert.True(objOpened.OpenReceipt("D10000001", -1, szError), szError)
        Assert.Equal(nReceiptID, objOpened.ReceiptID)
        Assert.Equal(2, objOpened.CurrentBinCount)
        Assert.Equal(New Date(2026, 3, 4), objOpened.ReceivedDate)
        Assert.True(objOpened.ProblemLoad)

        ' updated, then opened by id with the docket left out, as GarnevikBinReceipts does
        objOpened.ExpectedQuantity = 24
        Assert.True(objOpened.SaveReceipt(szError), szError)
        Dim objByID As New Receipt(Common.gobjSettings.DatabaseConnectionString)
        Assert.True(objByID.OpenReceipt(, nReceiptID, szError), szError)
        Assert.Equal(24, objByID.ExpectedQuantity)
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Receipt"))

        Assert.True(objByID.DeleteReceipt(szError), szError)
        Assert.Equal(0, Count("SELECT COUNT(*) FROM Receipt"))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM Bin"))

        ' under a culture with dots in its dates and a decimal comma, a load is saved and opened again
        Dim ciBefore As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            objReceipt = NewReceipt("D10000002")
            objReceipt.TempAvg = 2.5D
            szError = ""
            Assert.True(objReceipt.SaveReceipt(szError), szError)
            Assert.True(objByID.OpenReceipt(, objReceipt.ReceiptID, szError), szError)
            Assert.Equal(New Date(2026, 3, 4), objByID.ReceivedDate)
            Assert.Equal(2.5D, objByID.TempAvg)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = ciBefore
        End Try
    End Sub

    <Fact>
    Public Sub SendAllReceiptsSendsTheLoadsAndDeletesWhatTheServerAccepted()
        Dim szError As String = ""
        LogOn()
        NewReceipt("D20000001", "1000000032")
        NewReceipt("D20000002", "2000000015")

        ' SendAllReceipts reports each docket in its message, and succeeds when every one was processed
        Assert.True(SendAllReceipts(Common.gobjSettings.DatabaseConnectionString, szError))
        Assert.Contains("Docket D20000001 processed in Telrovik successfully.", szError)
        Assert.Contains("Docket D20000002 processed in Telrovik successfully.", szError)
        Assert.Equal(0, Count("SELECT COUNT(*) FROM Receipt"))
        Assert.Equal(0, Count("SELECT COUNT(*) FROM Bin"))
    End Sub

    <Fact>
    Public Sub SendAllReceiptsKeepsABinTheServerRefused()
        Dim szError As String = ""
        LogOn()
        NewReceipt("D30000001", "3000000014")
        Assert.True(SendAllReceipts(Common.gobjSettings.DatabaseConnectionString, szError))
        ' the same bin on another docket: the server keeps it out, so it and its receipt stay
        NewReceipt("D30000002", "3000000014")
        Assert.False(SendAllReceipts(Common.gobjSettings.DatabaseConnectionString, szError))
        Assert.Contains("3000000014 has already been received", szError)
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Bin WHERE BinNumber='3000000014'"))
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Receipt WHERE DocketNumber='D30000002'"))

        ' a docket the server has, to which the bins are added with a quantity that is no number, is
        ' kept, and the next docket is sent
        NewReceipt("D30000001", "3000000026")
        NewReceipt("D30000003", "3000000038")
        Dim szAnswer As String = "many"
        Using tmrAnswer As New Windows.Forms.Timer With {.Interval = 50}
            AddHandler tmrAnswer.Tick, Sub()
                                           For Each frm In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().Where(Function(f) f.Visible).ToList()
                                               Dim txtAnswer = frm.Controls.OfType(Of Windows.Forms.TextBox)().FirstOrDefault()
                                               If txtAnswer IsNot Nothing Then txtAnswer.Text = szAnswer
                                               frm.DialogResult = If(txtAnswer Is Nothing, Windows.Forms.DialogResult.Yes, Windows.Forms.DialogResult.OK)
                                           Next
                                       End Sub
            tmrAnswer.Start()
            Assert.False(SendAllReceipts(Common.gobjSettings.DatabaseConnectionString, szError))
            Assert.Contains("Docket D30000001 exists.", szError)
            Assert.Equal(1, Count("SELECT COUNT(*) FROM Receipt WHERE DocketNumber='D30000001'"))
            Assert.Equal(0, Count("SELECT COUNT(*) FROM Receipt WHERE DocketNumber='D30000003'"))

            ' a quantity that the device database fails to store: the docket is reported with the failure, not sent
            Dim objData As New DataAccess.AccessMyData(Common.gobjSettings.DatabaseConnectionString)
            Assert.True(objData.ExecuteNonQuery("CREATE TRIGGER ReceiptLocked BEFORE UPDATE ON Receipt BEGIN SELECT RAISE(ABORT, 'Receipt is locked'); END", szError), szError)
            objData.Dispose()
            szAnswer = "5"
            Assert.False(SendAllReceipts(Common.gobjSettings.DatabaseConnectionString, szError))
        End Using
        Assert.Contains("Receipt is locked", szError)
        Assert.Equal(1, Count("SELECT COUNT(*) FROM Receipt WHERE DocketNumber='D30000001'"))
    End Sub

    Private Shared Function NewLocation(szItem As String, szRoom As String, szRow As String, szCol As String, szHei As String) As Location
        Dim objLocation As New Location(Common.gobjSettings.DatabaseConnectionString)
        objLocation.Item = szItem
        objLocation.Room = szRoom
        objLocation.Row = szRow
        objLocation.Col = szCol
        objLocation.Hei = szHei
        objLocation.User = Common.gobjSettings.CurrentAppUserID
        objLocation.DateTime = Now.ToShortDateString & " " & Format(Now, "HH:mm")
        objLocation.DeviceName = Net.Dns.GetHostName()
        Return objLocation
    End Function

    <Fact>
    Public Sub LocationsAreValidatedSavedAndSent()
        Dim szError As String = ""
        LogOn()
        Assert.True(CheckForMasterdataAndDownload(TelroVikRFServer.MasterDataType.Locations, szError), szError)

        Dim objLocation = NewLocation("9000000011", "CSA", "RWB", "5", "B")
        Assert.True(LocationValidation(Common.Validation.eRowColHeiRoom, objLocation, Common.gobjSettings.DatabaseConnectionString, szError), szError)
        Assert.Equal(11, objLocation.RoomID)
        Assert.Equal(112, objLocation.RowID)
        Assert.True(objLocation.SaveLocation(szError), szError)
        Dim datBatched As DataTable = Location.BatchedLocations(Common.gobjSettings.DatabaseConnectionString)
        Assert.Equal("9000000011", datBatched.Rows(0)("Item"))
        Assert.Equal("CSA-RWB-5-B", datBatched.Rows(0)("Location"))
        Assert.Equal(3, Location.GetBatchedSiteLocationData(Common.gobjSettings.DatabaseConnectionString).Rows.Count)

        ' the screen hears the automatic send under its own event names
        Dim lstEvents As New List(Of Tuple(Of Common.EventType, Common.EventResult))
        Dim objHandler As Common.EventHasOccurredEventHandler = Sub(nType, nResult, szData) lstEvents.Add(Tuple.Create(nType, nResult))
        AddHandler Common.EventHasOccurred, objHandler
        Try
            RFSend()
        Finally
            RemoveHandler Common.EventHasOccurred, objHandler
        End Try
        Assert.Equal({Tuple.Create(Common.EventType.eRecvInventDetail, Common.EventResult.eSuccess)}, lstEvents)
        Assert.Equal(0, Location.BatchedLocations(Common.gobjSettings.DatabaseConnectionString).Rows.Count)
    End Sub

    <Fact>
    Public Sub LocationValidationRefusesUnknownRoomsRowsAndColumnsOutOfRange()
        Dim szError As String = ""
        LogOn()
        Assert.True(CheckForMasterdataAndDownload(TelroVikRFServer.MasterDataType.Locations, szError), szError)
        Dim szCs As String = Common.gobjSettings.DatabaseConnectionString

        Assert.False(LocationValidation(Common.Validation.eRoom, NewLocation("1", "XYZ", "", "", ""), szCs, szError))
        Assert.Equal("Room XYZ does not exist.", szError)
        Assert.False(LocationValidation(Common.Validation.eRowRoom, NewLocation("1", "CSB", "RWB", "", ""), szCs, szError))
        Assert.Equal("Row RWB does not exist for Room CSB", szError)
        Assert.False(LocationValidation(Common.Validation.ePallet, NewLocation("1", "CSB", "RWA", "11", ""), szCs, szError))
        Assert.Equal("Column 11 doesn't fall between 1 and 10.", szError)
        Assert.False(LocationValidation(Common.Validation.eRowHeiRoom, NewLocation("1", "CSB", "RWA", "", "C"), szCs, szError))
        ' Auto checks only what was entered; None checks nothing
        Assert.True(LocationValidation(Common.Validation.eAutoRoom, NewLocation("1", "CSB", "", "", "A"), szCs, szError), szError)
        Assert.True(LocationValidation(Common.Validation.None, NewLocation("1", "XYZ", "", "", ""), szCs, szError), szError)
    End Sub

    <Fact>
    Public Sub SendAllLocationsKeepsWhatTheServerRefusedWithItsReason()
        Dim szError As String = ""
        LogOn()
        Assert.True(NewLocation("P1", "CSA", "RWA", "3", "A").SaveLocation(szError), szError)
        Assert.True(NewLocation("P2", "CSA", "RWA", "99", "A").SaveLocation(szError), szError)
        Assert.False(SendAllLocations(Common.gobjSettings.DatabaseConnectionString, szError))
        Assert.Contains("Column 99 is outside", szError)
        Dim datBatched As DataTable = Location.BatchedLocations(Common.gobjSettings.DatabaseConnectionString)
        Assert.Equal(1, datBatched.Rows.Count)
        Assert.Equal("P2", datBatched.Rows(0)("Item"))
    End Sub

    <Fact>
    Public Sub WriteToLogAddsTheNetworkDiagnosticsOfTheServiceAddress()
        Dim szLog As String = GetPermanentMemoryPath() & "\TelroVikMobile.log"
        Dim nStart As Long = If(File.Exists(szLog), New FileInfo(szLog).Length, 0)
        WriteToLog("ServerJobTests", "WriteToLog", "probe", True, False)
        Dim szWritten As String = File.ReadAllText(szLog).Substring(CInt(nStart))
        Assert.Contains("Error : probe", szWritten)
        Assert.Contains("Web Service successfully reached", szWritten)
    End Sub

End Class
