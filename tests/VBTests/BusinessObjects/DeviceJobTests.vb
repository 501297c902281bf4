Imports System.Threading
Imports BusinessObjects

''' <summary>
''' The BusinessObjects jobs that stay on the device: check digits, settings, the purge of
''' masterdata, and the scanners SetupScanner picks (fed through the scanner stand-ins).
''' </summary>
Public Class DeviceJobTests
    Implements IClassFixture(Of RFServerFixture)

    Private ReadOnly mszFolder As String

    Public Sub New(objServer As RFServerFixture)
        mszFolder = objServer.NewDevice()
    End Sub

    <Fact>
    Public Sub CheckDigitsOfBinAndDocketNumbers()
        Assert.True(Mod11_IsOkay("1000000019"))
        Assert.False(Mod11_IsOkay("1000000018"))
        Assert.False(Mod11_IsOkay("100000001"))
        Assert.False(Mod11_IsOkay("10000000a9"))
        Assert.Equal("12348", CalculateCheckDigit("12345"))
    End Sub

    <Fact>
    Public Sub SettingsAreSavedAndReloaded()
        Dim szError As String = ""
        With Common.gobjSettings
            .WebserviceAddress = "http://127.0.0.1:8080/TelroVikMobile/TelroVikRF.asmx"
            .Scanner1Type = CStr(Common.ScanDevice.Serial1)
            .CurrentSiteID = 3
            .SaveOn = Common.SaveOn.eHeight
            .UpdateMasterdata = False
            Assert.False(.UpdateMasterdata)
            Assert.True(.SaveSettings())
        End With
        Dim objReloaded As New Settings(Path.Combine(mszFolder, Common.DeviceSettingsFileName), szError)
        Assert.Equal("", szError)
        Assert.Equal(Common.gobjSettings.WebserviceAddress, objReloaded.WebserviceAddress)
        Assert.Equal(Common.gobjSettings.DatabaseConnectionString, objReloaded.DatabaseConnectionString)
        Assert.Equal("3", objReloaded.Scanner1Type)
        Assert.Equal(3, objReloaded.CurrentSiteID)
        Assert.Equal(Common.SaveOn.Hei, objReloaded.SaveOn)
    End Sub

    <Fact>
    Public Sub PurgeEmptiesTheMasterdataAndResetsTheDefaults()
        Dim szError As String = ""
        Dim objData As New DataAccess.AccessMyData(Common.gobjSettings.DatabaseConnectionString)
        Try
            Assert.True(objData.ExecuteNonQuery("INSERT INTO TruckCompany (TruckCompanyID, Description) VALUES (1,'Bay Haulage')", szError), szError)
            Assert.True(objData.ExecuteNonQuery("INSERT INTO Room (RoomID, Description, ColMin, ColMax, ValidHeight) VALUES (11,'CSA',1,20,'A')", szError), szError)
            Assert.True(objData.ExecuteNonQuery("INSERT INTO SystemSetting (Description, Value) VALUES ('BinReceiptsMasterdataVersion','abc')", szError), szError)
        Finally
            objData.Dispose()
        End Try
        Common.gobjSettings.BinReceiptBinTypeDefault = 2
        Common.gobjSettings.EmptyBinTruckCoDefault = 1

        Assert.True(PurgeAllMasterdataAndResetAllDefaults(Common.gobjSettings, Nothing, szError), szError)
        Dim nCount As Integer
        For Each szSQL In {"SELECT COUNT(*) FROM TruckCompany", "SELECT COUNT(*) FROM Room", "SELECT COUNT(*) FROM SystemSetting WHERE Value='abc'"}
            Assert.True(GetRecordCount(nCount, szSQL, Common.gobjSettings.DatabaseConnectionString, szError), szError)
            Assert.Equal(0, nCount)
        Next
        Dim objReloaded As New Settings(Path.Combine(mszFolder, Common.DeviceSettingsFileName), szError)
        Assert.Equal(-1, CInt(objReloaded.BinReceiptBinTypeDefault))
        Assert.Equal(-1, CInt(objReloaded.EmptyBinTruckCoDefault))
    End Sub

    <Fact>
    Public Sub DisplayMessageBoxAsksYesNoOnlyForQuestions()
        RFServerFixture.AnswerNextModal("Return")
        Assert.Equal("Yes", DisplayMessageBox(Common.ErrorType.Question, Nothing, "Update Receipt", "A Receipt with this Docket Number already exists, Update?", True))
        RFServerFixture.AnswerNextModal("Escape")
        Assert.Equal("No", DisplayMessageBox(Common.ErrorType.Warning, Nothing, "Delete Bin", "Are you sure you wish to delete this Bin?", True))
        RFServerFixture.AnswerNextModal("Return")
        Assert.Equal("Ok", DisplayMessageBox(Common.ErrorType.Warning, Nothing, "Please scan a Bin", "Bin Card barcodes must contain 10 digits.", True))
        RFServerFixture.AnswerNextModal("Return")
        Assert.Equal("Ok", DisplayMessageBox(Common.ErrorType.Stop, Nothing, "Validation Error", "Room XYZ does not exist.", True))
    End Sub

    ''' <summary>Sets up scanner 1 of type szType, sends szBarcode with objSend and returns what OnScan gave.</summary>
    Private Shared Function ScanThrough(szType As String, objSend As Action(Of String), szBarcode As String) As String
        Dim objScanned As New Text.StringBuilder
        Dim objDone As New ManualResetEvent(False)
        Dim objHandler As ScanControl.OnScanEventHandler = Sub(szScan)
                                                              SyncLock objScanned
                                                                  objScanned.Append(szScan)
                                                                  If objScanned.ToString.Contains(szBarcode) Then objDone.Set()
                                                              End SyncLock
                                                          End Sub
        Common.gobjSettings.Scanner1Type = szType
        Assert.True(SetupScanner())
        Try
            AddHandler Common.gobjScanner1.OnScan, objHandler
            Thread.Sleep(300)
            objSend(szBarcode)
            objDone.WaitOne(5000)
        Finally
            UnSetupScanner()
        End Try
        Return objScanned.ToString
    End Function

    <Fact>
    Public Sub SetupScannerDeliversEachScannerTypesReadsToOnScan()
        Dim szFeed As String = Path.Combine(mszFolder, "scanner.feed")
        Dim szFeedBefore As String = Environment.GetEnvironmentVariable("TELROVIK_SCANNER_FEED")
        Dim szPortBefore As String = Environment.GetEnvironmentVariable("TELROVIK_PORT_COM1")
        File.WriteAllText(szFeed, "")
        Environment.SetEnvironmentVariable("TELROVIK_SCANNER_FEED", szFeed)
        Dim objFeed As Action(Of String) = Sub(szLine) File.AppendAllText(szFeed, szLine & vbLf)

        ' the serial scanner reads COM1:, here one end of a pseudo terminal pair
        Dim szPort As String = Path.Combine(mszFolder, "com1"), szOther As String = Path.Combine(mszFolder, "scanner")
        Dim objSocat As Process = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & szPort & " pty,raw,echo=0,link=" & szOther) With {.UseShellExecute = False})
        Try
            Common.gobjSettings.Scanner1Type = CStr(Common.ScanDevice.None)
            Assert.True(SetupScanner())
            Assert.Null(Common.gobjScanner1)
            Assert.Equal("1000000019", ScanThrough(CStr(Common.ScanDevice.SymbolSeries), objFeed, "1000000019"))
            Assert.Equal("1000000020", ScanThrough(CStr(Common.ScanDevice.IntermecSeries), objFeed, "1000000020"))

            For i As Integer = 1 To 50
                If File.Exists(szPort) AndAlso File.Exists(szOther) Then Exit For
                Thread.Sleep(100)
            Next
            Environment.SetEnvironmentVariable("TELROVIK_PORT_COM1", szPort)
            Using objScanner As New FileStream(szOther, FileMode.Open, FileAccess.Write)
                Dim objSerial As Action(Of String) = Sub(szLine)
                                                         Dim ab As Byte() = Text.Encoding.ASCII.GetBytes(szLine & vbCr)
                                                         objScanner.Write(ab, 0, ab.Length)
                                                         objScanner.Flush()
                                                     End Sub
                ' a collection between two scans (as after database work) must not end the port's reading
                Dim objTwoScans As Action(Of String) = Sub(szLine)
                                                           objSerial("1000000031")
                                                           Thread.Sleep(300)
                                                           GC.Collect()
                                                           GC.WaitForPendingFinalizers()
                                                           objSerial(szLine)
                                                       End Sub
                Assert.Equal("1000000031" & vbCr & "1000000032" & vbCr, ScanThrough(CStr(Common.ScanDevice.Serial1), objTwoScans, "1000000032"))
            End Using
        Finally
            objSocat.Kill()
            objSocat.WaitForExit()
            Environment.SetEnvironmentVariable("TELROVIK_SCANNER_FEED", szFeedBefore)
            Environment.SetEnvironmentVariable("TELROVIK_PORT_COM1", szPortBefore)
        End Try
    End Sub

End Class
