Imports System.Reflection
Imports System.Windows.Forms
Imports BusinessObjects

''' <summary>
''' Drives the program's screens as a user does: clicks, message pumping, and the answers to the
''' EvreRex message boxes (each one shown is recorded in Messages).
''' </summary>
Public Class Ui
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Button index pressed on the next message boxes (0 = OK/Yes, 1 = No); 0 when empty.</summary>
    Public ReadOnly Answers As New Queue(Of Integer)
    Private ReadOnly mtmr As New Timer With {.Interval = 50}

    Public Sub New()
        AddHandler mtmr.Tick, AddressOf AnswerMessageBoxes
        mtmr.Start()
    End Sub

    Private Sub AnswerMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
            If frm.Visible AndAlso frm.GetType().Name = "MessageBoxModal" Then
                Dim objPanel As Object = frm.GetType().GetField("content", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm)
                Messages.Add(CStr(objPanel.Text))
                objPanel.GetType().GetMethod("PressButton", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(objPanel, New Object() {If(Answers.Count > 0, Answers.Dequeue(), 0)})
            End If
        Next
    End Sub

    ''' <summary>A tap on a control: its Click event, as the control raises it.</summary>
    Public Shared Sub Click(ByVal ctrl As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctrl, New Object() {EventArgs.Empty})
        Pump(200)
    End Sub

    ''' <summary>Closes a screen as its close button does (its CloseForm lets go of the scanner and events), else Close.</summary>
    Public Shared Sub CloseScreen(ByVal frm As Form)
        Dim objClose As MethodInfo = frm.GetType().GetMethod("CloseForm", BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
        If objClose Is Nothing Then frm.Close() Else objClose.Invoke(frm, Nothing)
    End Sub

    Public Shared Sub Pump(ByVal nMilliseconds As Integer)
        Dim dtEnd As Date = Date.Now.AddMilliseconds(nMilliseconds)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While Date.Now < dtEnd
    End Sub

    ''' <summary>The open form of type T, Nothing when none is open.</summary>
    Public Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) Not f.IsDisposed)
    End Function

    ''' <summary>The page a TPanel form shows: the panel on top of the others at (0,0).</summary>
    Public Shared Function TopPage(ByVal frm As Form) As String
        Dim ctrl As Control = frm.Controls.Cast(Of Control).First(Function(c) c.Location = Drawing.Point.Empty)
        Return ctrl.Name
    End Function

    ''' <summary>
    ''' The start up to the main menu on a new device at the fixture's server: log in as user
    ''' (whose one site is taken without asking) and take the first fruit class.
    ''' </summary>
    Public Function LogIn(ByVal objFixture As RFServerFixture, ByVal szUser As String, ByVal szPassword As String) As Forms.Start
        objFixture.NewDevice()
        Common.gobjSettings.WebserviceAddress = objFixture.Url
        Common.gobjSettings.Scanner1Type = "1"
        Dim frm As New Forms.Start
        frm.OpenForm()
        frm.txtUsername.Text = szUser
        frm.txtPassword.Text = szPassword
        Click(frm.btnLogin)
        If TopPage(frm) = "pnlFruitClass" Then Click(frm.btnFruitClassNext)
        Return frm
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        mtmr.Dispose()
        For Each frm As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
            CloseScreen(frm)
            frm.Dispose()
        Next
        Common.UnSetupScanner()
    End Sub

End Class
