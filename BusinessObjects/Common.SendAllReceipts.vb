Imports BusinessObjects.TelroVikRFServer
Imports System.Net
Imports System.Windows.Forms

Partial Public Module Common
    Public Function SendAllReceipts(ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim szSQL As String = String.Empty
        Dim datEndOfMA As DataTable
        Dim bAllowDuplicateUploads As Boolean = False
        Dim dtStart As DateTime = Nothing
        Dim objTimeTaken As TimeSpan = Nothing
        Dim dsAllData As New DataSet("Data")
        Dim htReport As New Hashtable
        Dim bFailed As Boolean = False
        ' The end of a docket's success line; a report that ends otherwise is a failure.
        Const szProcessed As String = " processed in Telrovik successfully."

        Try

            If gobjSettings.CurrentProduceID <= 0 Then
                szErrorMessage = "ProduceID isn't set!"
                Return False
            End If

            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)

            'Get Receipt, and build this datatable for uploading to the TelroVik Server
            Dim datReceiptsMaster = New DataTable("Receipts")

            datReceiptsMaster.Columns.Add("ReceiptID")
            datReceiptsMaster.Columns.Add("SiteID")
            datReceiptsMaster.Columns.Add("TruckingCompanyID")
            datReceiptsMaster.Columns.Add("DocketNumber")
            datReceiptsMaster.Columns.Add("Comments")
            datReceiptsMaster.Columns.Add("ReceiptDateTime")
            datReceiptsMaster.Columns.Add("ExpectedBins")
            datReceiptsMaster.Columns.Add("LastLoad")
            datReceiptsMaster.Columns.Add("ProblemLoad")
            datReceiptsMaster.Columns.Add("TempMin")
            datReceiptsMaster.Columns.Add("TempMax")
            datReceiptsMaster.Columns.Add("TempAvg")

            Dim datReceipt = New DataTable("Receipt")
            datReceipt.Columns.Add("ReceiptID")
            datReceipt.Columns.Add("SiteID")
            datReceipt.Columns.Add("TruckingCompanyID")
            datReceipt.Columns.Add("DocketNumber")
            datReceipt.Columns.Add("Comments")
            datReceipt.Columns.Add("ReceiptDateTime")
            datReceipt.Columns.Add("ExpectedBins")
            datReceipt.Columns.Add("LastLoad")
            datReceipt.Columns.Add("ProblemLoad")
            datReceipt.Columns.Add("TempMin")
            datReceipt.Columns.Add("TempMax")
            datReceipt.Columns.Add("TempAvg")

            Dim datBin As New DataTable("Bins")
            datBin.Columns.Add(New DataColumn("ReceiptID"))
            datBin.Columns.Add(New DataColumn("BinLotID"))
            datBin.Columns.Add(New DataColumn("BinNumber"))
            datBin.Columns.Add(New DataColumn("BinTypeID"))
            datBin.Columns.Add(New DataColumn("PickingGangID"))
            datBin.Columns.Add(New DataColumn("PickDate"))
            datBin.Columns.Add(New DataColumn("LocationID"))
            datBin.Columns.Add(New DataColumn("RoomID"))
            datBin.Columns.Add(New DataColumn("RowID"))
            datBin.Columns.Add(New DataColumn("EndOFMA"))
            datBin.Columns.Add(New DataColumn("ProductionAreaID"))

            'Open the Receipt Table and get all data..
            szSQL = "SELECT * FROM Receipt"
            If Not objAccessMyData.OpenRecord(szSQL, datReceiptsMaster, szErrorMessage) Then Return False
            datBin.Columns.Remove("EndOFMA") 'Not part of the sp
            For Each dataRowReceiptMaster As DataRow In datReceiptsMaster.Rows
                szSQL = "SELECT * FROM Receipt WHERE ReceiptID =" & dataRowReceiptMaster("ReceiptID")

                If Not objAccessMyData.OpenRecord(szSQL, datReceipt, szErrorMessage) Then
                    htReport.Add(dataRowReceiptMaster("ReceiptID"), "Cannot open Receipt Record for Receipt " & dataRowReceiptMaster("DocketNumber"))
                    GoTo NextReceipt
                End If

                szSQL = "SELECT * FROM Bin WHERE ReceiptID =" & dataRowReceiptMaster("ReceiptID")
                If Not objAccessMyData.OpenRecord(szSQL, datBin, szErrorMessage) Then
                    htReport.Add(dataRowReceiptMaster("ReceiptID"), "Cannot open Bin Record(s) for Receipt " & dataRowReceiptMaster("DocketNumber"))
                    GoTo NextReceipt
                End If

                'Take each receiptRow and add it as a new Datarow to the Receipt Datatable.
                If datReceipt.Rows.Count > 0 Then
                    datReceipt.AcceptChanges()
                    For Each dataRow As DataRow In datReceipt.Rows
                        dataRow("ReceiptDateTime") = CDate(dataRow("ReceiptDateTime")).ToString("yyyy-MM-ddTHH:mm:ss")
                    Next
                    datReceipt.AcceptChanges()

                    dsAllData.Tables.Add(datReceipt)
                Else
                    htReport.Add(dataRowReceiptMaster("ReceiptID"), "No Receipt Row(s) for Receipt " & dataRowReceiptMaster("DocketNumber"))
                    GoTo NextReceipt
                End If

                'Take each Bin and add it as a new Datarow to the Bin Datatable.
                If datBin.Rows.Count > 0 Then
                    datBin.AcceptChanges()
                    For Each dataRow As DataRow In datBin.Rows
                        dataRow("PickDate") = CDate(dataRow("PickDate")).ToString("yyyy-MM-ddTHH:mm:ss")
                    Next

                    datBin.AcceptChanges()
                    dsAllData.Tables.Add(datBin)
                Else
                    htReport.Add(dataRowReceiptMaster("ReceiptID"), "No Bin Row(s) for Receipt " & dataRowReceiptMaster("DocketNumber"))
                    GoTo NextReceipt
                End If

                datEndOfMA = GetEndOFMAData(dataRowReceiptMaster("ReceiptID"), gobjSettings.DatabaseConnectionString, True)
                If datEndOfMA.Rows.Count > 0 Then
                    dsAllData.Tables.Add(datEndOfMA)
                Else
                    htReport.Add(dataRowReceiptMaster("ReceiptID"), "No Receipt Row(s) for Receipt " & dataRowReceiptMaster("DocketNumber"))
                    GoTo NextReceipt
                End If

                dtStart = Now
                bAllowDuplicateUploads = False
                Dim arBins As Array
                Dim bHasBeenSorted As Boolean
