Imports System.Data.SQLite
Imports DataAccess

Public Class DatabaseStructureTests

    Private Shared Function TableNames(szConnection As String) As List(Of String)
        Dim lst As New List(Of String)
        Using cnn As New SQLiteConnection(szConnection)
            cnn.Open()
            Using cmd As New SQLiteCommand("SELECT name FROM sqlite_master WHERE type='table'", cnn)
                Using dr = cmd.ExecuteReader()
                    While dr.Read()
                        lst.Add(dr.GetString(0))
                    End While
                End Using
            End Using
        End Using
        Return lst
    End Function

    <Fact>
    Public Sub NewDatabaseGetsTheSchemaAndASecondRunCanWrite()
        Dim szPath As String = Path.Combine(Path.GetTempPath(), "schema_" & Guid.NewGuid().ToString("N") & ".s3db")
        Dim szConnection As String = "Data Source=" & szPath
        Dim szError As String = ""
        Try
            Assert.True(AccessMyData.DoesDatabaseExist(szPath, szConnection, szError), szError)
            Assert.True(AccessMyData.CheckDatabaseStructure(szConnection, szError), szError)
            Dim lstTables = TableNames(szConnection)
            For Each szTable In {"User", "SystemSetting", "Receipt", "Bin", "BatchedLocation", "Room", "Row", "TransferBin",
                                 "ConditionCheckHeader", "ConditionCheckDefect", "MaterialGroup", "BinReceiptDefaults", "QCPin"}
                Assert.Contains(szTable, lstTables)
            Next

            ' a second start against the same file, then a write through the class
            Assert.True(AccessMyData.DoesDatabaseExist(szPath, szConnection, szError), szError)
            Assert.True(AccessMyData.CheckDatabaseStructure(szConnection, szError), szError)
            Dim objData As New AccessMyData(szConnection)
            Try
                Assert.True(objData.ExecuteNonQuery("INSERT INTO SystemSetting (Description, Value) VALUES ('Probe','1')", szError), szError)
                Dim nCount As Integer = 0
                Assert.True(objData.DoesThisRecordExist("SELECT COUNT(*) FROM User WHERE Username='torvovia'", nCount, szError), szError)
                ' a material group table from before the pick gang and truck company columns
                Assert.True(objData.ExecuteNonQuery("DROP TABLE MaterialGroup", szError), szError)
                Assert.True(objData.ExecuteNonQuery("CREATE TABLE MaterialGroup (MaterialGroupID INTEGER, Description STRING, Colour STRING, PalletTypeID INTEGER, ProduceID INTEGER)", szError), szError)
                Assert.True(objData.ExecuteNonQuery("INSERT INTO MaterialGroup (MaterialGroupID, Description) VALUES (1, 'Kiwifruit')", szError), szError)
            Finally
                objData.Dispose()
            End Try
            ' is upgraded and its rows, which lack those defaults, deleted
            Assert.True(AccessMyData.CheckDatabaseStructure(szConnection, szError), szError)
            objData = New AccessMyData(szConnection)
            Try
                Dim nCount As Integer = -1
                objData.DoesThisRecordExist("SELECT COUNT(*) FROM MaterialGroup", nCount, szError)
                Assert.Equal(0, nCount)
            Finally
                objData.Dispose()
            End Try
        Finally
            SQLiteConnection.ClearAllPools()
            File.Delete(szPath)
        End Try
    End Sub

End Class
