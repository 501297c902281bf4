''' <summary>
''' Holds one bin's identifiers and writes or removes its row in the Bin table through
''' DataAccess.AccessMyData. Callers set the properties first, then call SaveBin or DeleteBin. Each
''' call builds its own data access object from the connection string given to the constructor and
''' disposes it in Finally, so no connection outlives a call. SaveBin inserts when bOkToUpdate is
''' False, after checking that the BinNumber is not already stored, and updates the row matched by
''' BinNumber when it is True. Both methods report through a Boolean result plus a ByRef error
''' message.
''' </summary>
Public Class Bin

#Region "Declarations"
    ''' <summary>
    ''' Set only by the constructor; every save or delete opens a fresh connection from it.
    ''' </summary>
    Private mszDatabaseConnection As String = ""     'holds the connection string for the database
    ''' <summary>
    ''' Built in the constructor with every column typed as String, including the ID columns.
    ''' </summary>
    Private mdatBin As DataTable                     'holds one record for each Row in in the grid.

    Private mnBinID As Integer
    Private mnReceiptID As Integer
    Private mszBinNumber As String
    Private mnPickGangID As Integer
    ''' <summary>
    ''' Written to the PickDate column as text in dd/MM/yyyy form, so the database must read day
    ''' before month.
    ''' </summary>
    Private mdHarvestDate As Date
    Private mnBinTypeID As Integer
    Private mnBinLotID As Integer
    Private mnLocationID As Integer
    Private mnRoomID As Integer
    Private mnRowID As Integer
    Private mnProductionAreaID As Integer

#End Region

#Region "Properties"
    ''' <summary>
    ''' Read-only, so the connection target is fixed for the object's life.
    ''' </summary>
    Public ReadOnly Property DatabaseConnectionString() As String
        Get
            Return mszDatabaseConnection
        End Get
    End Property

    Public Property BinID() As Integer
        Get
            Return mnBinID
        End Get
        Set(ByVal Value As Integer)
            mnBinID = Value
        End Set
    End Property

    Public Property ReceiptID() As Integer
        Get
            Return mnReceiptID
        End Get
        Set(ByVal Value As Integer)
            mnReceiptID = Value
        End Set
    End Property

    Public Property BinNumber() As String
        Get
            Return mszBinNumber
        End Get
        Set(ByVal Value As String)
            mszBinNumber = Value
        End Set
    End Property

    Public Property PickGangID() As Integer
        Get
            Return mnPickGangID
        End Get
        Set(ByVal Value As Integer)
            mnPickGangID = Value
        End Set
    End Property

    Public Property HarvestDate() As Date
        Get
            Return mdHarvestDate
        End Get
        Set(ByVal Value As Date)
            mdHarvestDate = Value
        End Set
    End Property

    Public Property BinTypeID() As Integer
        Get
            Return mnBinTypeID
        End Get
        Set(ByVal Value As Integer)
            mnBinTypeID = Value
        End Set
    End Property

    Public Property BinLotID() As Integer
        Get
            Return mnBinLotID
        End Get
        Set(ByVal Value As Integer)
            mnBinLotID = Value
        End Set
    End Property

    Public Property LocationID() As Integer
        Get
            Return mnLocationID
        End Get
        Set(ByVal Value As Integer)
            mnLocationID = Value
        End Set
    End Property

    Public Property RoomID() As Integer
        Get
            Return mnRoomID
        End Get
        Set(ByVal Value As Integer)
            mnRoomID = Value
        End Set
    End Property

    Public Property RowID() As Integer
        Get
            Return mnRowID
        End Get
        Set(ByVal Value As Integer)
            mnRowID = Value
        End Set
    End Property

    Public Property ProductionAreaID() As Integer
        Get
            Return mnProductionAreaID
        End Get
        Set(ByVal Value As Integer)
            mnProductionAreaID = Value
        End Set
    End Property

#End Region

#Region "New"

    Public Sub New(ByVal szDatabaseConnectionString As String)

        Try
            ' Stored before the table is built, so the string is kept even if building the table
            ' throws.
            mszDatabaseConnection = szDatabaseConnectionString

            'Create datatable for the grid
            mdatBin = New DataTable("Bin")
            ' Column names follow the database (PickingGangID, ReceiptDateTime), not the property
            ' names.
            mdatBin.Columns.Add("BinID", Type.GetType("System.String"))
            mdatBin.Columns.Add("BinNumber", Type.GetType("System.String"))
            mdatBin.Columns.Add("ReceiptID", Type.GetType("System.String"))
            mdatBin.Columns.Add("PickingGangID", Type.GetType("System.String"))
            mdatBin.Columns.Add("ReceiptDateTime", Type.GetType("System.String"))
            mdatBin.Columns.Add("BinTypeID", Type.GetType("System.String"))
            mdatBin.Columns.Add("BinLotID", Type.GetType("System.String"))
            mdatBin.Columns.Add("LocationID", Type.GetType("System.String"))
            mdatBin.Columns.Add("RoomID", Type.GetType("System.String"))
            mdatBin.Columns.Add("RowID", Type.GetType("System.String"))
            mdatBin.Columns.Add("ProductionAreaID", Type.GetType("System.String"))
        Catch ex As Exception
            ' Passes construction errors straight to the caller; no partial object is returned.
            Throw ex
        End Try


    End Sub

