Imports System.Text

#Region "Serial Port Class"

Public Class ScanControlSerialPort1
    Implements ScanControl

    Public Event OnScan(ByVal s As String) Implements ScanControl.OnScan

    Public WithEvents MySerialPort2 As OpenNETCF.IO.Serial.Port

    Private mbAvailable As Boolean

    Sub New()
        Try
            MySerialPort2 = New OpenNETCF.IO.Serial.Port("COM1:", New OpenNETCF.IO.Serial.HandshakeNone())

            'Serial Port 2 
            With MySerialPort2
                .Settings.BaudRate = OpenNETCF.IO.Serial.BaudRates.CBR_9600
                .Settings.Parity = OpenNETCF.IO.Serial.Parity.NOPARITY
                .Settings.StopBits = OpenNETCF.IO.Serial.StopBits.ONESTOPBIT
                .Settings.ByteSize = 8

                ' DataReceived fires as soon as one byte is waiting, so one barcode may arrive
                ' split over several OnScan events.
                .RThreshold = 1

                ' An InputLen of 0 makes Input return every waiting byte.
                .InputLen = 0

                .DetailedSettings.RTSControl = OpenNETCF.IO.Serial.RTSControlFlows.Handshake

                ' The DataReceived handler is attached only when Open succeeds. Otherwise
                ' Available stays False and this instance never raises OnScan.
                If Not .Open() Then
                    mbAvailable = False
                    MsgBox("Serial Port #2 is not available.")
                Else
                    mbAvailable = True
                    AddHandler MySerialPort2.DataReceived, AddressOf pvteSerialDataReceived
                End If
            End With

        Catch ex As System.Exception
            MsgBox("cScanSerialPort2.New" & ex.Message)
        End Try
    End Sub

    Public Sub Dispose() Implements ScanControl.Dispose

        ' The handler is detached before closing, so no OnScan is raised while the port shuts
        ' down.
        RemoveHandler MySerialPort2.DataReceived, AddressOf pvteSerialDataReceived

        If MySerialPort2.IsOpen Then
            MySerialPort2.Close()
        End If
        MySerialPort2.Dispose()

    End Sub

    ReadOnly Property Available() As Boolean
        Get
            Return mbAvailable
        End Get
    End Property

    Private Sub pvteSerialDataReceived()
        Dim ab(MySerialPort2.InBufferCount - 1) As Byte

        ab = MySerialPort2.Input 'GetFromSerialPort2

        ' ASCII decoding turns any byte above 127 into '?'.
        RaiseEvent OnScan(Encoding.ASCII.GetString(ab, 0, ab.Length))

    End Sub

End Class

#End Region

#Region "Handle Intermec Series devices"
Public Class ScanControlIntermecSeries
    Implements ScanControl
    ' Barcode reader object
    Private WithEvents bcr As Intermec.DataCollection.BarcodeReader

    Public Event OnScan(ByVal s As String) Implements ScanControl.OnScan

    Public Sub New()

        Try
            bcr = New Intermec.DataCollection.BarcodeReader

            bcr.ThreadedRead(True)

        Catch ex As System.Exception
            ' Unlike the serial class, a construction failure here reaches the caller instead
            ' of showing a message.
            Throw ex
        End Try

    End Sub

    Public Sub Dispose() Implements ScanControl.Dispose
        bcr.Dispose()
    End Sub

    Private Sub bcr_BarcodeRead(ByVal sender As System.Object, ByVal bre As Intermec.DataCollection.BarcodeReadEventArgs) Handles bcr.BarcodeRead
        RaiseEvent OnScan(bre.strDataBuffer)
    End Sub

End Class
#End Region
