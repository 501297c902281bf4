Partial Public Module Common
    Public Function SaveMasterdata(ByRef tbl As DataTable, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String, Optional ByVal bUseType As Boolean = False) As Boolean
        Dim objAccessLocalData As DataAccess.AccessMyData = Nothing
        Dim szSQL As String = String.Empty

        Try
            objAccessLocalData = New DataAccess.AccessMyData(szDatabaseConnectionString)

            'Delete all existing masterdata.
            szSQL = "DELETE FROM " & tbl.TableName
            If Not objAccessLocalData.ExecuteNonQuery(szSQL, szErrorMessage) Then Return False
            RaiseEvent EventHasOccurred(EventType.MasterdataProgress, EventResult.Success, tbl.Rows.Count)
            For Each dr As DataRow In tbl.Rows
                Dim szDesc As String = CType(dr(tbl.Columns(1).ColumnName), String)
                If szDesc.Contains("'") Then
                    szDesc = Replace(szDesc, "'", "''")
                End If
                If dr(tbl.Columns(0).ColumnName) = -1 Then
                    Continue For
                End If
                If bUseType Then
                    szSQL = "INSERT INTO " & tbl.TableName & " (" & tbl.TableName & "ID,Description,Type) VALUES (" & SqlValue(dr(tbl.Columns(0).ColumnName)) & ",'" & szDesc & "'," & SqlValue(dr(tbl.Columns(2).ColumnName)) & ")"
                Else
                    szSQL = "INSERT INTO " & tbl.TableName & " (" & tbl.TableName & "ID,Description) VALUES (" & SqlValue(dr(tbl.Columns(0).ColumnName)) & ",'" & szDesc & "')"
                End If
                If tbl.TableName = "QCPin" Then
                    If Not IsNumeric(dr(tbl.Columns(2).ColumnName)) Then
                        Continue For
                    End If
                End If
                If Not objAccessLocalData.ExecuteNonQuery(szSQL, szErrorMessage) Then Return False
                'A material group brings its produce, which the start takes as CurrentProduceID.
                If tbl.TableName = "MaterialGroup" AndAlso tbl.Columns.Contains("ProduceID") Then
                    If Not ExecuteWithParameters(szDatabaseConnectionString, "UPDATE MaterialGroup SET ProduceID = @p0 WHERE MaterialGroupID = @p1", szErrorMessage, dr("ProduceID"), dr(tbl.Columns(0).ColumnName)) Then Return False
                End If
                RaiseEvent EventHasOccurred(EventType.MasterdataProgress, EventResult.Success, "")
            Next dr
            Return True

        Catch ex As Exception
            szErrorMessage = ": " & ex.Message & " for table " & tbl.TableName

        Finally
            If objAccessLocalData IsNot Nothing Then objAccessLocalData.Dispose()
        End Try

    End Function

    Public Function SaveSiteLocationMasterdata(ByRef tbl As DataTable, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String) As Boolean
        Dim objAccessLocalData As DataAccess.AccessMyData = Nothing
        Dim szSQL As String = String.Empty

        Try
            objAccessLocalData = New DataAccess.AccessMyData(szDatabaseConnectionString)

            'Delete all existing masterdata.
            szSQL = "DELETE FROM " & tbl.TableName
            If Not objAccessLocalData.ExecuteNonQuery(szSQL, szErrorMessage) Then Return False
            RaiseEvent EventHasOccurred(EventType.MasterdataProgress, EventResult.Success, tbl.Rows.Count)

            For Each dr As DataRow In tbl.Rows
                Select Case tbl.TableName

                    Case "Room"
                        szSQL = "INSERT INTO " & tbl.TableName & " (" & tbl.TableName & "ID,Description,ColMin,ColMax,ValidHeight,ProductionFacilityID) VALUES (" & SqlValue(dr("ID")) & ",'" & Replace(dr("Room Code").ToString, "'", "''") & "','" & Replace(dr("Column Min").ToString, "'", "''") & "','" & Replace(dr("Column Max").ToString, "'", "''") & "','" & Replace(dr("Valid Height").ToString, "'", "''") & "'," & SqlValue(dr("ProductionFacilityID")) & ")"
                    Case "Row"
                        szSQL = "INSERT INTO " & tbl.TableName & " (" & tbl.TableName & "ID,Description,RoomID) VALUES (" & SqlValue(dr(0)) & ",'" & Replace(dr(1).ToString, "'", "''") & "'," & SqlValue(dr(2)) & ")"
                End Select

                If Not objAccessLocalData.ExecuteNonQuery(szSQL, szErrorMessage) Then Return False
                RaiseEvent EventHasOccurred(EventType.MasterdataProgress, EventResult.Success, "")
            Next dr
            Return True
        Catch ex As Exception
            szErrorMessage = ":" & ex.Message

        Finally
            If objAccessLocalData IsNot Nothing Then objAccessLocalData.Dispose()
        End Try

    End Function

    Private Function SqlValue(ByVal value As Object) As String
        Dim szValue As String = value.ToString
        Dim dValue As Double
        If Double.TryParse(szValue, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, dValue) Then
            Return szValue
        End If
        Return "'" & Replace(szValue, "'", "''") & "'"
    End Function

End Module