Start:
                arBins = gobjTelroVikWeb.ReceiptBins(szErrorMessage, dsAllData, gobjSettings.CurrentAppUserID, bAllowDuplicateUploads, gobjSettings.CurrentProduceID)
                If szErrorMessage.Length > 0 Then
                    bHasBeenSorted = False
                    If Mid(szErrorMessage, 1, 2) = "**" Then
                        Windows.Forms.Cursor.Current = Cursors.Default
                        Dim szMessageBoxArray() As String = Split(szErrorMessage, "|")
                        Dim szValue As String
                        If MsgBox(szMessageBoxArray(0), MsgBoxStyle.YesNo, "Existing Load") = MsgBoxResult.Yes Then
                            szValue = InputBox("Please enter the new Expected Quantity." & vbCrLf & "The original load had " & szMessageBoxArray(1) & vbCrLf & " bins." & vbCrLf & "This load has " & datBin.Rows.Count & " bins.", "Modify Expected Quantity", CInt(szMessageBoxArray(1) + datBin.Rows.Count))
                            If IsNumeric(szValue) Then
                                dsAllData.Tables("Receipt").Rows(0).Item("ExpectedBins") = szValue
                                bHasBeenSorted = objAccessMyData.ExecuteNonQuery("UPDATE Receipt SET ExpectedBins =" & CInt(szValue) & " WHERE DocketNumber ='" & Replace(dataRowReceiptMaster("DocketNumber").ToString, "'", "''") & "'", szErrorMessage)
                                bAllowDuplicateUploads = True
                            Else
                                szErrorMessage = "Docket " & dataRowReceiptMaster("DocketNumber").ToString & " exists."
                            End If

                        Else
                            szValue = InputBox("Please enter the new Docket Number", "Enter Docket Number", dataRowReceiptMaster("DocketNumber").ToString)

                            If szValue.Length > 0 Then
                                Dim szOldDocketNumber As String = dataRowReceiptMaster("DocketNumber").ToString
                                dsAllData.Tables("Receipt").Rows(0).Item("DocketNumber") = szValue

                                dataRowReceiptMaster("DocketNumber") = szValue

                                bHasBeenSorted = objAccessMyData.ExecuteNonQuery("UPDATE Receipt SET DocketNumber = '" & Replace(szValue, "'", "''") & "' WHERE DocketNumber ='" & Replace(szOldDocketNumber, "'", "''") & "'", szErrorMessage)
                            Else
                                szErrorMessage = "Docket " & dataRowReceiptMaster("DocketNumber").ToString & " exists."
                            End If
                        End If

                        If bHasBeenSorted Then
                            dsAllData.Tables("Receipt").AcceptChanges()
                            szErrorMessage = ""
                            Windows.Forms.Cursor.Current = Cursors.WaitCursor

                            GoTo Start
                        End If
                    End If
                    szErrorMessage = Replace(szErrorMessage, "CRLF", vbCrLf)
                    objTimeTaken = dtStart - Now
                    If gobjSettings.BinReceiptExtraLogging Then WriteToLog("", "", "Receipt failed to process by TelroVik, time taken :" & objTimeTaken.TotalSeconds.ToString & " seconds.", False, True)
                    htReport.Add(dataRowReceiptMaster("ReceiptID"), "Docket " & dataRowReceiptMaster("DocketNumber") & vbCrLf & szErrorMessage)
                    If gobjSettings.BinReceiptExtraLogging Then WriteToLog("Send Receipt Error", "SendAllReceipts", szErrorMessage, True, False)
                Else
                    objTimeTaken = dtStart - Now
                    If gobjSettings.BinReceiptExtraLogging Then WriteToLog("", "", "Receipt processed by TelroVik, time taken :" & objTimeTaken.TotalSeconds.ToString & " seconds.", False, True)
                    htReport.Add(dataRowReceiptMaster("ReceiptID"), "Docket " & dataRowReceiptMaster("DocketNumber") & szProcessed)
                End If

                'Delete the bins returned by the server from the local database.
                For Each i As Object In arBins
                    szSQL = "DELETE FROM Bin WHERE BinNumber ='" & Replace(i.ToString, "'", "''") & "'"
                    If Not objAccessMyData.ExecuteNonQuery(szSQL, szErrorMessage) Then
                        htReport(dataRowReceiptMaster("ReceiptID")) = htReport(dataRowReceiptMaster("ReceiptID")) & vbCrLf & "Mobile RF Error :" & szErrorMessage
                    End If
                Next
                If arBins.Length = datBin.Rows.Count Then
                    szSQL = "DELETE FROM Receipt WHERE ReceiptID =" & dataRowReceiptMaster("ReceiptID")
                    If Not objAccessMyData.ExecuteNonQuery(szSQL, szErrorMessage) Then
                        htReport(dataRowReceiptMaster("ReceiptID")) = htReport(dataRowReceiptMaster("ReceiptID")) & vbCrLf & "Mobile RF Error :" & szErrorMessage
                    End If
                End If

NextReceipt:
                Try
                    datReceipt.DataSet.Reset()
                    datBin.DataSet.Reset()
                Catch ex As Exception
                End Try
                datReceipt.Rows.Clear()
                datBin.Rows.Clear()
                dsAllData.Tables.Clear()
                szErrorMessage = String.Empty

            Next dataRowReceiptMaster

            If htReport.Count > 0 Then
                szErrorMessage = String.Empty
                For Each szError As String In htReport.Values
                    szErrorMessage &= szError & "|"
                    bFailed = bFailed OrElse Not szError.EndsWith(szProcessed)
                Next
            End If

            If szErrorMessage.EndsWith("|") Then szErrorMessage = Mid(szErrorMessage, 1, Len(szErrorMessage) - 1)
            If bFailed Then Return False

            Return True

        Catch ex As Net.WebException
            WriteToLog("Send Receipt Web Exception", "SendAllReceipts", ex.Message, True, False)
            szErrorMessage = "SendAllReceipts.WebException :" & ex.Message
        Catch ex As Exception
            WriteToLog("Send Receipt Exception", "SendAllReceipts", ex.Message, True, False)
            szErrorMessage = "SendAllReceipts.Exception :" & ex.Message
        End Try

    End Function

End Module
