Imports System.Windows.Forms
Imports BusinessObjects

''' <summary>The program's screens as the menu opens them.</summary>
Public Class ScreenTests
    Implements IClassFixture(Of RFServerFixture)

    Private ReadOnly mobjFixture As RFServerFixture

    Public Sub New(ByVal objFixture As RFServerFixture)
        mobjFixture = objFixture
    End Sub

    <Fact>
    Public Sub AboutShowsTheReleaseNotesAndTheVersions()
        Using objUi As New Ui
            Dim frm As Forms.Start = objUi.LogIn(mobjFixture, "picker", "kiwi1")
            Ui.Click(frm.btnAbout)
            Dim frmAbout As Forms.About = Ui.OpenForm(Of Forms.About)()

            Assert.StartsWith("TelroVik Mobile - Release Notes", frmAbout.TextBox1.Text)
            Assert.Equal(GetType(Forms.About).Assembly.GetName().Version.ToString(), frmAbout.lblTelroVikMobileVersion.Text)
            Assert.NotEqual("0.0.0.0", frmAbout.lblTelroVikMobileVersion.Text)
            Assert.Equal(Common.gobjTelroVikWeb.GetCymeRiaDLLVersion(), frmAbout.lblCymeRiaDLLVersion.Text)
        End Using
    End Sub

End Class
