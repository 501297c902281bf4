''' <summary>
''' Contract for a source that raises OnScan with a scanned string and can be disposed.
''' </summary>
Public Interface ScanControl
    Event OnScan(ByVal szScan As String)
    Sub Dispose()
End Interface
