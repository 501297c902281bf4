Partial Public Module Common
    Public Function GetEndOFMAData(ByVal nReceiptID As Integer, ByVal szDataBaseConnection As String, ByVal bIncludeDocketNumber As Boolean) As DataTable
        Dim dt As New DataTable("EndOFMA")
        Dim objAccessMyData As DataAccess.AccessMyData
        Dim szErrorMessage As String = String.Empty
        Dim szSQL As String
        Try
            dt.Columns.Add("BinLot")
            dt.Columns.Add("EndOfMA")
            dt.Columns.Add("BinTemperature")
            objAccessMyData = New DataAccess.AccessMyData(szDataBaseConnection)
            If bIncludeDocketNumber Then
                dt.Columns.Add("DocketNumber")
                szSQL = "SELECT DISTINCT Bin.BinLotID AS BinLot, Bin.EndOfMA, Bin.Temperature AS BinTemperature, Receipt.DocketNumber FROM Bin INNER JOIN Receipt ON Bin.ReceiptID = Receipt.ReceiptID WHERE Receipt.ReceiptID =" & nReceiptID
            Else
                szSQL = "SELECT DISTINCT Bin.BinLotID AS BinLot, Bin.EndOfMA, Bin.Temperature AS BinTemperature FROM Bin INNER JOIN Receipt ON Bin.ReceiptID = Receipt.ReceiptID WHERE Receipt.ReceiptID =" & nReceiptID
            End If
            objAccessMyData.OpenRecord(szSQL, dt, szErrorMessage)
            If szErrorMessage <> String.Empty Then Throw New Exception(szErrorMessage)
            For Each dr As DataRow In dt.Rows
                If dr("EndOfMA") = 0 Then
                    dr("EndOfMA") = "False"
                Else
                    dr("EndOfMA") = "True"
                End If
                If dr("BinTemperature") = "0" Then
                    dr("BinTemperature") = String.Empty
                End If
            Next
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GetBinTemperatureData(ByVal nReceiptID As Integer, ByVal szDataBaseConnection As String) As DataTable
        Dim dt As New DataTable("BinTemperature")
        Dim objAccessMyData As DataAccess.AccessMyData
        Dim szErrorMessage As String = String.Empty
        Dim dr As DataRow

        Try
            dt.Columns.Add("BinLot")
            dt.Columns.Add("BinTemperature")
            dr = dt.NewRow
            dr("BinLot") = "Select"
            dr("BinTemperature") = String.Empty
            dt.Rows.Add(dr)
            objAccessMyData = New DataAccess.AccessMyData(szDataBaseConnection)
            Dim szSQL As String = "SELECT DISTINCT Bin.BinLotID AS BinLot, Bin.Temperature AS BinTemperature FROM Bin INNER JOIN Receipt ON Bin.ReceiptID = Receipt.ReceiptID WHERE Receipt.ReceiptID =" & nReceiptID
            objAccessMyData.OpenRecord(szSQL, dt, szErrorMessage)
            If szErrorMessage <> String.Empty Then Throw New Exception(szErrorMessage)
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GetBinLotsForReceipt(ByVal nReceiptID As Integer, ByVal szDataBaseConnection As String) As DataTable
        Dim dt As New DataTable("BinLots")
        Dim objAccessMyData As DataAccess.AccessMyData
        Dim szErrorMessage As String = String.Empty
        Dim dr As DataRow

        Try
            dt.Columns.Add("BinLotID")
            dt.Columns.Add("BinLot")
            dt.Columns.Add("Temperature")

            dr = dt.NewRow
            dr("BinLotID") = -1
            dr("BinLot") = "Select"
            dr("Temperature") = String.Empty
            dt.Rows.Add(dr)

            objAccessMyData = New DataAccess.AccessMyData(szDataBaseConnection)
            Dim szSQL As String = "SELECT DISTINCT Bin.BinLotID , Bin.BinLotID AS BinLot, Bin.Temperature FROM Bin INNER JOIN Receipt ON Bin.ReceiptID = Receipt.ReceiptID WHERE Receipt.ReceiptID =" & nReceiptID
            objAccessMyData.OpenRecord(szSQL, dt, szErrorMessage)
            If szErrorMessage <> String.Empty Then Throw New Exception(szErrorMessage)
            Return dt
        Catch ex As Exception
            Throw
        End Try
    End Function

End Module
