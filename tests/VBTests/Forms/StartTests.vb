Imports System.Windows.Forms
Imports BusinessObjects

''' <summary>
''' The start: first run, log in, site and fruit class, main menu, auto logout; against
''' the RF server stand-in.
''' </summary>
Public Class StartTests
    Implements IClassFixture(Of RFServerFixture)

    Private ReadOnly mobjFixture As RFServerFixture

    Public Sub New(ByVal objFixture As RFServerFixture)
        mobjFixture = objFixture
    End Sub

    <Fact>
    Public Sub FirstRunAsksForTheWebServiceAndKeepsIt()
        Dim szFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), "telrovik_" & Guid.NewGuid().ToString("N")) & IO.Path.DirectorySeparatorChar
        Dim szError As String = ""
        Dim objUri As New Uri(mobjFixture.Url)
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 Dim frm As Forms.Webservice = Ui.OpenForm(Of Forms.Webservice)()
                                 If frm Is Nothing OrElse Not frm.Visible Then Exit Sub
                                 tmr.Stop()
                                 frm.txtServer.Text = objUri.GetLeftPart(UriPartial.Authority)
                                 frm.MenuItem1.PerformClick()
                             End Sub
        IO.Directory.CreateDirectory(szFolder)
        Try
            tmr.Start()
            Assert.True(Forms.Program.StartUp(szFolder, szError), szError)
            Assert.Equal(mobjFixture.Url, Common.gobjTelroVikWeb.Url)
            Assert.Equal(mobjFixture.Url, New Settings(szFolder & Common.DeviceSettingsFileName, szError).WebserviceAddress)
        Finally
            tmr.Dispose()
            Data.SQLite.SQLiteConnection.ClearAllPools()
            IO.Directory.Delete(szFolder, True)
        End Try
    End Sub

    <Fact>
    Public Sub LogInRefusesAWrongPasswordThenOffersTheSitesAndClassesAndStoresTheChoice()
        Using objUi As New Ui
            Dim szFolder As String = mobjFixture.NewDevice()
            Dim frm As New Forms.Start
            frm.OpenForm()
            frm.txtUsername.Text = "supervisor"
            frm.txtPassword.Text = "wrong"
            Ui.Click(frm.btnLogin)
            Assert.Equal("pnlLogin", Ui.TopPage(frm))
            Assert.Single(objUi.Messages)

            frm.txtPassword.Text = "orchard2"
            Ui.Click(frm.btnLogin)
            Assert.Equal("pnlSite", Ui.TopPage(frm))
            Assert.Equal(3, CType(frm.cmbSite.DataSource, IList).Count)
            frm.cmbSite.SelectedItemIndex = 1
            Ui.Click(frm.btnSiteNext)
            Assert.Equal("pnlFruitClass", Ui.TopPage(frm))
            Dim objClass As Forms.ComboBoxItem = CType(frm.cmbFruitClass.DataSource, IList)(0)
            Ui.Click(frm.btnFruitClassNext)
            Assert.Equal("pnlMenu", Ui.TopPage(frm))

            Dim objSaved As New Settings(IO.Path.Combine(szFolder, Common.DeviceSettingsFileName), "")
            Assert.Equal(2, objSaved.CurrentSiteID)
            Assert.Equal(102, objSaved.CurrentAppUserID)
            Assert.Equal("supervisor", objSaved.LastUserLogin)
            Assert.Equal(objClass.ID, objSaved.CurrentMaterialGroupID)
            Assert.True(objSaved.CurrentProduceID > 0)
            Assert.Equal(objClass.ProduceID, objSaved.CurrentProduceID)

            ' logged out, the picker is offered only the site of his own
            Ui.Click(frm.btnLogout)
            frm.txtUsername.Text = "picker"
            frm.txtPassword.Text = "kiwi1"
            Ui.Click(frm.btnLogin)
            Assert.Equal({"Te Puke Coolstore"}, frm.cmbSite.Items)
        End Using
    End Sub

    <Fact>
    Public Sub EachMenuButtonOpensItsScreenOnItsFirstPage()
        Using objUi As New Ui
            Dim frm As Forms.Start = objUi.LogIn(mobjFixture, "picker", "kiwi1")
            Dim colScreens As New List(Of Tuple(Of Control, Type, String)) From {
                Tuple.Create(Of Control, Type, String)(frm.btnBinReceipt, GetType(Forms.BinReceipt), "pnlEnvelope"),
                Tuple.Create(Of Control, Type, String)(frm.btnGarnevikBinReceipts, GetType(Forms.GarnevikBinReceipts), "pnlEnvelope"),
                Tuple.Create(Of Control, Type, String)(frm.btnConditionCheck, GetType(Forms.ConditionCheck), "pnlSource"),
                Tuple.Create(Of Control, Type, String)(frm.btnEnquiry, GetType(Forms.Enquiry), "pnlItemData"),
                Tuple.Create(Of Control, Type, String)(frm.btnInternalBinTransfer, GetType(Forms.InternalBinTransfer), Nothing),
                Tuple.Create(Of Control, Type, String)(frm.btnLocation, GetType(Forms.Location), "pnlLocate"),
                Tuple.Create(Of Control, Type, String)(frm.btnSettings, GetType(Forms.ApplicationSettings), "pnlSettings1"),
                Tuple.Create(Of Control, Type, String)(frm.btnAbout, GetType(Forms.About), Nothing)}
            For Each objScreen In colScreens
                Ui.Click(objScreen.Item1)
                Dim frmScreen As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType() Is objScreen.Item2)
                Assert.True(frmScreen IsNot Nothing AndAlso frmScreen.Visible, objScreen.Item2.Name & " did not open: " & String.Join(" | ", objUi.Messages))
                If objScreen.Item3 IsNot Nothing Then Assert.Equal(objScreen.Item3, Ui.TopPage(frmScreen))
                Ui.CloseScreen(frmScreen)
                Ui.Pump(100)
            Next
            Assert.Empty(objUi.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub AutoLogoutTickClosesTheScreenAndReturnsToTheLogIn()
        Using objUi As New Ui
            Dim frm As Forms.Start = objUi.LogIn(mobjFixture, "picker", "kiwi1")
            Common.gobjSettings.AutoLogout = True
            Ui.Click(frm.btnAbout)
            Dim frmAbout As Forms.About = Ui.OpenForm(Of Forms.About)()
            Dim tmr As Timer = CType(GetType(Forms.About).GetProperty("mtmr", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmAbout), Timer)
            Assert.True(tmr.Enabled)

            GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tmr, New Object() {EventArgs.Empty})
            Ui.Pump(300)

            Assert.True(frmAbout.IsDisposed)
            Assert.Equal("pnlLogin", Ui.TopPage(frm))
            Assert.Equal("", frm.txtPassword.Text)

            ' Logged in again, a later Tick of the closed screen's timer must not log out.
            frm.txtPassword.Text = "kiwi1"
            Ui.Click(frm.btnLogin)
            Ui.Click(frm.btnFruitClassNext)
            Assert.Equal("pnlMenu", Ui.TopPage(frm))
            GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tmr, New Object() {EventArgs.Empty})
            Ui.Pump(300)
            Assert.Equal("pnlMenu", Ui.TopPage(frm))
        End Using
    End Sub

End Class
