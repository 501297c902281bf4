Partial Public Module Common
    Public Function GarnevikCurrentBins(ByVal DatabaseConnectionString As String, ByVal nReceiptID As Integer) As DataTable
        Dim objTable As DataTable
        Dim objAccessMyData As DataAccess.AccessMyData
        Dim szSQL As String = ""
        Dim szErrorMessage As String = ""
        Dim szWhere As String = String.Empty

        Try
            objTable = New DataTable("CurrentBins")
            objTable.Columns.Add("BinNumber")

            If nReceiptID = -1 Then Return objTable
            objAccessMyData = New DataAccess.AccessMyData(DatabaseConnectionString)
            szSQL = "SELECT BinNumber FROM Bin WHERE ReceiptID =" & nReceiptID

            If Not objAccessMyData.OpenRecord(szSQL, objTable, szErrorMessage) Then
                If szErrorMessage.Length > 0 Then
                    MsgBox("GarnevikCurrentBins.objAccessMyData.OpenRecord :" & szErrorMessage)
                End If
            End If
            Return objTable
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetBinReceipt(ByVal szBinNumber As String, ByVal szDatabase As String) As String
        Dim objTable As DataTable
        Dim objAccessMyData As DataAccess.AccessMyData
        Dim szSQL As String = ""
        Dim szErrorMessage As String = ""
        Dim szWhere As String = String.Empty
        Dim nReceiptID As Integer = -1

        Try
            objTable = New DataTable("Bin")
            objTable.Columns.Add("ReceiptID")

            objAccessMyData = New DataAccess.AccessMyData(szDatabase)
            szSQL = "SELECT ReceiptID FROM Bin WHERE BinNumber = '" & Replace(szBinNumber, "'", "''") & "'"
            If Not objAccessMyData.OpenRecord(szSQL, objTable, szErrorMessage) Then
                If szErrorMessage.Length > 0 Then
                    MsgBox("GetBinReceipt :" & szErrorMessage)
                End If
            End If
            If objTable.Rows.Count > 0 Then
                nReceiptID = objTable.Rows(0).Item("ReceiptID")
            Else
                Return ""
            End If

            objTable = New DataTable("Receipt")
            objTable.Columns.Add("DocketNumber")
            szSQL = "SELECT DocketNumber FROM Receipt WHERE ReceiptID =" & nReceiptID
            If Not objAccessMyData.OpenRecord(szSQL, objTable, szErrorMessage) Then
                If szErrorMessage.Length > 0 Then
                    MsgBox("GetBinReceipt :" & szErrorMessage)
                End If
            End If
            If objTable.Rows.Count > 0 Then
                Return objTable.Rows(0).Item("DocketNumber").ToString
            Else
                Return ""
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GarnevikCurrentBinsProgressBarUpdate(ByVal DatabaseConnectionString As String, ByVal nReceiptID As Integer) As DataTable
        Dim objTable As DataTable
        Dim objAccessMyData As DataAccess.AccessMyData
        Dim szSQL As String = ""
        Dim szErrorMessage As String = ""
        Dim szWhere As String = String.Empty

        Try
            objTable = New DataTable("CurrentBins")
            objTable.Columns.Add("Current")
            objTable.Columns.Add("Expected")

            If nReceiptID = -1 Then Return objTable
            objAccessMyData = New DataAccess.AccessMyData(DatabaseConnectionString)
            szSQL = "SELECT COUNT(Bin.BinID) AS Current, Receipt.ExpectedBins as Expected FROM Bin LEFT OUTER JOIN Receipt ON Bin.ReceiptID = Receipt.ReceiptID WHERE Receipt.ReceiptID =" & nReceiptID & " GROUP BY Receipt.ExpectedBins"
            If Not objAccessMyData.OpenRecord(szSQL, objTable, szErrorMessage) Then
                MsgBox("GarnevikCurrentBinsProgressBarUpdate.objAccessMyData.OpenRecord :" & szErrorMessage)
            End If
            Return objTable
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Module
