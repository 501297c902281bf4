Imports BusinessObjects

''' <summary>
''' Starts the TelroVik RF web service stand-in (stubs/TelroVikRFServer) on a free port of 127.0.0.1
''' and stops it again; NewDevice gives the program a fresh settings file and database that talk to it.
''' Shared by the BusinessObjects and Forms tests (xunit IClassFixture / ICollectionFixture).
''' The server exe is TELROVIK_RFSERVER_EXE, else the one built under stubs/TelroVikRFServer.
''' </summary>
Public Class RFServerFixture
    Implements IDisposable

    Private ReadOnly mobjServer As Process
    Private ReadOnly mlstFolders As New List(Of String)

    ''' <summary>The web service address, http://127.0.0.1:port/TelroVikMobile/TelroVikRF.asmx.</summary>
    Public ReadOnly Property Url As String

    Public Sub New()
        Me.New(Nothing)
    End Sub

    ''' <summary>A server that serves the seed file szSeed instead of its own (Nothing: its own).</summary>
    Friend Sub New(szSeed As String)
        Dim objStart As New ProcessStartInfo("mono", """" & ServerExe() & """ 0" & If(szSeed Is Nothing, "", " """ & szSeed & """"))
        objStart.UseShellExecute = False
        objStart.RedirectStandardInput = True
        objStart.RedirectStandardOutput = True
        mobjServer = Process.Start(objStart)
        Dim szLine As String = mobjServer.StandardOutput.ReadLine()
        If szLine Is Nothing OrElse Not szLine.StartsWith("listening on ") Then
            Throw New InvalidOperationException("The RF server stand-in did not start: " & szLine)
        End If
        Url = szLine.Substring("listening on ".Length).Trim()
    End Sub

    Friend Shared Function ServerExe() As String
        Dim szExe As String = Environment.GetEnvironmentVariable("TELROVIK_RFSERVER_EXE")
        If Not String.IsNullOrEmpty(szExe) Then Return szExe
        Dim objDir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While objDir IsNot Nothing
            szExe = Path.Combine(objDir.FullName, "stubs", "TelroVikRFServer", "bin", "Debug", "TelroVikRFServer.exe")
            If File.Exists(szExe) Then Return szExe
            objDir = objDir.Parent
        End While
        Throw New FileNotFoundException("TelroVikRFServer.exe not found; build stubs/TelroVikRFServer or set TELROVIK_RFSERVER_EXE.")
    End Function

    ''' <summary>
    ''' What the program's start does, against a new folder: settings file, SQLite database with its
    ''' structure, the network check and the web service at this server. Returns the folder.
    ''' </summary>
    Public Function NewDevice() As String
        Dim szFolder As String = Path.Combine(Path.GetTempPath(), "telrovik_" & Guid.NewGuid().ToString("N"))
        Dim szError As String = ""
        Directory.CreateDirectory(szFolder)
        mlstFolders.Add(szFolder)
        Common.gobjSettings = New Settings(Path.Combine(szFolder, Common.DeviceSettingsFileName), szError)
        Common.gobjSettings.DatabaseConnectionString = Common.DatabaseConnectionString & Path.Combine(szFolder, Common.DatabaseName)
        If Not DataAccess.AccessMyData.DoesDatabaseExist(Path.Combine(szFolder, Common.DatabaseName), Common.gobjSettings.DatabaseConnectionString, szError) OrElse
           Not DataAccess.AccessMyData.CheckDatabaseStructure(Common.gobjSettings.DatabaseConnectionString, szError) Then
            Throw New InvalidOperationException(szError)
        End If
        Common.gobjRFConnection = New Atomic.CF.Network
        Common.gobjTelroVikWeb = New TelroVikRFServer.TelroVikRF With {.Url = Url}
        Return szFolder
    End Function

    ''' <summary>
    ''' Answers the next modal box (MessageBoxModal, MsgBox) of this thread: once it is up, the newest
    ''' open form gets the key (an xdotool key name: Return presses the focused first button, Escape the
    ''' last). Call it just before the call that shows the box.
    ''' </summary>
    Public Shared Sub AnswerNextModal(szKey As String)
        Dim objTimer As New System.Windows.Forms.Timer With {.Interval = 500}
        AddHandler objTimer.Tick, Sub()
                                      Dim colForms = System.Windows.Forms.Application.OpenForms
                                      If colForms.Count = 0 OrElse Not colForms(colForms.Count - 1).Visible Then Exit Sub
                                      objTimer.Dispose()
                                      Process.Start("xdotool", "key --window " & colForms(colForms.Count - 1).Handle.ToInt64() & " " & szKey).WaitForExit()
                                  End Sub
        objTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            mobjServer.StandardInput.Close()
            If Not mobjServer.WaitForExit(5000) Then mobjServer.Kill()
        Catch ex As InvalidOperationException
        End Try
        System.Data.SQLite.SQLiteConnection.ClearAllPools()
        For Each szFolder In mlstFolders
            Try
                Directory.Delete(szFolder, True)
            Catch ex As IOException
            End Try
        Next
    End Sub

End Class
