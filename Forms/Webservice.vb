' A modal dialog that builds a web service address from three text boxes, checks it with
' Common.ValidateWebservice and records whether the check passed. Callers open it with OpenForm,
' which blocks in ShowDialog until the form closes, then read Successful. On failure the error is
' shown and the dialog stays open; the second menu item closes it and leaves the flag unchanged.
Imports BusinessObjects
Partial Public Class Webservice
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Member functions/ classes"
    ''' <summary>
    ''' Set only after a passed check and never reset, so reopening after a success still reports
    ''' True.
    ''' </summary>
    Private mbSuccessful As Boolean = False

    Private ReadOnly Property URL() As String
        Get
            Return txtServer.Text + txtDirectory.Text + txtFile.Text
        End Get
    End Property

    Public ReadOnly Property Successful() As Boolean
        Get
            Return mbSuccessful
        End Get
    End Property

    Public Sub OpenForm()
        Try
            ShowDialog()
        Catch ex As Exception
            MsgBox("OpenForm :" + ex.Message)
        End Try
    End Sub

    Private Sub CloseForm()
        Me.Close()
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem1.Click
        Dim szError As String = ""
        Try
            ' The Finally block restores the cursor on every path, including exceptions.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            If Not Common.ValidateWebservice(URL, szError) Then
                MsgBox(szError)
            Else
                mbSuccessful = True
                Me.Close()
            End If
        Catch ex As Exception
            szError = "ValidateWebservice :" + ex.Message
            MsgBox(szError)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem2.Click
        Close()
    End Sub

#End Region

End Class
