' Opens and prepares a local SQLite database and runs SQL against it. The shared methods each work
' through their own short-lived connection built from a connection string. DoesDatabaseExist makes
' sure the file exists and can be opened. CheckDatabaseStructure then creates missing tables,
' seeds a default user and adds newer columns, clearing some lookup tables when a column is first
' added. An instance instead holds one connection, opened in the constructor, which its query
' methods share until Dispose closes it; those methods report failure by returning False with a
' prefixed message in the ByRef error string rather than throwing.
Imports System.Data.SQLite
Imports System.IO

Public Class AccessMyData
    ''' <summary>
    ''' The one connection shared by every instance method; it is opened in the constructor and
    ''' released only by Dispose, and the query methods skip their work when it is not open.
    ''' </summary>
    Private mcnn As SQLiteConnection
#Region "Constructor"

#Region "dispose"
    ''' <summary>
    ''' The owner must call this when finished, because the constructor leaves the connection open.
    ''' It closes the connection only if it is still open, then disposes it and forces a garbage
    ''' collection. The class does not declare IDisposable, so a Using block will not call this.
    ''' </summary>
    Public Sub Dispose()
        If mcnn.State = ConnectionState.Open Then
            mcnn.Close()
        End If
        mcnn.Dispose()
        GC.Collect()
    End Sub
#End Region

    ''' <summary>
    ''' Opens the connection at once, so a new instance is ready for queries. Any failure, such as a
    ''' bad connection string, reaches the caller as an exception instead of an error string.
    ''' </summary>
    Sub New(ByVal szDatabaseConnection As String)
        Try
            mcnn = New SQLiteConnection()
            mcnn.ConnectionString = szDatabaseConnection
            mcnn.Open()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "Class Methods"

    ''' <summary>
    ''' Creates the database file when it is missing and then proves that it can be opened. Returns
    ''' True only when the test open succeeds; otherwise it returns False, the Boolean default, with
    ''' a prefixed message in szErrorMessage.
    ''' </summary>
    Shared Function DoesDatabaseExist(ByVal szDatabasePath As String, ByVal szDatabaseConnection As String, ByRef szErrorMessage As String) As Boolean

        Dim cnn As SQLiteConnection = Nothing
        Dim cmd As SQLiteCommand = Nothing

        cnn = Nothing
        '-- get the interop library

        Try

            ' Paths start at the device root. The SQLite interop library is copied there from the
            ' install folder, when the install folder has it and it is not already present.
            If Not File.Exists("\SQLite.Interop.066.DLL") AndAlso File.Exists("\Program Files\TelroVikMobile\SQLite.Interop.066.DLL") Then
                ' File.Copy does not overwrite here, and the Exists check above keeps it from
                ' throwing on an existing target.
                File.Copy("\Program Files\TelroVikMobile\SQLite.Interop.066.DLL", "\SQLite.Interop.066.DLL")
            End If


            If Not File.Exists(szDatabasePath) Then
                ' File.Create returns an open stream. Closing it at once releases the handle, so
                ' the open below can use the zero-length file, which SQLite treats as an empty
                ' database.
                File.Create(szDatabasePath).Close()
            End If
            GC.Collect()
            '-- checking open database
            cnn = New SQLiteConnection()
            cnn.ConnectionString = szDatabaseConnection
            '-- test connection to database
            cnn.Open()
            ' The Finally block still closes and disposes the test connection after this value is
            ' returned.
            Return True

        Catch ex As IOException
            ' IO failures from the copy or the file creation get their own prefix. Any other
            ' failure, including a failed open, goes to the general handler.
            szErrorMessage = "IO Exception :" & ex.Message
        Catch ex As Exception
            szErrorMessage = "DoesDatabaseExist :" & ex.Message
        Finally
            If cnn IsNot Nothing Then
                cnn.Close()
                cnn.Dispose()
                cnn = Nothing
            End If
        End Try

    End Function

    ''' <summary>
    ''' Runs each step in order and stops at the first failure, returning False with that step's
    ''' message. Tables are created only when absent, so an existing table keeps its old columns.
    ''' Later columns are therefore added through HandleColumnAdditions, and its result decides
    ''' whether some lookup tables are emptied.
    ''' </summary>
    Shared Function CheckDatabaseStructure(ByVal szDatabaseConnection As String, ByRef szErrorMessage As String) As Boolean
        Dim szQuery As String = String.Empty
        Try
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "User", "(UserID INTEGER PRIMARY KEY ASC, Username STRING, Password STRING, AppUserID INTEGER)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "SystemSetting", "(SystemSettingID INTEGER PRIMARY KEY ASC, Description STRING, Value STRING)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "Receipt", "(ReceiptID INTEGER PRIMARY KEY ASC, SiteID INTEGER, TruckingCompanyID INTEGER, DocketNumber STRING,Comments STRING, ReceiptDateTime STRING, ExpectedBins INTEGER, LastLoad INTEGER DEFAULT 0, ProblemLoad INTEGER DEFAULT 0)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "Bin", "(BinID INTEGER PRIMARY KEY ASC, ReceiptID INTEGER, BinLotID INTEGER, BinNumber STRING, BinTypeID INTEGER, PickingGangID INTEGER, PickDate STRING, LocationID INTEGER, RoomID INTEGER DEFAULT -1, RowID INTEGER DEFAULT -1, EndOfMA INTEGER DEFAULT 0, ProductionAreaID INTEGER DEFAULT -1)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "TruckCompany", "(TruckCompanyID INTEGER, Description STRING)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "PickGang", "(PickGangID INTEGER, Description STRING)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "TargetLocation", "(TargetLocationID INTEGER, Description STRING)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "BinType", "(BinTypeID INTEGER, Description STRING)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "BatchedLocation", "(BatchedLocationID INTEGER PRIMARY KEY ASC, Room VARCHAR, Row VARCHAR, Col VARCHAR, Hei VARCHAR, Item VARCHAR, AppUserID INTEGER, DateTime VARCHAR, RoomID INTEGER, RowID INTEGER, DeviceName VARCHAR)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "Site", "(SiteID INTEGER , Description STRING)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "BinLot", "(BinLotID INTEGER , Description STRING)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "Room", "(RoomID INTEGER , Description VARCHAR, ColMin INTEGER, ColMax INTEGER, ValidHeight VARCHAR)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "Row", "(RowID INTEGER ,Description VARCHAR, RoomID INTEGER)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "TransferBin", "(TransferBinID INTEGER PRIMARY KEY ASC, DocketNumber STRING, SiteID INTEGER, ToSiteID INTEGER, TruckCompanyID INTEGER, BinNumber STRING, ScanDate STRING, TransferType STRING, ExpectedQuantity STRING DEFAULT '')", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "ProductionFacility", "(ProductionFacilityID INTEGER, Description STRING)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "ThirdParties", "(ThirdPartiesID INTEGER, Description STRING)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "MarketHold", "(MarketHoldID INTEGER, Description STRING)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "Defect", "(DefectID INTEGER, Description STRING, Type INTEGER)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "SampleSize", "(SampleSizeID INTEGER, Description STRING, Type INTEGER)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "QCPin", "(QCPinID INTEGER, Description STRING, Type INTEGER)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "ConditionCheckHeader", "(ConditionCheckHeaderID INTEGER PRIMARY KEY ASC, ReferenceNumber String DEFAULT '', PalletNumber STRING, QCPin STRING DEFAULT '', QCPinID INTEGER DEFAULT -1, Grower STRING, PackRun STRING, MatArea VARCHAR, DonorPallet STRING DEFAULT '', DonorGrower STRING DEFAULT '', DonorPackRun STRING DEFAULT '', DonorMatArea STRING DEFAULT '', ResultIsPass INTEGER DEFAULT -1, SampleSizeID INTEGER DEFAULT -1, SampleSize INTEGER DEFAULT -1, IsZespri INTEGER DEFAULT 0, MarketHold STRING DEFAULT 'NONE', SourceMaterialString STRING DEFAULT '', DonorMaterialString STRING DEFAULT '')", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "ConditionCheckDefect", "(ConditionCheckDefectID INTEGER PRIMARY KEY ASC, DefectID INTEGER, Description STRING, DefectQty INTEGER)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "Grower", "(GrowerID INTEGER, Description STRING)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "MaterialGroup", "(MaterialGroupID INTEGER, Description STRING)", szErrorMessage) Then
                Return False
            End If
            ' ProductionAreaID is declared without a type, which SQLite accepts, so that column
            ' stores values as given.
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "ProductionArea", "(ProductionAreaID , Description STRING, Type INTEGER)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "BinRecieptRoom", "(RoomID INTEGER , Description VARCHAR)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "BinRecieptRow", "(RowID INTEGER ,Description VARCHAR, RoomID INTEGER)", szErrorMessage) Then
                Return False
            End If
            If Not CheckIfTableExistsAndCreateIfNeeded(szDatabaseConnection, "BinReceiptDefaults", "(BinReceiptDefaultsID INTEGER PRIMARY KEY ASC, MaterialGroupID INTEGER, ProductionFacilityID INTEGER, TruckingCompanyID INTEGER, PickingGangID INTEGER, PalletTypeID INTEGER, RoomID INTEGER, RowID INTEGER)", szErrorMessage) Then
                Return False
            End If
            ' Runs after the User table is ensured above, since it reads from and inserts into
            ' that table.
            If Not InsertTorvoviaPowerUserIfNeeded(szDatabaseConnection, szErrorMessage) Then
                Return False
            End If
            ' HandleColumnAdditions sets this flag on every call. It ends False when the ALTER
            ' succeeded, meaning the column was just added, and True when SQLite reported a
            ' duplicate column. So "Not bIsNewColumn" below means the column was newly added.
            Dim bIsNewColumn As Boolean = False
            If Not HandleColumnAdditions(szDatabaseConnection, "MaterialGroup", "Colour", "STRING", "0", szErrorMessage, bIsNewColumn) Then
                Return False
            End If
            bIsNewColumn = False
            If Not HandleColumnAdditions(szDatabaseConnection, "MaterialGroup", "PalletTypeID", "INTEGER", "-1", szErrorMessage, bIsNewColumn) Then
                Return False
            End If
            ' The flag is not reset here, but HandleColumnAdditions clears it on entry. After this
            ' call it reflects only ProduceID, so the Colour and PalletTypeID results do not reach
            ' the check below.
            If Not HandleColumnAdditions(szDatabaseConnection, "MaterialGroup", "ProduceID", "INTEGER", "-1", szErrorMessage, bIsNewColumn) Then
                Return False
            End If
            '-- delete the data
            If Not bIsNewColumn Then
                ' When ProduceID was just added, every MaterialGroup row is removed. Each delete
                ' uses its own instance and connection, which is disposed on both the success and
                ' failure paths.
                Dim tblData As AccessMyData = Nothing

                szQuery = "DELETE FROM MaterialGroup"
                tblData = New AccessMyData(szDatabaseConnection)
                If Not tblData.ExecuteNonQuery(szQuery, szErrorMessage) Then
                    tblData.Dispose()
                    Return False
                End If
                tblData.Dispose()
            End If
            bIsNewColumn = False
            If Not HandleColumnAdditions(szDatabaseConnection, "Room", "ProductionFacilityID", "INTEGER", "-1", szErrorMessage, bIsNewColumn) Then
                Return False
            End If
            '-- delete the data
            If Not bIsNewColumn Then
                ' When Room.ProductionFacilityID was just added, both PickGang and Room are
                ' emptied.
                Dim tblData As AccessMyData = Nothing

                szQuery = "DELETE FROM PickGang"
                tblData = New AccessMyData(szDatabaseConnection)
                If Not tblData.ExecuteNonQuery(szQuery, szErrorMessage) Then
                    tblData.Dispose()
                    Return False
                End If
                tblData.Dispose()

                szQuery = "DELETE FROM Room"
                tblData = New AccessMyData(szDatabaseConnection)
                If Not tblData.ExecuteNonQuery(szQuery, szErrorMessage) Then
                    tblData.Dispose()
                    Return False
                End If
                tblData.Dispose()
            End If
            bIsNewColumn = False
            If Not HandleColumnAdditions(szDatabaseConnection, "MaterialGroup", "PickGangID", "INTEGER", "-1", szErrorMessage, bIsNewColumn) Then
                Return False
            End If
            If Not HandleColumnAdditions(szDatabaseConnection, "MaterialGroup", "TruckCompanyID", "INTEGER", "-1", szErrorMessage, bIsNewColumn) Then
                Return False
            End If
            ' Saves the result of this first pass, which again reflects only TruckCompanyID,
            ' because the repeated calls below overwrite bIsNewColumn.
            Dim bMaterialGroupColumnsExist As Boolean = bIsNewColumn
            '-- delete the data
            If Not bIsNewColumn Then
                ' Clears BinType, PickGang and TruckCompany when TruckCompanyID was just added.
                ' SQLite table names are case-insensitive, so TruckCOmpany matches the
                ' TruckCompany table.
                Dim tblData As AccessMyData = Nothing

                szQuery = "DELETE FROM BinType"
                tblData = New AccessMyData(szDatabaseConnection)
                If Not tblData.ExecuteNonQuery(szQuery, szErrorMessage) Then
                    tblData.Dispose()
                    Return False
                End If
                tblData.Dispose()

                szQuery = "DELETE FROM PickGang"
                tblData = New AccessMyData(szDatabaseConnection)
                If Not tblData.ExecuteNonQuery(szQuery, szErrorMessage) Then
                    tblData.Dispose()
                    Return False
                End If
                tblData.Dispose()
                szQuery = "DELETE FROM TruckCOmpany"
                tblData = New AccessMyData(szDatabaseConnection)
                If Not tblData.ExecuteNonQuery(szQuery, szErrorMessage) Then
                    tblData.Dispose()
                    Return False
                End If
                tblData.Dispose()
            End If

            bIsNewColumn = False
            ' Repeats the two column checks. They are reached only after the same additions
            ' succeeded above, so each now reports a duplicate column, adds nothing and leaves the
            ' flag True.
            If Not HandleColumnAdditions(szDatabaseConnection, "MaterialGroup", "PickGangID", "INTEGER", "-1", szErrorMessage, bIsNewColumn) Then
                Return False
            End If
            If Not HandleColumnAdditions(szDatabaseConnection, "MaterialGroup", "TruckCompanyID", "INTEGER", "-1", szErrorMessage, bIsNewColumn) Then
                Return False
            End If
            '-- delete the data
            If Not bMaterialGroupColumnsExist Then
                ' Uses the saved flag rather than bIsNewColumn, so MaterialGroup is emptied in the
                ' same run that first added TruckCompanyID.
                Dim tblData As AccessMyData = Nothing

                szQuery = "DELETE FROM MaterialGroup"
                tblData = New AccessMyData(szDatabaseConnection)
                If Not tblData.ExecuteNonQuery(szQuery, szErrorMessage) Then
                    tblData.Dispose()
                    Return False
                End If
                tblData.Dispose()
            End If

            bIsNewColumn = False
            ' The temperature columns are only added, and nothing is deleted whatever the flag
            ' says. Existing rows read the default 0 for each new column.
            If Not HandleColumnAdditions(szDatabaseConnection, "Bin", "Temperature", "DECIMAL", "0", szErrorMessage, bIsNewColumn) Then
                Return False
            End If

            bIsNewColumn = False
            If Not HandleColumnAdditions(szDatabaseConnection, "Receipt", "TempMin", "DECIMAL", "0", szErrorMessage, bIsNewColumn) Then
                Return False
            End If
            bIsNewColumn = False
            If Not HandleColumnAdditions(szDatabaseConnection, "Receipt", "TempMax", "DECIMAL", "0", szErrorMessage, bIsNewColumn) Then
                Return False
            End If
            bIsNewColumn = False
            If Not HandleColumnAdditions(szDatabaseConnection, "Receipt", "TempAvg", "DECIMAL", "0", szErrorMessage, bIsNewColumn) Then
                Return False
            End If
            Return True
        Catch ex As Exception
            ' After this message is set the function returns False, the Boolean default.
            szErrorMessage = "CheckDatabaseStructure :" & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Adds a column by trying ALTER TABLE ... ADD COLUMN with the given type and default, and
    ''' treats SQLite's duplicate-column error as success. For example, Bin, Temperature, DECIMAL, 0
    ''' gives ALTER TABLE Bin ADD COLUMN Temperature DECIMAL DEFAULT 0. szValue is inserted exactly
    ''' as written, so a text default must carry its own quotes. Any other error returns False with
    ''' the message.
    ''' </summary>
    Private Shared Function HandleColumnAdditions(ByVal szDatabaseConnection As String, _
                                      ByVal szTable As String, _
                                      ByVal szColumn As String, _
                                      ByVal szType As String, _
                                      ByVal szValue As String, _
                                      ByRef szErrorMessage As String, _
                                      ByRef bColumnExists As Boolean) As Boolean
        Dim cnn As SQLiteConnection = Nothing       '-- connection
        Try
            ' Cleared first so that a caller's earlier value never survives this call.
            bColumnExists = False
            cnn = New SQLiteConnection()
            cnn.ConnectionString = szDatabaseConnection
            cnn.Open()
            Dim cmd As SQLiteCommand

            cmd = New SQLiteCommand(cnn)
            cmd = New SQLiteCommand(cnn)
            cmd.CommandText = "ALTER TABLE " & szTable & " ADD COLUMN " & szColumn & " " & szType & " DEFAULT " & szValue
            ' ExecuteScalar is used here only to run the statement; ALTER TABLE returns no row.
            cmd.ExecuteScalar()
            Return True
        Catch ex As Exception
            ' Relies on the wording of SQLite's error for an existing column. Any other message
            ' counts as a failure.
            If ex.Message.Contains("duplicate column") Then
                bColumnExists = True
                Return True
            End If
            szErrorMessage = "TableExists :" & ex.Message
        Finally
            ' The connection is closed and disposed only if it reached Open; the value already
            ' chosen by Return is kept.
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
                cnn.Dispose()
                cnn = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Looks the name up in sqlite_master and runs CREATE TABLE with the name and szSQL only when
    ''' no row matches. The lookup matches any schema object with that name, so an index or view of
    ''' the same name also prevents creation. szSQL must be the parenthesised column list, as every
    ''' caller passes. Any error returns False with the message.
    ''' </summary>
    Private Shared Function CheckIfTableExistsAndCreateIfNeeded(ByVal szDatabaseConnection As String, _
                                            ByVal szTablename As String, _
                                            ByVal szSQL As String, _
                                            ByRef szErrorMessage As String) As Boolean
        Dim cnn As SQLiteConnection = Nothing       '-- connection
        Try
            '-- so check the table exists and create it if it does not
            cnn = New SQLiteConnection()
            cnn.ConnectionString = szDatabaseConnection
            cnn.Open()
            Dim drResult As SQLiteDataReader
            Dim cmd As SQLiteCommand
            cmd = New SQLiteCommand(cnn)
            cmd.CommandText = "SELECT name FROM sqlite_master WHERE name= @name"
            ' The name is bound as a parameter in this lookup but concatenated into the CREATE
            ' statement, so it must be a plain identifier.
            cmd.Parameters.AddWithValue("@name", szTablename)
            drResult = cmd.ExecuteReader()
            ' HasRows is checked without calling Read. The reader stays open while CREATE runs on
            ' the same connection and is closed afterwards.
            If Not drResult.HasRows Then
                cmd = New SQLiteCommand(cnn)
                cmd.CommandText = "CREATE TABLE " & szTablename & " " & szSQL
                cmd.ExecuteScalar()
            End If
            drResult.Close()
            Return True
        Catch ex As Exception
            szErrorMessage = "TableExists :" & ex.Message
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
                cnn.Dispose()
                cnn = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Looks for the fixed user named in the query and inserts it with AppUserID 1 when it is
    ''' absent. Any error returns False with the message.
    ''' </summary>
    Private Shared Function InsertTorvoviaPowerUserIfNeeded(ByVal szDatabaseConnection As String, _
                                            ByRef szErrorMessage As String) As Boolean
        Dim cnn As SQLiteConnection = Nothing       '-- connection
        Dim nID As Integer = -1
        Try
            cnn = New SQLiteConnection()
            cnn.ConnectionString = szDatabaseConnection
            cnn.Open()
            Dim cmd As SQLiteCommand
            cmd = New SQLiteCommand(cnn)
            cmd.CommandText = "SELECT * FROM User WHERE Username ='torvovia'"
            ' SELECT * puts UserID in the first column. When no row matches, ExecuteScalar gives
            ' Nothing, which converts to 0 in the Integer, so 0 here means the user is absent.
            nID = cmd.ExecuteScalar()
            If nID <> 0 Then
                Return True
            End If
            ' Reuses the same command object, and UserID is left for SQLite to assign.
            cmd.CommandText = "INSERT INTO USER (Username,Password,AppUserID) VALUES ('torvovia','PASSWORD_PLACEHOLDER',1)"
            nID = cmd.ExecuteScalar()
            Return True
        Catch ex As Exception
            szErrorMessage = "InsertTorvoviaPowerUserIfNeeded :" & ex.Message
        Finally
            If cnn.State = ConnectionState.Open Then
                cnn.Close()
                cnn.Dispose()
                cnn = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Runs szSQL on the shared connection and puts the first column of the first row into nID, so
    ''' szSQL should select a count or an ID. Returns False when that value is 0 or when no row
    ''' comes back, since Nothing converts to 0. If the connection is not open, the query is
    ''' skipped, nID becomes -1 and the result is True.
    ''' </summary>
    Function DoesThisRecordExist(ByVal szSQL As String, ByRef nID As Integer, ByRef szErrorMessage As String) As Boolean
        Dim cmd As SQLiteCommand = Nothing
        Dim cnn As SQLiteConnection = Nothing
        Dim nCount As Integer = -1
        Try
            If mcnn.State = ConnectionState.Open Then
                cmd = New SQLiteCommand(mcnn)
                cmd.CommandText = szSQL
                nCount = cmd.ExecuteScalar

            End If
            nID = nCount
            If nCount = 0 Then
                Return False
            End If
            Return True
        Catch ex As Exception
            szErrorMessage = "DoesThisRecordExist :" & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Copies every result row into dat, which must already define its columns. Each DataTable
    ''' column is filled from the reader column with the same name, so a name missing from the
    ''' result raises an error and the method returns False. Rows are added to whatever dat already
    ''' holds. A query with no rows returns False, and a closed connection returns True with nothing
    ''' added.
    ''' </summary>
    Function OpenRecord(ByVal szSQL As String, ByRef dat As DataTable, ByRef szErrorMessage As String) As Boolean
        Dim cmd As SQLiteCommand = Nothing
        Dim dr As SQLiteDataReader = Nothing
        Dim row As DataRow = Nothing
        Try
            If mcnn.State = ConnectionState.Open Then
                cmd = New SQLiteCommand(mcnn)
                cmd.CommandText = szSQL
                dr = cmd.ExecuteReader
                If dr.HasRows Then
                    While dr.Read
                        row = dat.NewRow
                        For i As Integer = 0 To (dat.Columns.Count - 1) Step 1
                            row(dat.Columns(i).ColumnName) = dr(dat.Columns(i).ColumnName)
                        Next
                        dat.Rows.Add(row)
                    End While
                Else
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            szErrorMessage = "OpenRecord : " & ex.Message
        Finally
            ' The reader is closed on every path, including the early Return False for an empty
            ' result.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then
                dr.Close()
                dr.Dispose()
                dr = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' Runs szSQL and stores its first value in nReturn. When szTableName is given, nReturn is
    ''' replaced by last_insert_rowid() of the shared connection, so an INSERT followed by this call
    ''' yields the new row's ID. The FROM clause repeats that same value once per table row, and
    ''' ExecuteScalar keeps the first. Pass Nothing to keep the statement's own result. A closed
    ''' connection skips both steps and still returns True.
    ''' </summary>
    Function ExecuteScalar(ByVal szSQL As String, ByVal szTableName As String, ByRef nReturn As Integer, ByRef szErrorMessage As String) As Boolean
        Dim cmd As SQLiteCommand = Nothing
        Dim cnn As SQLiteConnection = Nothing
        Try
            If mcnn.State = ConnectionState.Open Then
                cmd = New SQLiteCommand(mcnn)
                cmd.CommandText = szSQL
                ' A statement that returns no row, such as an INSERT, gives Nothing here, which
                ' becomes 0.
                nReturn = cmd.ExecuteScalar
                If szTableName IsNot Nothing Then
                    cmd.CommandText = "SELECT last_insert_rowid() AS ID" & " FROM " & szTableName
                    nReturn = cmd.ExecuteScalar
                End If
            End If
            Return True
        Catch ex As Exception
            szErrorMessage = "ExecuteScalar :" & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Runs a statement that returns no result on the shared connection; CheckDatabaseStructure
    ''' uses it for its DELETEs. Returns True even when the connection is closed and nothing ran,
    ''' and returns False with the message on an error.
    ''' </summary>
    Function ExecuteNonQuery(ByVal szSQL As String, ByRef szErrorMessage As String) As Boolean
        Try
            If mcnn.State = ConnectionState.Open Then
                Dim cmd As SQLiteCommand = New SQLiteCommand(mcnn)
                cmd.CommandText = szSQL
                cmd.ExecuteNonQuery()
            End If
            Return True
        Catch ex As Exception
            szErrorMessage = "SaveRecord : " & ex.Message
        End Try
    End Function
#End Region

End Class