#End Region

#Region "Functions"

    ''' <summary>
    ''' BinID must already be set. Returns True only when ExecuteNonQuery succeeds; otherwise the
    ''' data layer fills szErrorMessage. If an exception occurs, the message gets a "DeleteBin :"
    ''' prefix and the result is the default False.
    ''' </summary>
    Public Function DeleteBin(ByRef szErrorMessage As String) As Boolean

        Dim dataDB As DataAccess.AccessMyData = Nothing
        Dim szSQL As String = String.Empty

        Try
            dataDB = New DataAccess.AccessMyData(DatabaseConnectionString)

            ' The integer is joined without quotes; a BinID of 42 gives "DELETE FROM Bin WHERE
            ' BinID =42".
            szSQL = "DELETE FROM Bin WHERE BinID =" & BinID

            If Not dataDB.ExecuteNonQuery(szSQL, szErrorMessage) Then
                'problem deleting the record
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            szErrorMessage = "DeleteBin :" & ex.Message
        Finally
            ' Runs even after the Return statements above, so the connection is always released.
            If dataDB IsNot Nothing Then dataDB.Dispose()
            dataDB = Nothing
        End Try

    End Function

    ''' <summary>
    ''' bOkToUpdate selects UPDATE (True) or duplicate check plus INSERT (False). On a successful
    ''' insert, BinID is passed on to pick up the new key.
    ''' </summary>
    Public Function SaveBin(ByRef bOkToUpdate As Boolean, ByRef szErrorMessage As String) As Boolean

        Dim szSQL As String = ""
        Dim dataDB As DataAccess.AccessMyData = Nothing
        Dim nCount As Integer

        Try
            dataDB = New DataAccess.AccessMyData(DatabaseConnectionString)

            'only check if it is a new bin not existing
            If Not bOkToUpdate Then
                'check if the record already exists
                szSQL = "SELECT COUNT(*) FROM Bin WHERE BinNumber = '" & Replace(BinNumber, "'", "''") & "'"
                ' Single quotes in BinNumber are doubled, so A'1 is sent as 'A''1'. A True result
                ' means a row with that number exists. The default message is used only when the
                ' data layer left szErrorMessage empty.
                If dataDB.DoesThisRecordExist(szSQL, nCount, szErrorMessage) Then
                    If szErrorMessage.Length = 0 Then szErrorMessage = "Bin exists on another Docket."
                    Return (False)
                End If
            End If

            'have established that the bin does not exist on any dockets
            If bOkToUpdate Then
                'can update in place
                szSQL = "UPDATE Bin SET BinTypeID = " & BinTypeID & ", ReceiptID =" & ReceiptID & ", PickingGangID = " & PickGangID & ", BinLotID = " & BinLotID & ", PickDate = '" & HarvestDate.ToString("dd/MM/yyyy") & "', LocationID ='" & LocationID & "', RoomID ='" & RoomID & "', RowID ='" & RowID & "', ProductionAreaID ='" & ProductionAreaID & "' WHERE BinNumber = '" & Replace(BinNumber, "'", "''") & "'"
                ' The UPDATE matches on BinNumber, not BinID, so changing BinNumber before an
                ' update targets a different row, or none.
                If Not dataDB.ExecuteNonQuery(szSQL, szErrorMessage) Then
                    'problem updating the record
                    Return (False)
                End If
            Else
                'need to insert the record
                szSQL = "INSERT INTO Bin (BinNumber,ReceiptID,BinLotID,PickingGangID,PickDate,BinTypeID,LocationID,RoomID,RowID,ProductIonAreaID) VALUES ('" & _
                    Replace(BinNumber, "'", "''") & "','" & _
                    ReceiptID & "','" & _
                    BinLotID & "','" & _
                    PickGangID & "','" & _
                    HarvestDate.ToString("dd/MM/yyyy") & "','" & _
                    BinTypeID & "','" & _
                    LocationID & "','" & _
                    RoomID & "','" & _
                    RowID & "','" & _
                    ProductionAreaID & "')"

                ' Numeric values are sent as quoted text. BinID is passed as the argument, so a
                ' value that ExecuteScalar writes back through a ByRef parameter ends up in BinID.
                If Not dataDB.ExecuteScalar(szSQL, "Bin", BinID, szErrorMessage) Then
                    Return (False)
                End If
            End If
            Return (True)
        Catch ex As Exception
            szErrorMessage = "SaveBin :" & ex.Message
            ' Exceptions become a "SaveBin :" message and a False result instead of being raised.
            Return False
        Finally
            If dataDB IsNot Nothing Then dataDB.Dispose()
            dataDB = Nothing
        End Try

    End Function

#End Region

End Class
