' Shows an about screen. OpenForm loads release notes from a file beside the running assembly into
' a text box, shows a DLL version fetched over the connection (or "??" when offline) and the app's
' own assembly version, rearranges the layout for a CV30 device, then shows the form. The caller's
' timer is kept so that closing the form can restart it when auto logout is on. Any error while
' opening goes to a message box, and the cursor is reset to default either way.
Imports BusinessObjects.Common

Public Class About
    Inherits EvreRex.TransparentControls.TFormLite

    Private mbFormIsLoading As Boolean = False
    Private WithEvents mtmr As Timer
    ''' <summary>
    ''' Release notes are read from "Release Notes.txt" in the program's folder.
    ''' </summary>
    Dim szPath As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "Release Notes.txt")

    ''' <summary>
    ''' The passed timer is stored in mtmr and used only on close. It must be set whenever
    ''' AutoLogout is on.
    ''' </summary>
    Public Sub OpenForm(ByRef tmr As Timer)
        Dim sFormName As String = String.Empty

        Try

            mbFormIsLoading = True
            mtmr = tmr

            'Open the release notes into the text box
            If System.IO.File.Exists(szPath) Then
                Using sFile As System.IO.StreamReader = System.IO.File.OpenText(szPath)
                    TextBox1.Text = sFile.ReadToEnd()
                End Using
            Else
                TextBox1.Text = "Release Notes not found."
            End If

            ' The web call is made only while connected. Offline, "??" is shown instead.
            If gobjRFConnection.IsConnected Then
                lblCymeRiaDLLVersion.Text = gobjTelroVikWeb.GetCymeRiaDLLVersion
            Else
                lblCymeRiaDLLVersion.Text = "??"
            End If

            lblTelroVikMobileVersion.Text = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString()

            If BusinessObjects.Common.GetDeviceType = "CV30" Then
                Call CV30Resize()
            End If

            Me.Show()


        Catch ex As Exception
            DisplayMessageBox(ErrorType.Access, Me, "Open Form", ex.Message, gobjRFConnection.IsConnected)

        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            mbFormIsLoading = False
        End Try

    End Sub

    Private Sub ResetAutoLogon()

        If gobjSettings.AutoLogout Then

            ' Turning the timer off and back on restarts its countdown, so the logout period runs
            ' from the moment the form closes.
            mtmr.Enabled = False
            mtmr.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Uses fixed pixel sizes and positions for the CV30 screen and hides TPanel1.
    ''' </summary>
    Private Sub CV30Resize()
        Me.TPanel1.Visible = False
        Me.pnlBins.Size = New Size(642, 476)
        Me.lblScanned.Size = New System.Drawing.Size(642, 42)
        Me.TLabel1.Size = New System.Drawing.Size(642, 42)
        Me.lblCymeRiaDLLVersion.Location = New System.Drawing.Point(490, 54)
        Me.lblTelroVikMobileVersion.Location = New System.Drawing.Point(490, 104)
        Me.TextBox1.Size = New System.Drawing.Size(622, 194)
        Me.btnClose.Size = New System.Drawing.Size(306, 56)
        Me.btnClose.Location = New Point(10, 414)
    End Sub

#Region "Close Form"

    Private Sub CLoseForm()
        ' The timer is reset before closing, so leaving this screen counts as user activity.
        ResetAutoLogon()
        Me.Close()
    End Sub

#End Region

#Region "Buttons"

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        CLoseForm()
    End Sub

#End Region

End Class
