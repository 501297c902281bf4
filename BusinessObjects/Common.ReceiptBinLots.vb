Partial Public Module Common
    Public Function GetUniqueBinLotForAReceipt(ByVal nReceiptID As Integer, ByRef szBinLot As String, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim objTable As DataTable
        Dim szSQL As String = String.Empty

        Try
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            objTable = New DataTable("Bins")
            objTable.Columns.Add("BinLot", Type.GetType("System.String"))

            ' DISTINCT gives one row per bin lot on the receipt; with several lots, the loop
            ' leaves szBinLot holding the last one read.
            szSQL = "SELECT DISTINCT Bin.BinLotID AS BinLot FROM Bin INNER JOIN Receipt ON Bin.ReceiptID = Receipt.ReceiptID WHERE Receipt.ReceiptID =" & nReceiptID
            ' A failed query with no error text still returns True. Zero rows also return True and
            ' leave szBinLot unchanged.
            If Not objAccessMyData.OpenRecord(szSQL, objTable, szErrorMessage) Then
                If szErrorMessage.Length > 0 Then
                    Return False
                End If
            Else
                For Each dr As DataRow In objTable.Rows
                    szBinLot = dr("BinLot")
                Next
            End If
            Return True
        Catch ex As Exception
            ' An exception stores this message and returns the default False.
            szErrorMessage = "GetBinsForAReceipt :" & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Bins are appended to the caller's list, which is not cleared first. If an exception occurs
    ''' partway, the bins already added stay in the list.
    ''' </summary>
    Public Function GetBinsForAReceipt(ByVal nReceiptID As Integer, ByRef obj As List(Of Bin), ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim objTable As DataTable
        Dim objBin As Bin
        Dim szSQL As String = String.Empty

        Try
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            objTable = New DataTable("Bins")
            objTable.Columns.Add("BinID", Type.GetType("System.String"))
            objTable.Columns.Add("ReceiptID", Type.GetType("System.String"))
            objTable.Columns.Add("BinLotID", Type.GetType("System.String"))
            objTable.Columns.Add("BinNumber", Type.GetType("System.String"))
            objTable.Columns.Add("BinTypeID", Type.GetType("System.String"))
            objTable.Columns.Add("PickingGangID", Type.GetType("System.String"))
            objTable.Columns.Add("PickDate", Type.GetType("System.String"))
            objTable.Columns.Add("LocationID", Type.GetType("System.String"))

            szSQL = "SELECT * FROM Bin WHERE ReceiptID =" & nReceiptID
            If Not objAccessMyData.OpenRecord(szSQL, objTable, szErrorMessage) Then
                Return False
            End If
            For Each dr As DataRow In objTable.Rows
                objBin = New Bin(szDatabaseConnectionString)

                objBin.BinID = dr("BinID")
                objBin.ReceiptID = dr("ReceiptID")
                objBin.BinLotID = dr("BinLotID")
                objBin.BinNumber = dr("BinNumber")
                objBin.BinTypeID = dr("BinTypeID")
                objBin.PickGangID = dr("PickingGangID")
                ' PickDate is split on "/" and read as day, month and year, in fields 0, 1 and 2.
                ' Any other layout throws and is caught below.
                objBin.HarvestDate = New Date(CInt(Split(dr("PickDate"), "/")(2)), CInt(Split(dr("PickDate"), "/")(1)), CInt(Split(dr("PickDate"), "/")(0)))
                objBin.LocationID = dr("LocationID")
                obj.Add(objBin)
            Next
            Return True
        Catch ex As Exception
            szErrorMessage = "GetBinsForAReceipt :" & ex.Message
        End Try
    End Function


    ''' <summary>
    ''' Two lookups run: the docket number gives a receipt ID, and that receipt's first bin number
    ''' is copied into szYard as text.
    ''' </summary>
    Public Function GetBinLotForExistingDocketNumber(ByVal szDocketNumber As String, ByRef szYard As String, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim objTable As DataTable
        Dim szSQL As String = String.Empty
        Dim nID As Integer = -1

        Try
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            objTable = New DataTable("ReceiptID")

            szSQL = "SELECT ReceiptID FROM Receipt WHERE DocketNumber = '" & Replace(szDocketNumber, "'", "''") & "'"
            If Not objAccessMyData.OpenRecord(szSQL, objTable, szErrorMessage) Then
                Return False
            Else
                ' When several receipts share the docket, the last row wins. With no rows nID
                ' stays -1, the second query matches no bins, and szYard is left unchanged.
                For Each dr As DataRow In objTable.Rows
                    nID = dr(0)
                Next
            End If

            objTable = New DataTable("Bins")
            objTable.Columns.Add("BinNumber", Type.GetType("System.String"))
            ' The same data-access object is reused, and a fresh table replaces the first result
            ' before this second query.
            szSQL = "SELECT TOP 1 BinNumber FROM Bin WHERE ReceiptID =" & nID
            If Not objAccessMyData.OpenRecord(szSQL, objTable, szErrorMessage) Then
                Return False
            Else
                For Each dr As DataRow In objTable.Rows
                    szYard = dr(0).ToString
                Next
            End If
            Return True
        Catch ex As Exception
            szErrorMessage = "GetBinsForAReceipt :" & ex.Message
        End Try

    End Function


End Module
