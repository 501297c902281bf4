Imports System.Windows.Forms

Partial Public Module Common

    Public Sub SetupAutoRF()
        Dim objCallback As New Threading.TimerCallback(AddressOf RFSend)
        Try
            gobjRFSend = New Threading.Timer(objCallback, Nothing, gobjSettings.AutoRFSendFrequency * 1000, gobjSettings.AutoRFSendFrequency * 1000)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub UnSetupAutoRF()
        If gobjRFSend Is Nothing Then Exit Sub
        gobjRFSend.Change(-1, -1)
        gobjRFSend.Dispose()
        gobjRFSend = Nothing
    End Sub

    Public Sub RFSend()
        Dim szErrorMessage As String = ""
        Try
            If Not SendAllLocations(gobjSettings.DatabaseConnectionString, szErrorMessage) Then
                If szErrorMessage.Length > 0 Then
                    AnEventHasOccurred(EventType.LocationSent, EventResult.Failure, szErrorMessage)
                End If
            Else
                AnEventHasOccurred(EventType.LocationSent, EventResult.Success, "")
            End If

        Catch ex As Exception

        End Try
    End Sub

    ' * Function    : SendAllLocations
    ' *
    ' * Description : This function will send all stored locations to the server
    '                 then it will delete them from the sqllite database.
    ' *
    Public Function SendAllLocations(ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim dat As DataTable
        Dim szMessage As String
        Dim szSQL As String = String.Empty
        Dim szData As String

        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)

            'Send each record from the batchedlocation table.
            dat = New DataTable("Locations")
            dat.Columns.Add("ItemNumber")
            dat.Columns.Add("LocationRoomID")
            dat.Columns.Add("LocationRowID")
            dat.Columns.Add("Height")
            dat.Columns.Add("Column")
            dat.Columns.Add("AppUserID")
            dat.Columns.Add("LocationDateTime")
            dat.Columns.Add("DeviceName")
            dat.Columns.Add("Room")
            dat.Columns.Add("Row")

            szSQL = "SELECT Item as ItemNumber, RoomID as LocationRoomID, RowID as LocationRowID, Hei as Height, Col as [Column], AppUserID, DateTime as LocationDateTime, DeviceName, Room, Row FROM BatchedLocation"
            If Not objAccessMyData.OpenRecord(szSQL, dat, szErrorMessage) Then
                If szErrorMessage.Length > 0 Then Return False
            End If
            'Tried to perform this using the SP and a Transaction with no luck.

            dat.Columns.Add("ErrorMessage")
            If dat.Rows.Count > 0 Then
                szData = String.Empty
                If Not gobjTelroVikWeb.SetInventoryLocation(dat, szErrorMessage, gobjSettings.CurrentAppUserID, gobjSettings.CurrentMaterialGroupID, szData) Then
                    Return False
                End If
                Dim szErrorResults() As String = Split(szData, ",")

                For Each szMessage In szErrorResults
                    Dim szParts() As String = Split(szMessage, "-")
                    Select Case szParts(1)
                        Case "Y"
                            szSQL = "DELETE FROM BatchedLocation WHERE Item ='" & Replace(szParts(0), "'", "''") & "'"
                            If Not objAccessMyData.ExecuteNonQuery(szSQL, szErrorMessage) Then Return False
                        Case Else
                            Dim drRows() As DataRow = dat.Select("ItemNumber = '" & Replace(szParts(0), "'", "''") & "'")
                            For Each dr As DataRow In drRows
                                dr("ErrorMessage") = szParts(1)
                                dat.AcceptChanges()
                                szErrorMessage &= szParts(1) & vbCrLf
                            Next
                    End Select
                Next
            Else
                Return False
            End If

            If szErrorMessage.Length > 0 Then Return False

            Return True
        Catch ex As Exception
            szErrorMessage = "SendAllLocations :" & ex.Message
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try
    End Function

End Module
