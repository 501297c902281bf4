Imports System.Windows.Forms

Partial Public Module Common

    Public Function CheckForBinReceiptMasterdata(ByRef ctrl As Control, ByRef szErrorMessage As String) As Boolean
        ' When the check or download fails, listeners get a MasterdataProgress "Stop" notice and
        ' the function returns the default False.
        If CheckForMasterdataAndDownload(TelroVikRFServer.MasterDataType.BinReceipts, szErrorMessage) = False Then
            RaiseEvent EventHasOccurred(EventType.MasterdataProgress, EventResult.Success, "Stop")
            Exit Function
        End If

        Return True

    End Function

End Module
