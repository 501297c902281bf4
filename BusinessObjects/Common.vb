Partial Public Module Common

    'Enum
    Public Event EventHasOccurred(ByVal nType As EventType, ByVal nResult As EventResult, ByVal szData As String)
    Public Enum EventType
        LocationSaved = 0
        LocationSent = 1
        AplicationSettingsHaveChanged = 2
        MasterdataProgress = 3
        DeleteRecord = 4
        'The Forms' names for the events above.
        eRecvInventDetail = LocationSent
        Settings_Saved = AplicationSettingsHaveChanged
    End Enum
    Public Enum EventResult
        Success = 0
        Failure = 1
        'The Forms' names for the results above.
        Successful = Success
        eSuccess = Success
        eError = Failure
    End Enum

    ''' <summary>
    ''' Code outside this module can raise EventHasOccurred only through this sub, because Visual
    ''' Basic allows RaiseEvent only inside the declaring type.
    ''' </summary>
    Public Sub AnEventHasOccurred(ByVal nType As EventType, ByVal nResult As EventResult, ByVal szData As String)

        RaiseEvent EventHasOccurred(nType, nResult, szData)

    End Sub

End Module
