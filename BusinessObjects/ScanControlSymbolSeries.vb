' Adapts a Symbol barcode scanner to the ScanControl interface. The constructor enables the
' scanner, each successful read is raised as OnScan, and errors while handling a read are raised
' as ErrorHasOccured instead of being thrown.
Imports Symbol.Barcode
Public Class ScanControlSymbolSeries
    Implements ScanControl
    Public Event OnScan(ByVal strValue As String) Implements ScanControl.OnScan


    Public Delegate Sub ErrorHasOccuredEventHandler(ByVal szErrorMessage As String)
    Public Event ErrorHasOccured As ErrorHasOccuredEventHandler


    Private WithEvents objBarcode As Symbol.Barcode.Barcode

    ''' <summary>
    ''' Disables the scanner before disposing it and then clears the field, so a second call does
    ''' nothing.
    ''' </summary>
    Public Sub Dispose() Implements ScanControl.Dispose
        If objBarcode IsNot Nothing Then
            objBarcode.EnableScanner = False
            objBarcode.Dispose()
            objBarcode = Nothing
        End If
    End Sub

    Public Sub New()
        MyBase.New()
        Try
            objBarcode = New Symbol.Barcode.Barcode
            objBarcode.EnableScanner = True
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub objBarcode_OnRead(ByVal sender As Object, ByVal readerData As Symbol.Barcode.ReaderData) Handles objBarcode.OnRead
        Try
            ' Reads with any other result are dropped without an event.
            If readerData.Result = Symbol.Results.SUCCESS Then
                RaiseEvent OnScan(readerData.Text)
            End If
        Catch ex As Exception
            RaiseEvent ErrorHasOccured(ex.Message)
        End Try
    End Sub

End Class
