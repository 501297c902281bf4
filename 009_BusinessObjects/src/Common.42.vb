Partial Public Module Common

    Public Enum Validation
        eRoom = 0
        eRoomRow = 1
        eRoomRowCol = 2
        eRoomRowHei = 3
        eRoomRowColHei = 4
        eAuto = 5
    End Enum

    Public Enum LocationMode
        eItemLocation = 0
        eLocationItem = 1
    End Enum

    Public Enum SaveOn
        Room = 0
        Row = 1
        Col = 2
        Hei = 3
        Item = 4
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
