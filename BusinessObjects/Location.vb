''' <summary>
''' One scanned location of an item (Room, Row, Column, Height), kept in the BatchedLocation table
''' until SendAllLocations hands it to the TelroVik RF web service.
''' </summary>
Public Class Location

#Region "Declarations"
    Private mszDatabaseConnection As String = ""     'holds the connection string for the database

    Private mszItem As String = ""
    Private mszRoom As String = ""
    Private mszRow As String = ""
    Private mszCol As String = ""
    Private mszHei As String = ""
    Private mszUser As String = ""
    Private mszDateTime As String = ""
    Private mszDeviceName As String = ""
    Private mnRoomID As Integer = -1
    Private mnRowID As Integer = -1
#End Region

    Public Sub New(ByVal szDatabaseConnection As String)
        mszDatabaseConnection = szDatabaseConnection
    End Sub

#Region "Properties"
    Public Property Item() As String
        Get
            Return mszItem
        End Get
        Set(ByVal Value As String)
            mszItem = Value
        End Set
    End Property

    Public Property Room() As String
        Get
            Return mszRoom
        End Get
        Set(ByVal Value As String)
            mszRoom = Value
        End Set
    End Property

    Public Property Row() As String
        Get
            Return mszRow
        End Get
        Set(ByVal Value As String)
            mszRow = Value
        End Set
    End Property

    Public Property Col() As String
        Get
            Return mszCol
        End Get
        Set(ByVal Value As String)
            mszCol = Value
        End Set
    End Property

    Public Property Hei() As String
        Get
            Return mszHei
        End Get
        Set(ByVal Value As String)
            mszHei = Value
        End Set
    End Property

    ''' <summary>The AppUserID of the user who scanned the location.</summary>
    Public Property User() As String
        Get
            Return mszUser
        End Get
        Set(ByVal Value As String)
            mszUser = Value
        End Set
    End Property

    Public Property DateTime() As String
        Get
            Return mszDateTime
        End Get
        Set(ByVal Value As String)
            mszDateTime = Value
        End Set
    End Property

    Public Property DeviceName() As String
        Get
            Return mszDeviceName
        End Get
        Set(ByVal Value As String)
            mszDeviceName = Value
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

    Public Property RowID() As Integer
        Get
            Return mnRowID
        End Get
        Set(ByVal Value As Integer)
            mnRowID = Value
        End Set
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' Adds this location as a row of the BatchedLocation table, then raises LocationSaved.
    ''' </summary>
    Public Function SaveLocation(ByRef szErrorMessage As String) As Boolean
        Dim nAppUserID As Integer = -1

        If IsNumeric(User) Then nAppUserID = CInt(User)
        If Not ExecuteWithParameters(mszDatabaseConnection, "INSERT INTO BatchedLocation (Room,Row,Col,Hei,Item,AppUserID,DateTime,RoomID,RowID,DeviceName) VALUES (@p0,@p1,@p2,@p3,@p4,@p5,@p6,@p7,@p8,@p9)", szErrorMessage, _
                                     Room, Row, Col, Hei, Item, nAppUserID, DateTime, RoomID, RowID, DeviceName) Then Return False
        AnEventHasOccurred(EventType.LocationSaved, EventResult.Success, "")
        Return True
    End Function

    ''' <summary>
    ''' The batched locations as the Location screen lists them: Item, Location ("Room-Row-Col-Hei")
    ''' and DateTime.
    ''' </summary>
    Public Shared Function BatchedLocations(ByVal szDatabaseConnection As String) As DataTable
        Dim dat As New DataTable("BatchedLocation")
        dat.Columns.Add("Item")
        dat.Columns.Add("Location")
        dat.Columns.Add("DateTime")
        Return OpenLocationTable("SELECT Item, Room || '-' || Row || '-' || Col || '-' || Hei AS Location, DateTime FROM BatchedLocation ORDER BY BatchedLocationID", dat, szDatabaseConnection)
    End Function

    ''' <summary>
    ''' The site's rooms and rows downloaded from TelroVik: Location ("Room-Row"), Col ("min-max")
    ''' and Hei (the valid heights).
    ''' </summary>
    Public Shared Function GetBatchedSiteLocationData(ByVal szDatabaseConnection As String) As DataTable
        Dim dat As New DataTable("SiteLocation")
        dat.Columns.Add("Location")
        dat.Columns.Add("Col")
        dat.Columns.Add("Hei")
        Return OpenLocationTable("SELECT Room.Description || '-' || IFNULL(Row.Description,'') AS Location, Room.ColMin || '-' || Room.ColMax AS Col, Room.ValidHeight AS Hei FROM Room LEFT OUTER JOIN Row ON Row.RoomID = Room.RoomID ORDER BY Room.Description, Row.Description", dat, szDatabaseConnection)
    End Function

    Private Shared Function OpenLocationTable(ByVal szSQL As String, ByVal dat As DataTable, ByVal szDatabaseConnection As String) As DataTable
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim szErrorMessage As String = ""
        Try
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnection)
            If Not objAccessMyData.OpenRecord(szSQL, dat, szErrorMessage) Then
                If szErrorMessage.Length > 0 Then WriteToLog("Location", "OpenLocationTable", szErrorMessage, False, False)
            End If
            Return dat
        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try
    End Function
#End Region

End Class
