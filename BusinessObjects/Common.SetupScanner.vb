Partial Public Module Common
    Public Function SetupScanner() As Boolean

        Try
            Select Case gobjSettings.Scanner1Type

                Case CStr(ScanDevice.None)
                    gobjScanner1 = Nothing

                Case CStr(ScanDevice.SymbolSeries)
                    gobjScanner1 = New ScanControlSymbolSeries()

                Case CStr(ScanDevice.IntermecSeries)
                    gobjScanner1 = New ScanControlIntermec()

                Case CStr(ScanDevice.Serial1)
                    gobjScanner1 = New ScanControlSerialPort1()

            End Select

            Select Case gobjSettings.Scanner2Type
                Case CStr(ScanDevice.None)
                    gobjScanner2 = Nothing
                Case CStr(ScanDevice.SymbolSeries)
                    gobjScanner2 = New ScanControlSymbolSeries()
                Case CStr(ScanDevice.IntermecSeries)
                    gobjScanner2 = New ScanControlIntermec()
                Case CStr(ScanDevice.Serial1)
                    gobjScanner2 = New ScanControlSerialPort1()
            End Select

            Return True
        Catch ex As Exception
            Debugger.Break()
            UnSetupScanner()
            MsgBox("Scanner setup failed: " & ex.Message)
            Return False
        End Try

    End Function
End Module
