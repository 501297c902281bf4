''' <summary>
''' Item 
''' </summary>
Public Class ComboBoxItem

    Private mnID As Integer
    Private mszDescription As String
    Private mszBackColor As String
    ''' <summary>
    ''' SiteID, ProduceID and RoomID start at -1 and keep it until set, so -1 marks an item that has
    ''' no such ID; ID starts at 0 instead.
    ''' </summary>
    Private mnSiteID As Integer = -1
    Private mnProduceID As Integer = -1
    Private mnRoomID As Integer = -1

    Public Property ID() As Integer
        Get
            Return mnID
        End Get
        Set(ByVal value As Integer)
            mnID = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return mszDescription
        End Get
        Set(ByVal value As String)
            mszDescription = value
        End Set
    End Property

    ''' <summary>
    ''' Held only as text; this class never turns it into a colour or applies it to anything.
    ''' </summary>
    Public Property BackColor() As String
        Get
            Return mszBackColor
        End Get
        Set(ByVal value As String)
            mszBackColor = value
        End Set
    End Property

    Public Property SiteID() As Integer
        Get
            Return mnSiteID
        End Get
        Set(ByVal Value As Integer)
            mnSiteID = Value
        End Set
    End Property

    Public Property ProduceID() As Integer
        Get
            Return mnProduceID
        End Get
        Set(ByVal Value As Integer)
            mnProduceID = Value
        End Set
    End Property

    Public Property RoomID() As Integer
        Get
            Return mnRoomID
        End Get
        Set(ByVal Value As Integer)
            mnRoomID = Value
        End Set
    End Property

    ''' <summary>
    ''' A combo box holding these objects calls ToString for each entry, so the list shows
    ''' Description rather than the type name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mszDescription
    End Function
End Class
