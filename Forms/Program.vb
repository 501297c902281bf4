Imports BusinessObjects
Imports BusinessObjects.Common

''' <summary>
''' The start: settings, database, network and web service, then the login and main menu (Start).
''' </summary>
Public Module Program

    Public Sub Main()
        Dim szErrorMessage As String = String.Empty

        If Not StartUp(GetPermanentMemoryPath(), szErrorMessage) Then
            If szErrorMessage.Length > 0 Then MsgBox(szErrorMessage, MsgBoxStyle.Critical, "TelroVik Mobile")
            Exit Sub
        End If

        Dim frm As New Start
        frm.OpenForm()
        Application.Run(frm)
    End Sub

    ''' <summary>
    ''' Loads the settings of the device folder szPath (ending in a separator), makes sure the
    ''' database holds every table, and sets up the network and web service objects. On a first run
    ''' (no web service address) the Webservice dialog asks for the address; closing it without
    ''' one returns False with no message.
    ''' </summary>
    Public Function StartUp(ByVal szPath As String, ByRef szErrorMessage As String) As Boolean
        gobjSettings = New Settings(szPath & DeviceSettingsFileName, szErrorMessage)
        If szErrorMessage.Length > 0 Then Return False
        If gobjSettings.DatabaseConnectionString.Length = 0 Then
            gobjSettings.DatabaseConnectionString = DatabaseConnectionString & szPath & DatabaseName
            gobjSettings.SaveSettings()
        End If
        If Not DataAccess.AccessMyData.DoesDatabaseExist(szPath & DatabaseName, gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False
        If Not DataAccess.AccessMyData.CheckDatabaseStructure(gobjSettings.DatabaseConnectionString, szErrorMessage) Then Return False

        'The admin password is kept in SystemSetting only; Settings holds it in memory.
        Dim objAccessLocalData As New DataAccess.AccessMyData(gobjSettings.DatabaseConnectionString)
        Dim db As New DataTable("Settings")
        db.Columns.Add("Value")
        If objAccessLocalData.OpenRecord("SELECT Value FROM SystemSetting WHERE Description ='AdminPassword'", db, szErrorMessage) Then gobjSettings.AdminPassword = db.Rows(0).Item("Value")
        objAccessLocalData.Dispose()
        If szErrorMessage.Length > 0 Then Return False

        gobjRFConnection = New Atomic.CF.Network

        If gobjSettings.WebserviceAddress.Length = 0 Then
            Dim frmWebservice As New Webservice
            FillScreen(frmWebservice)
            frmWebservice.OpenForm()
            Return frmWebservice.Successful
        End If
        gobjTelroVikWeb = New TelroVikRFServer.TelroVikRF
        gobjTelroVikWeb.Timeout = 90000
        gobjTelroVikWeb.Url = gobjSettings.WebserviceAddress
        Return True
    End Function

    ''' <summary>
    ''' The screens open maximized, as on the device; where no window manager applies that (Xvfb),
    ''' they are placed over the whole screen here.
    ''' </summary>
    Friend Sub FillScreen(ByVal frm As Form)
        frm.StartPosition = FormStartPosition.Manual
        frm.Location = New Point(0, 0)
        frm.ClientSize = Screen.PrimaryScreen.Bounds.Size
    End Sub

End Module
