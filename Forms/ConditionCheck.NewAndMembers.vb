Partial Public Class ConditionCheck

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Private Member Variables "

    Private mszGuid As String = ""
    Private lstMarkets As New List(Of ComboBoxItem)
    Private lstQCUser As New List(Of ComboBoxItem)
    Private lstDefects As New List(Of ComboBoxItem)
    Private mbIsZespri As Boolean
    ''' <summary>
    ''' -1 while the check is neither passed nor failed.
    ''' </summary>
    Private mnResult As Integer = -1
    Private mSelectedIndex As Screens
    Private mszLastDonorPackRun As String = ""
    Private mszLastDonorQCPin As String = ""

#End Region

End Class
