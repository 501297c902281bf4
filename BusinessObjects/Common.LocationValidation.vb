Partial Public Module Common
    Public Function LocationValidation(ByVal nValidationMode As Validation, ByRef objLocation As Location, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean

        Dim sql As String = String.Empty
        Dim RoomRequired As Boolean = False
        Dim RowRequired As Boolean = False
        Dim ColRequired As Boolean = False
        Dim HeiRequired As Boolean = False

        Dim SQLTable As DataTable = Nothing
        Dim nMin As Integer = 0
        Dim nMax As Integer = 0
        Dim nID As Integer = 0
        Dim szValidHeight() As String = Nothing
        Dim szOriginalRoom As String = ""
        Dim szHeight As String = ""
        Dim bFound As Boolean = False

        Dim objAccessMyData As DataAccess.AccessMyData = Nothing

        Try
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)

            Select Case nValidationMode
                Case Validation.eRoom
                    RoomRequired = True
                Case Validation.eRoomRow
                    RoomRequired = True
                    RowRequired = True
                Case Validation.eRoomRowCol
                    RoomRequired = True
                    RowRequired = True
                    ColRequired = True
                Case Validation.eRoomRowColHei
                    RoomRequired = True
                    RowRequired = True
                    ColRequired = True
                    HeiRequired = True
                Case Validation.eRoomRowHei
                    RoomRequired = True
                    RowRequired = True
                    HeiRequired = True
                Case Validation.eAuto 'On Auto only the parts that were entered are validated.
                    With objLocation
                        If .Room.Length > 0 Then RoomRequired = True
                        If .Row.Length > 0 Then RowRequired = True
                        If .Col.Length > 0 Then ColRequired = True
                        If .Hei.Length > 0 Then HeiRequired = True
                    End With
            End Select
            szOriginalRoom = objLocation.Room
            If RoomRequired Then
                'First check if Room exists in masterdata.
                sql = "SELECT RoomID FROM Room WHERE Description ='" & Replace(objLocation.Room, "'", "''") & "'"
                If Not objAccessMyData.ExecuteScalar(sql, Nothing, nID, szErrorMessage) Then
                    If szErrorMessage.Length = 0 Then
                        szErrorMessage = "Room " & objLocation.Room & " does not exist."
                    End If
                    Return False
                End If
                If nID = 0 Then
                    szErrorMessage = "Room " & objLocation.Room & " does not exist."
                    Return False
                Else
                    objLocation.RoomID = nID
                End If
            End If

            If RowRequired Then
                'First check if Row exists in masterdata and belongs to the correct Room.
                sql = "SELECT RowID FROM Row WHERE Description ='" & Replace(objLocation.Row, "'", "''") & "' AND RoomID =" & objLocation.RoomID
                If Not objAccessMyData.ExecuteScalar(sql, Nothing, nID, szErrorMessage) Then
                    If szErrorMessage.Length = 0 Then
                        szErrorMessage = "Row " & objLocation.Row & " does not exist."
                    End If
                    Return False
                End If
                If nID = 0 Then
                    szErrorMessage = "Row " & objLocation.Row & " does not exist for Room " & szOriginalRoom
                    Return False
                Else
                    objLocation.RowID = nID
                End If
            End If

            If ColRequired Then
                'Make sure the dimenstions fall between the Room's min and Max
                SQLTable = New DataTable("Record")
                SQLTable.Columns.Add(New DataColumn("ColMin"))
                SQLTable.Columns.Add(New DataColumn("ColMax"))
                sql = "SELECT ColMin, ColMax FROM Room WHERE RoomID =" & objLocation.RoomID
                If Not objAccessMyData.OpenRecord(sql, SQLTable, szErrorMessage) Then
                    If szErrorMessage.Length = 0 Then
                        szErrorMessage = "Col " & objLocation.Col & " does not exist for Room " & szOriginalRoom
                    End If
                    Return False
                End If
                Dim objrow As DataRow
                For Each objrow In SQLTable.Rows
                    nMin = objrow("ColMin")
                    nMax = objrow("ColMax")
                Next
                If CInt(objLocation.Col) >= nMin And CInt(objLocation.Col) <= nMax Then
                Else
                    szErrorMessage = "Column " & objLocation.Col & " doesn't fall between " & nMin.ToString & " and " & nMax.ToString & "."

                    Return False
                End If
            End If

            If HeiRequired Then

                'Firstly what are the valid heights for this Room ?
                SQLTable = New DataTable("Record")
                SQLTable.Columns.Add(New DataColumn("ValidHeight"))

                sql = "SELECT ValidHeight FROM Room WHERE RoomID =" & objLocation.RoomID
                If Not objAccessMyData.OpenRecord(sql, SQLTable, szErrorMessage) Then
                    If szErrorMessage.Length = 0 Then
                        szErrorMessage = "No valid Height(s) found for Room " & szOriginalRoom
                    End If
                    Return False
                End If
                Dim objrow As DataRow
                For Each objrow In SQLTable.Rows
                    szHeight = objrow("ValidHeight")
                Next
                'Is this Hei OK against what is the masterdata for this room ?
                If szHeight.Contains(",") Then
                    Dim szItem As String
                    szValidHeight = Split(szHeight, ",")
                    For Each szItem In szValidHeight
                        If objLocation.Hei = szItem Then
                            bFound = True
                            Exit For
                        End If
                    Next
                Else
                    If objLocation.Hei = szHeight Then
                        bFound = True
                    End If
                End If
                If bFound = False Then
                    szErrorMessage = "Valid Height(s) for Room " & szOriginalRoom & " are " & szHeight
                    Return False
                End If

            End If

            Return True
        Catch ex As Exception
            szErrorMessage = "GetBatchedLocationCount :" & ex.Message
        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try
    End Function

End Module
