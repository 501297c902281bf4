Imports System.Drawing
Imports System.Linq
Imports System.Windows.Forms
Imports BusinessObjects

''' <summary>
''' Condition Check and Enquiry, opened from the main menu, scans through the scanner
''' stand-in, against the RF server stand-in.
''' </summary>
Public Class ConditionCheckTests
    Implements IClassFixture(Of RFServerFixture)

    Private ReadOnly mobjServer As RFServerFixture

    Public Sub New(objServer As RFServerFixture)
        mobjServer = objServer
    End Sub

    ''' <summary>Scans the source pallet, gives the check its reference and goes on to the defects.</summary>
    Private Shared Sub BeginCheck(d As ScreenDriver, frm As Forms.ConditionCheck, szPallet As String, szReference As String)
        d.Scan(szPallet)
        ScreenDriver.Find(Of Control)(frm, "txtReference").Text = szReference
        ScreenDriver.Tap(frm, "btnNext1")
    End Sub

    <Fact>
    Public Sub CheckWithTwoDefectsAndADonorIsPassedAndSent()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Dim frm As Forms.ConditionCheck = d.Open(Of Forms.ConditionCheck)("btnConditionCheck")
            d.Scan("9999999999")
            Assert.Equal("Source Pallet Error: Pallet 9999999999 is unknown.", d.Messages.Single())

            ' source pallet, its first grower line
            BeginCheck(d, frm, "9000000011", "REF1")

            ' two defects of the 30 fruit sample
            Dim cmbDefect As EvreRex.ComboBox.RoundComboBox = ScreenDriver.Find(Of EvreRex.ComboBox.RoundComboBox)(frm, "cmbDefect")
            For Each nDefect In {0, 1}
                cmbDefect.SelectedItemIndex = nDefect
                ScreenDriver.Find(Of Control)(frm, "txtDefectQuantity").Text = "2"
                ScreenDriver.Tap(frm, "btnAddDefect")
            Next
            ScreenDriver.Tap(frm, "btnNext2")

            ' donor pallet and QC pin; a QC-pin-prefixed scan is no donor
            d.Scan(Common.gobjSettings.CCQCPinPrefix & "1")
            Assert.Equal("", ScreenDriver.Find(Of Control)(frm, "txtDonorPallet").Text)
            d.Scan("P0000044")
            ScreenDriver.Find(Of Control)(frm, "txtQCPin").Text = "1"
            ScreenDriver.Tap(frm, "btnNext3")

            ' summary: the owner-drawn list holds the check, Pass, then Send
            Dim lstSummary As ListBox = ScreenDriver.Find(Of ListBox)(frm, "lstSummary")
            ScreenDriver.Tap(frm, "btnPass")
            Assert.Contains("Condition Check Result - Pass", lstSummary.Items(0).ToString())
            Assert.Contains("Defects : 2", lstSummary.Items.Cast(Of Object).Select(Function(o) o.ToString()))
            d.Answers.Enqueue(0)
            d.Answers.Enqueue(1)
            ScreenDriver.Tap(frm, "btnSend")
            Assert.Equal("Successful CCK Send: Condition check REF1 for pallet 9000000011 pack run PR1001 saved: Pass, 4 defects.", d.Messages(1))

            For Each szTable In {"ConditionCheckHeader", "ConditionCheckDefect"}
                Assert.Equal(0, ScreenDriver.Count(szTable))
            Next
        End Using
    End Sub

    ''' <summary>Next through defects and donor (QC pin 1) to the summary; its lines.</summary>
    Private Shared Function Summary(frm As Forms.ConditionCheck) As String()
        For Each szButton In {"btnNext1", "btnNext2"}
            ScreenDriver.Tap(frm, szButton)
        Next
        ScreenDriver.Find(Of Control)(frm, "txtQCPin").Text = "1"
        ScreenDriver.Tap(frm, "btnNext3")
        Return ScreenDriver.Find(Of ListBox)(frm, "lstSummary").Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray()
    End Function

    ''' <summary>A reopened check keeps its grower lines, and so does "Use Last Donor Pallet".</summary>
    <Fact>
    Public Sub ResumedCheckAndLastDonorKeepTheSecondGrowerLine()
        ' the second line (PR1002) of 9000000011, as source, then as donor
        For Each szSource In {"9000000011", "P0000044"}
            Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
                Dim frm As Forms.ConditionCheck = d.Open(Of Forms.ConditionCheck)("btnConditionCheck")
                d.Scan(szSource)
                If szSource = "9000000011" Then ScreenDriver.Find(Of DataGrid)(frm, "grdSourcePalletLines").CurrentRowIndex = 1
                ScreenDriver.Find(Of Control)(frm, "txtReference").Text = "REF23"
                ScreenDriver.Tap(frm, "btnNext1")
                ScreenDriver.Tap(frm, "btnNext2")
                If szSource = "P0000044" Then
                    d.Scan("9000000011")
                    ScreenDriver.Find(Of DataGrid)(frm, "grdDonorPalletLines").CurrentRowIndex = 1
                End If
                ScreenDriver.Find(Of Control)(frm, "txtQCPin").Text = "1"
                ScreenDriver.Tap(frm, "btnNext3")
                Ui.CloseScreen(frm)

                frm = d.Open(Of Forms.ConditionCheck)("btnConditionCheck")
                Assert.Contains("PR1002", Summary(frm))
                If szSource = "P0000044" Then
                    ScreenDriver.Tap(frm, "btnBack4")
                    ScreenDriver.Tap(frm, "btnUseLastDonorPallet")
                    ScreenDriver.Tap(frm, "btnNext3")
                    Assert.Contains("PR1002", ScreenDriver.Find(Of ListBox)(frm, "lstSummary").Items.Cast(Of Object).Select(Function(o) o.ToString()))
                End If
            End Using
        Next
    End Sub

    ''' <summary>A saved check whose defects fail to load is reported and keeps its grower lines for the next open.</summary>
    <Fact>
    Public Sub ResumedCheckWhoseDefectsFailToLoadKeepsItsGrowerLines()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Dim frm As Forms.ConditionCheck = d.Open(Of Forms.ConditionCheck)("btnConditionCheck")
            BeginCheck(d, frm, "9000000011", "REF31")
            Ui.CloseScreen(frm)
            ' a ZIL defect with no description
            Dim objData As New DataAccess.AccessMyData(Common.gobjSettings.DatabaseConnectionString)
            Dim szError As String = ""
            Assert.True(objData.ExecuteNonQuery("INSERT INTO Defect (DefectID, Description, Type) VALUES (9, NULL, 1)", szError), szError)
            ScreenDriver.Tap(d.Start, "btnConditionCheck")
            Assert.StartsWith("LoadExistingConditionCheck Error: LoadClassSpecificCombos :", d.Messages.Last())

            Assert.True(objData.ExecuteNonQuery("DELETE FROM Defect WHERE DefectID = 9", szError), szError)
            objData.Dispose()
            Assert.Contains("PR1001", Summary(d.Open(Of Forms.ConditionCheck)("btnConditionCheck")))
        End Using
    End Sub

    ''' <summary>A sample size refused for the defects goes back to the one in force.
    ''' Once that check is sent, New starts one with no defects and no refusal.</summary>
    <Fact>
    Public Sub RefusedSampleSizeGoesBackAndANewCheckAfterTheSendIsNotRefused()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Dim frm As Forms.ConditionCheck = d.Open(Of Forms.ConditionCheck)("btnConditionCheck")
            ' a third ZIL size, listed after 60
            Dim objData As New DataAccess.AccessMyData(Common.gobjSettings.DatabaseConnectionString)
            Dim szError As String = ""
            Assert.True(objData.ExecuteNonQuery("INSERT INTO SampleSize (SampleSizeID, Description, Type) VALUES (4, '45', 1)", szError), szError)
            objData.Dispose()
            BeginCheck(d, frm, "9000000011", "REF23")
            ' 30 -> 45, 40 defects, then 30 again: back to 45, past 60
            Dim cmbSampleSize As EvreRex.ComboBox.RoundComboBox = ScreenDriver.Find(Of EvreRex.ComboBox.RoundComboBox)(frm, "cmbSampleSize")
            cmbSampleSize.SelectedItemIndex = Array.IndexOf(cmbSampleSize.Items, "45")
            ScreenDriver.Find(Of Control)(frm, "txtDefectQuantity").Text = "40"
            ScreenDriver.Tap(frm, "btnAddDefect")
            cmbSampleSize.SelectedItemIndex = Array.IndexOf(cmbSampleSize.Items, "30")
            Ui.Pump(200)
            Assert.Equal("Sample Size Too Large: The Sample Size you have selected exceeds the current Defect count.", d.Messages.Last())
            Assert.Equal("45", cmbSampleSize.Items(cmbSampleSize.SelectedItemIndex))

            ScreenDriver.Tap(frm, "btnNext2")
            d.Scan("P0000044")
            ScreenDriver.Find(Of Control)(frm, "txtQCPin").Text = "1"
            ScreenDriver.Tap(frm, "btnNext3")
            ScreenDriver.Tap(frm, "btnFail")
            d.Answers.Enqueue(0)
            d.Answers.Enqueue(1)
            ScreenDriver.Tap(frm, "btnSend")
            ScreenDriver.Tap(frm, "btnBack4")
            Dim nMessages As Integer = d.Messages.Count
            BeginCheck(d, frm, "P0000044", "REF28")
            Assert.Equal(nMessages, d.Messages.Count)
            ' no refusal; the size is the sticky one that Next saved for ZIL pallets
            Assert.Equal("45", cmbSampleSize.Items(cmbSampleSize.SelectedItemIndex))
            ' a donor without the last donor's pack run is taken at its first line
            ScreenDriver.Tap(frm, "btnNext2")
            d.Scan("9000000011")
            Assert.Equal(nMessages, d.Messages.Count)
        End Using
    End Sub

    <Fact>
    Public Sub NonZILPalletIsCheckedWithTheNonZILDefectsAndSampleSizes()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Dim frm As Forms.ConditionCheck = d.Open(Of Forms.ConditionCheck)("btnConditionCheck")
            ' a ZIL check is begun (Yes if the pallet was checked before), then left for a new one
            Dim cmbSampleSize As EvreRex.ComboBox.RoundComboBox = ScreenDriver.Find(Of EvreRex.ComboBox.RoundComboBox)(frm, "cmbSampleSize")
            d.Answers.Enqueue(0)
            BeginCheck(d, frm, "9000000011", "REFZ")
            Assert.Equal({"30", "60"}, cmbSampleSize.Items)
            ScreenDriver.Tap(frm, "btnBack2")
            ScreenDriver.Tap(frm, "btnNew1")
            Dim nMessages As Integer = d.Messages.Count
            BeginCheck(d, frm, "9000000022", "REFN")
            Assert.Equal(nMessages, d.Messages.Count)
            Assert.Equal({"30"}, cmbSampleSize.Items)
            Assert.Single(ScreenDriver.Find(Of EvreRex.ComboBox.RoundComboBox)(frm, "cmbDefect").Items)
        End Using
    End Sub

    <Fact>
    Public Sub EnquiryShowsPackDetailsAndGrowerLines()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Dim frm As Forms.Enquiry = d.Open(Of Forms.Enquiry)("btnEnquiry")
            d.Scan("9000000011")
            Assert.Empty(d.Messages)
            Assert.Equal("Pallet Status :Available", ScreenDriver.Find(Of Control)(frm, "lblPalletHeader").Text)
            Assert.Equal("RWA-3-A", ScreenDriver.Find(Of Control)(frm, "lblLocation").Text)
            Dim dtLines As DataTable = CType(ScreenDriver.Find(Of DataGrid)(frm, "grdLines").DataSource, DataTable)
            Assert.Equal({"PR1001", "PR1002"}, dtLines.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("PackRun"))))
            ' a pallet with no location is in the packhouse
            d.Scan("9000000022")
            Assert.Equal("Packhouse", ScreenDriver.Find(Of Control)(frm, "lblLocation").Text)

            d.Scan("9999999999")
            Assert.Equal("Enquiry Error: Pallet 9999999999 is unknown.", d.Messages.Single())
            ' a scan of another length is asked for as it is, not the last one again
            d.Scan("12345")
            Assert.Equal("Enquiry Error: Pallet 12345 is unknown.", d.Messages.Last())
        End Using
    End Sub

    <Fact>
    Public Sub EnquiryAfterAnAutoLogoutTakesScansAndIsNotLoggedOut()
        Using d As New ScreenDriver(mobjServer, "picker", "kiwi1")
            Common.gobjSettings.AutoLogout = True
            Dim fiTimer As Reflection.FieldInfo = GetType(Forms.Start).GetField("mtmrScreen", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            d.Open(Of Forms.InternalBinTransfer)("btnInternalBinTransfer")
            ' the screen's auto-logout timer ticks: the screen closes, back to the log in
            GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(fiTimer.GetValue(d.Start), {EventArgs.Empty})
            Ui.Pump(300)
            ScreenDriver.Find(Of Control)(d.Start, "txtPassword").Text = "kiwi1"
            ScreenDriver.Tap(d.Start, "btnLogin")
            ScreenDriver.Tap(d.Start, "btnFruitClassNext")
            Dim frm As Forms.Enquiry = d.Open(Of Forms.Enquiry)("btnEnquiry")
            ' Enquiry restarts no timer, so none runs while it is open
            Assert.False(CType(fiTimer.GetValue(d.Start), Timer).Enabled)
            d.Scan("9000000011")
            Assert.Equal("Pallet Status :Available", ScreenDriver.Find(Of Control)(frm, "lblPalletHeader").Text)
        End Using
    End Sub

End Class
