' Adapts an Intermec barcode reader to the ScanControl interface and passes each read's data on as
' OnScan. If the reader cannot be created, the constructor leaves it Nothing, so no scans arrive
' and Dispose does nothing.
Imports Intermec.DataCollection
Public Class ScanControlIntermec
    Implements ScanControl

    Private WithEvents bcr As BarcodeReader

    Public Sub New()
        MyBase.New()
        Try
            bcr = New Intermec.DataCollection.BarcodeReader()
            bcr.ThreadedRead(True)
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    Public Sub Dispose() Implements ScanControl.Dispose
        If bcr IsNot Nothing Then bcr.Dispose()
    End Sub


    Public Event OnScan(ByVal strItemScanned As String) Implements ScanControl.OnScan

    Private Sub bcr_BarcodeRead(ByVal sender As Object, ByVal bre As BarcodeReadEventArgs) Handles bcr.BarcodeRead
        RaiseEvent OnScan(bre.strDataBuffer)

    End Sub


End Class
