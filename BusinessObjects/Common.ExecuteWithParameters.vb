Partial Public Module Common

    ''' <summary>
    ''' Runs one statement whose values are the parameters @p0, @p1, ... in the order given.
    ''' </summary>
    Friend Function ExecuteWithParameters(ByVal szDatabaseConnectionString As String, ByVal szSQL As String, ByRef szErrorMessage As String, ByVal ParamArray arValues() As Object) As Boolean
        Try
            Using cnn As New System.Data.SQLite.SQLiteConnection(szDatabaseConnectionString)
                cnn.Open()
                Using cmd As New System.Data.SQLite.SQLiteCommand(szSQL, cnn)
                    For i As Integer = 0 To arValues.Length - 1
                        cmd.Parameters.AddWithValue("@p" & i, arValues(i))
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return True
        Catch ex As Exception
            szErrorMessage = "ExecuteWithParameters :" & ex.Message
            Return False
        End Try
    End Function

End Module
