Partial Public Module Common

    'This function deletes a batched location item from the sqllite database.
    Public Function DeleteBatchedLocation(ByVal szItem As String, ByVal szDateTime As String, ByVal szRoom As String, ByVal szRow As String, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim szSQL As String = ""
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Try
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            ' Each value has its single quotes doubled so it stays inside its quoted SQL literal.
            ' A row is removed only when all four columns match exactly, and every matching row
            ' goes.
            szSQL = "DELETE FROM BatchedLocation WHERE Item ='" & Replace(szItem, "'", "''") & "' AND DateTime ='" & Replace(szDateTime, "'", "''") & "' AND Room ='" & Replace(szRoom, "'", "''") & "' AND Row ='" & Replace(szRow, "'", "''") & "'"
            If Not objAccessMyData.ExecuteNonQuery(szSQL, szErrorMessage) Then Return False
            Return True
        Catch ex As Exception
            ' After an exception the function reaches End Function and returns the default False,
            ' with the message led by a colon.
            szErrorMessage = ":" & ex.Message
        End Try
    End Function


    ''' <summary>
    ''' Only the hashtable's keys are read, as receipt IDs. The result counts bins per docket and
    ''' bin lot, in a table whose three columns are all strings.
    ''' </summary>
    Public Function UpdateBatchedInformationAtScan(ByVal szDatabaseConnection As String, ByVal h As Hashtable) As DataTable

        Dim objTable As DataTable
        Dim objAccessMyData As DataAccess.AccessMyData
        Dim szSQL As String = ""
        Dim szErrorMessage As String = String.Empty
        Dim szWhere As String = " WHERE"

        Try
            objTable = New DataTable("CurrentLots")
            objTable.Columns.Add("Docket", Type.GetType("System.String"))
            objTable.Columns.Add("Yard", Type.GetType("System.String"))
            objTable.Columns.Add("Count", Type.GetType("System.String"))

            ' Without this early return, the trim below would cut " WHERE" to " WH" and the query
            ' would fail.
            If h.Count = 0 Then
                Return objTable
            End If

            For Each kvp As DictionaryEntry In h
                szWhere &= " Receipt.ReceiptID =" & kvp.Key & " OR "
            Next

            ' Drops the trailing " OR ". For keys 5 and 9 the clause becomes " WHERE
            ' Receipt.ReceiptID =5 OR  Receipt.ReceiptID =9".
            szWhere = Left(szWhere, Len(szWhere) - 4)
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnection)
            szSQL = "SELECT Receipt.DocketNumber as Docket, Bin.BinLotID AS Yard, COUNT(Bin.BinID) AS Count FROM Bin LEFT OUTER JOIN Receipt ON Bin.ReceiptID = Receipt.ReceiptID" & szWhere & " GROUP BY Receipt.DocketNumber, Bin.BinLotID "

            ' A failed query shows a message box only when error text came back, and the table is
            ' returned either way; only an exception yields Nothing.
            If Not objAccessMyData.OpenRecord(szSQL, objTable, szErrorMessage) Then
                If szErrorMessage.Length > 0 Then
                    MsgBox("UpdateBatchedInformationAtScan.objAccessMyData.OpenRecord :" & szErrorMessage)
                End If
            End If
            Return objTable

        Catch ex As Exception
            Return Nothing
        End Try
    End Function


End Module
