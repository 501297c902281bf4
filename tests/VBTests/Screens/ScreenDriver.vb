Imports System.Drawing
Imports System.Linq
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports BusinessObjects

''' <summary>
''' Drives the program as a user does under Xvfb: a new device (RFServerFixture.NewDevice) with the
''' Symbol scanner stand-in reading a feed file, the start form's log in and fruit class, the main
''' menu's buttons opening each screen with its OpenForm, scans written to the feed (they reach the
''' screen's ScannerHasFired through OnScan), taps on buttons, and the message boxes answered.
''' </summary>
Public Class ScreenDriver
    Implements IDisposable

    Private ReadOnly mszFeed As String
    Private ReadOnly mszFeedBefore As String = Environment.GetEnvironmentVariable("TELROVIK_SCANNER_FEED")
    Private ReadOnly mobjContextBefore As SynchronizationContext = SynchronizationContext.Current
    Private WithEvents mtmrAnswer As New System.Windows.Forms.Timer With {.Interval = 50}

    ''' <summary>"Title: text" of each message box shown, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Buttons to press in the next message boxes (0 Yes/OK, 1 No); the first when empty.</summary>
    Public ReadOnly Answers As New Queue(Of Integer)
    Public ReadOnly Folder As String
    Public ReadOnly Start As Forms.Start

    ''' <param name="szFolder">The Folder of an earlier driver: the program starts again on it (its StartUp), as after a restart.</param>
    Public Sub New(objServer As RFServerFixture, szUser As String, szPassword As String, Optional szSite As String = "Te Puke Coolstore", Optional szFolder As String = Nothing)
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        If szFolder Is Nothing Then
            Folder = objServer.NewDevice()
            Common.gobjSettings.WebserviceAddress = objServer.Url
        ElseIf Forms.Program.StartUp(szFolder & Path.DirectorySeparatorChar, "") Then
            Folder = szFolder
        Else
            Throw New InvalidOperationException("The start failed on " & szFolder)
        End If
        mszFeed = Path.Combine(Folder, "scanner.feed")
        File.WriteAllText(mszFeed, "")
        Environment.SetEnvironmentVariable("TELROVIK_SCANNER_FEED", mszFeed)
        Common.gobjSettings.Scanner1Type = CStr(Common.ScanDevice.SymbolSeries)
        mtmrAnswer.Start()
        AddHandler Application.ThreadException, AddressOf ThreadException

        Start = New Forms.Start
        Start.OpenForm()
        Find(Of Control)(Start, "txtUsername").Text = szUser
        Find(Of Control)(Start, "txtPassword").Text = szPassword
        Tap(Start, "btnLogin")
        If Find(Of Control)(Start, "pnlSite").Location = Point.Empty Then
            Dim cmbSite As EvreRex.ComboBox.RoundComboBox = Find(Of EvreRex.ComboBox.RoundComboBox)(Start, "cmbSite")
            cmbSite.SelectedItemIndex = Array.IndexOf(cmbSite.Items, szSite)
            Tap(Start, "btnSiteNext")
        End If
        Tap(Start, "btnFruitClassNext")
    End Sub

    ''' <summary>Taps a main menu button and returns the screen it opened.</summary>
    Public Function Open(Of T As Form)(szMenuButton As String) As T
        Tap(Start, szMenuButton)
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>The rows of the device's SQLite file after FROM (a table, with a WHERE if need be).</summary>
    Public Shared Function Count(szFrom As String) As Integer
        Dim nCount As Integer, szError As String = ""
        Assert.True(Common.GetRecordCount(nCount, "SELECT COUNT(*) FROM " & szFrom, Common.gobjSettings.DatabaseConnectionString, szError), szError)
        Return nCount
    End Function

    Public Shared Function Find(Of T As Control)(frm As Control, szName As String) As T
        Return CType(frm.Controls.Find(szName, True).Single(), T)
    End Function

    ''' <summary>A tap on the named control (Ui.Click).</summary>
    Public Shared Sub Tap(frm As Control, szName As String)
        Ui.Click(Find(Of Control)(frm, szName))
    End Sub

    ''' <summary>Text typed into a box, then the focus leaves it (its Validated).</summary>
    Public Shared Sub Type(frm As Control, szName As String, szText As String)
        Dim ctl As Control = Find(Of Control)(frm, szName)
        ctl.Text = szText
        GetType(Control).GetMethod("OnValidated", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ctl, {EventArgs.Empty})
        Ui.Pump(100)
    End Sub

    ''' <summary>A tap at (x, y) of the control: the mouse down and up its message handling gets.</summary>
    Public Shared Sub TapAt(ctl As Control, x As Integer, y As Integer)
        Dim objWndProc As MethodInfo = GetType(Control).GetMethod("WndProc", BindingFlags.Instance Or BindingFlags.NonPublic)
        For Each nMsg As Integer In {&H201, &H202}
            objWndProc.Invoke(ctl, {Message.Create(ctl.Handle, nMsg, New IntPtr(If(nMsg = &H201, 1, 0)), New IntPtr((y << 16) Or x))})
        Next
        Ui.Pump(100)
    End Sub

    ''' <summary>A barcode read by the scanner: one line of the feed, handled by the screen.</summary>
    Public Sub Scan(szBarcode As String)
        File.AppendAllText(mszFeed, szBarcode & vbLf)
        Ui.Pump(400)
    End Sub

    ''' <summary>Exceptions the message loop caught (the program would show them in a dialog).</summary>
    Public ReadOnly Errors As New List(Of Exception)

    Private Sub ThreadException(sender As Object, e As ThreadExceptionEventArgs)
        Errors.Add(e.Exception)
    End Sub

    Private Sub mtmrAnswer_Tick(sender As Object, e As EventArgs) Handles mtmrAnswer.Tick
        ' MsgBox: its text, then closed
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso f.GetType().Name = "MessageBoxForm").ToList()
            Dim objText As FieldInfo = frm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            Messages.Add(frm.Text & ": " & If(objText Is Nothing, "", CStr(objText.GetValue(frm))))
            frm.Close()
        Next
        For Each frm As Form In Application.OpenForms.OfType(Of EvreRex.MessageBox.MessageBoxModal)().Where(Function(f) f.Visible).ToList()
            Dim objContent As Object = frm.GetType().GetField("content", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)
            Messages.Add(CStr(objContent.GetType().GetProperty("Title").GetValue(objContent)) & ": " & CType(objContent, Control).Text)
            objContent.GetType().GetMethod("PressButton", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(objContent, {If(Answers.Count > 0, Answers.Dequeue(), 0)})
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
            If Not TypeOf frm Is EvreRex.MessageBox.MessageBoxModal Then Ui.CloseScreen(frm)
        Next
        Ui.Pump(100)
        mtmrAnswer.Dispose()
        RemoveHandler Application.ThreadException, AddressOf ThreadException
        Common.UnSetupScanner()
        Environment.SetEnvironmentVariable("TELROVIK_SCANNER_FEED", mszFeedBefore)
        SynchronizationContext.SetSynchronizationContext(mobjContextBefore)
    End Sub

End Class
