Partial Public Module Common

    Public Enum Validation
        eRoom = 0
        eRoomRow = 1
        eRoomRowCol = 2
        eRoomRowHei = 3
        eRoomRowColHei = 4
        eAuto = 5
        'The Forms' names for the types above; None validates nothing.
        None = -1
        eRowRoom = eRoomRow
        ePallet = eRoomRowCol
        eRowHeiRoom = eRoomRowHei
        eRowColHeiRoom = eRoomRowColHei
        eAutoRoom = eAuto
    End Enum

    Public Enum LocationMode
        eItemLocation = 0
        eLocationItem = 1
        'The Forms' names for the modes above.
        eItemThenLocation = eItemLocation
        eLocationThenItem = eLocationItem
    End Enum

    Public Enum SaveOn
        Room = 0
        Row = 1
        Col = 2
        Hei = 3
        Item = 4
        'The Forms' names for the points above.
        eRoom = Room
        eRow = Row
        eColumn = Col
        eHeight = Hei
        eItem = Item
        SaveOnRoom = Room
        SaveOnRow = Row
        SaveOnCol = Col
        SaveOnHei = Hei
        SaveOnItem = Item
    End Enum

    'Masterdata kinds: each name is its local table (with <Name>ID). The screens walk them by value:
    'TruckCompany to BinType (or TargetLocation), up to ThirdParties, and Defect to SampleSize.
    Public Enum Masterdata
        TruckCompany = 0
        PickGang = 1
        BinType = 2
        TargetLocation = 3
        ProductionFacility = 4
        ThirdParties = 5
        MarketHold = 6
        Defect = 7
        SampleSize = 8
        BinLot = 9
    End Enum

    Public Enum ScanDevice
        None = 0
        SymbolSeries = 1
        IntermecSeries = 2
        Serial1 = 3
    End Enum

    Public Enum Platform
        PocketPC = 0
        WindowsCE = 1
        Smartphone = 2
        Win32NT = 3
        Win32S = 4
        Win32Windows = 5
        Unknown = 6
    End Enum

    Public Function GetDeviceType() As String
        Select Case True
            Case UCase(Net.Dns.GetHostName).Contains("CV30")
                Return "CV30"
            Case UCase(Net.Dns.GetHostName).Contains("CV31")
                Return "CV31"
        End Select
        Return ""
    End Function

End Module
