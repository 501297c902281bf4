Partial Public Module Common
    Public ReadOnly Property BatchedLoads(ByVal szDatabaseConnectionString As String, Optional ByVal bAllLoadsFailed As Boolean = False) As String()
        Get
            Dim objTable As DataTable
            Dim objAccessMyData As DataAccess.AccessMyData = Nothing
            Dim szWhere As String = String.Empty
            Dim szSQL As String = String.Empty
            Dim k As Integer = 0
            Dim nStartType As Integer = 0
            Try
                If bAllLoadsFailed Then nStartType = 3
                objTable = New DataTable("BatchedLoads")
                objTable.Columns.Add("DocketNumber", Type.GetType("System.String"))
                objTable.Columns.Add("Count", Type.GetType("System.String"))
                objTable.Columns.Add("ReceiptDateTime", Type.GetType("System.String"))
                objTable.Columns.Add("ExpectedBins", Type.GetType("System.String"))
                objTable.Columns.Add("ReceiptID", Type.GetType("System.String"))

                objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)

                szSQL = "SELECT DISTINCT Receipt.DocketNumber, COUNT(Bin.BinID) AS Count, Receipt.ReceiptDateTime, Receipt.ExpectedBins, Receipt.ReceiptID FROM Receipt LEFT OUTER JOIN Bin ON Receipt.ReceiptID = Bin.ReceiptID GROUP BY Receipt.DocketNumber, Receipt.ReceiptDateTime, Receipt.ExpectedBins, Receipt.ReceiptID ORDER BY Receipt.ReceiptID DESC "

                objAccessMyData.OpenRecord(szSQL, objTable, szWhere)

                'Populate all the Batched Loads.
                Dim szLoad() As String
                Dim Item As String
                Dim szdate As String
                szLoad = New String(objTable.Rows.Count - 1) {}
                For Each dr As DataRow In objTable.Rows
                    szdate = dr.Item("ReceiptDateTime").ToString
                    szdate = Split(szdate, " ")(0)

                    Item = nStartType.ToString & "|" & dr.Item("DocketNumber") & " on " & szdate & "|" & dr.Item("Count") & " of " & dr.Item("ExpectedBins") & " bins.|" & -1
                    szLoad(k) = Item
                    k = k + 1
                Next
                Return szLoad

            Catch ex As Exception
                Return Nothing
            Finally
                If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
            End Try

        End Get
    End Property

    Public ReadOnly Property GarnevikBatchedLoads(ByVal szDatabaseConnectionString As String, Optional ByVal bAllLoadsFailed As Boolean = False) As String()

        Get
            Dim objTable As DataTable
            Dim objSubTable As DataTable
            Dim nStartType As Integer = 0
            Dim objAccessMyData As DataAccess.AccessMyData = Nothing
            Dim szSQL As String = String.Empty
            Dim szWhere As String = String.Empty
            Dim k As Integer = 0
            Dim nReceiptID As Integer = -1
            Dim szReceiptDateTime As String = String.Empty
            Try
                If bAllLoadsFailed Then nStartType = 3
                objTable = New DataTable("BatchedLoads")
                objTable.Columns.Add("DocketNumber", Type.GetType("System.String"))
                objTable.Columns.Add("Count", Type.GetType("System.String"))
                objTable.Columns.Add("ReceiptDateTime", Type.GetType("System.String"))
                objTable.Columns.Add("BinLotID", Type.GetType("System.String"))
                objTable.Columns.Add("ExpectedBins", Type.GetType("System.String"))

                objSubTable = New DataTable("BinLots")
                objSubTable.Columns.Add("Yard", Type.GetType("System.String"))

                objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)

                szSQL = "SELECT DISTINCT Receipt.DocketNumber, COUNT(Bin.BinID) AS Count, Receipt.ReceiptDateTime, Bin.BinLotID, Receipt.ExpectedBins FROM Receipt LEFT OUTER JOIN Bin ON Receipt.ReceiptID = Bin.ReceiptID GROUP BY Receipt.DocketNumber, Receipt.ReceiptDateTime, Bin.BinLotID, Receipt.ExpectedBins "

                objAccessMyData.OpenRecord(szSQL, objTable, szWhere)

                'Populate all the Batched Loads.
                Dim szLoad() As String
                Dim Item As String
                szLoad = New String(objTable.Rows.Count - 1) {}
                For Each dr As DataRow In objTable.Rows
                    Dim szReceiptDate As String = String.Empty
                    Try
                        szReceiptDate = Format(CDate(dr.Item("ReceiptDateTime")).ToString("dd/MM/yyyy"), "")
                    Catch ex As Exception
                        szReceiptDate = Mid(dr.Item("ReceiptDateTime"), 1, 10)
                    End Try
                    Item = nStartType.ToString & "|" & dr.Item("DocketNumber") & " on " & szReceiptDate & "|" & dr.Item("Count") & " of " & dr.Item("ExpectedBins") & " bins, Yard " & dr.Item("BinLotID") & "|" & -1
                    szLoad(k) = Item
                    k = k + 1
                Next
                Return szLoad

            Catch ex As Exception
                Return Nothing
            Finally
                If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
            End Try

        End Get
    End Property


End Module
