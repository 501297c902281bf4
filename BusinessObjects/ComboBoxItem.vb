''' <summary>
''' Pairs an integer ID with display text. ToString returns the description, so a list control that
''' shows the object displays the text while code reads ID from the selected item.
''' </summary>
Public Class ComboBoxItem

#Region "Declarations"
    Private mnID As Integer
    Private mszDescription As String
#End Region

#Region "Properties"

    Public Property ID() As Integer
        Get
            Return mnID
        End Get
        Set(ByVal Value As Integer)
            mnID = Value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return mszDescription
        End Get
        Set(ByVal Value As String)
            mszDescription = Value
        End Set
    End Property

#End Region

#Region "Functions"

    Public Overrides Function ToString() As String
        ' Returns Nothing until Description has been set.
        Return mszDescription
    End Function

#End Region

End Class
