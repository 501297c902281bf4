' Holds one delivery receipt in memory and moves it to and from the Receipt table through
' AccessMyData, building SQL text with single quotes doubled. The constructor sets the connection
' string and the column layout of the in-memory table. OpenReceipt then fills the properties from
' a row found by docket number or ID and reloads Bins through Common.GetBinsForAReceipt.
' SaveReceipt inserts or updates by docket number, while UpdateCommentsPanel writes comments and
' the problem flag separately, so a new receipt needs SaveReceipt before UpdateCommentsPanel.
' CurrentBins and CurrentLots turn the Bins list into display tables, and each one reverses that
' shared list in place.
Imports DataAccess

Public Class Receipt

    ''' <summary>
    ''' Used by every database method to create its AccessMyData instance; it starts empty, so the
    ''' constructor must be given a usable connection string.
    ''' </summary>
    Dim mszDatabaseConnection As String = ""
    Public Property DatabaseConnectionString() As String
        Get
            Return mszDatabaseConnection
        End Get
        Set(ByVal value As String)
            mszDatabaseConnection = value
        End Set

    End Property

    ''' <summary>
    ''' In-memory copy of the Receipt table. The constructor gives it text columns for all but the
    ''' three temperature columns, and OpenReceipt fills it and converts each value back with CInt,
    ''' CBool, CStr or CDec.
    ''' </summary>
    Dim mdatReceipt As DataTable
    Private mnReceiptID As Integer
    ''' <summary>
    ''' Backs DocketNumber, which SaveReceipt, UpdateCommentsPanel and UpdateReceiptNumber use as
    ''' the key to find the stored row, while DeleteReceipt uses ReceiptID instead.
    ''' </summary>
    Private mszEnvelopeNumber As String
    Private mnTruckCompanyID As Integer
    Private mnTargetLocationID As Integer
    Private mdReceivedDate As Date
    Private mnExpectedQuantity As Integer
    Private mbOkToUpdate As Boolean
    Private mnSiteID As Integer
    Private mbIsBeingEditied As Boolean
    Private mbLastLoad As Boolean
    Private mbProblemLoad As Boolean
    Private mszComments As String
    Private mdecTempMin As Decimal
    Private mdecTempMax As Decimal
    Private mdecTempAvg As Decimal
    ''' <summary>
    ''' Bins attached to the receipt. The constructor starts it empty, OpenReceipt clears and
    ''' refills it, and CurrentBins and CurrentLots reverse its order each time they are read.
    ''' </summary>
    Private mobjBins As List(Of Bin)

    Public Property ReceiptID() As Integer
        Get
            Return mnReceiptID
        End Get
        Set(ByVal val As Integer)
            mnReceiptID = val

        End Set
    End Property

    Public Property SiteID() As Integer
        Get
            Return mnSiteID
        End Get
        Set(ByVal val As Integer)
            mnSiteID = val

        End Set
    End Property

    Public Property DocketNumber() As String
        Get
            Return mszEnvelopeNumber
        End Get
        Set(ByVal val As String)
            mszEnvelopeNumber = val
        End Set
    End Property

    Public Property TruckCompanyID() As Integer
        Get
            Return mnTruckCompanyID
        End Get
        Set(ByVal val As Integer)
            mnTruckCompanyID = val
        End Set
    End Property

    Public Property TargetLocationID() As Integer
        Get
            Return mnTargetLocationID
        End Get
        Set(ByVal val As Integer)
            mnTargetLocationID = val
        End Set
    End Property

    Public Property ReceivedDate() As Date
        Get
            Return mdReceivedDate
        End Get
        Set(ByVal val As Date)
            mdReceivedDate = val
        End Set
    End Property

    Public Property ExpectedQuantity() As Integer
        Get
            Return mnExpectedQuantity
        End Get
        Set(ByVal val As Integer)
            mnExpectedQuantity = val
        End Set
    End Property

    Public Property Bins() As List(Of Bin)
        Get
            Return mobjBins
        End Get
        Set(ByVal val As List(Of Bin))
            mobjBins = val
        End Set
    End Property

    Public Property IsBeingEdited() As Boolean
        Get
            Return mbIsBeingEditied
        End Get
        Set(ByVal val As Boolean)
            mbIsBeingEditied = val
        End Set
    End Property

    Public Property LastLoad() As Boolean
        Get
            Return mbLastLoad
        End Get
        Set(ByVal val As Boolean)
            mbLastLoad = val
        End Set
    End Property

    Public Property ProblemLoad() As Boolean
        Get
            Return mbProblemLoad
        End Get
        Set(ByVal val As Boolean)
            mbProblemLoad = val
        End Set
    End Property

    Public Property Comments() As String
        Get
            Return mszComments
        End Get
        Set(ByVal val As String)
            mszComments = val
        End Set
    End Property

    'TempMin, TempMax, TempAvg
    Public Property TempMin() As Decimal
        Get
            Return mdecTempMin
        End Get
        Set(ByVal val As Decimal)
            mdecTempMin = val
        End Set
    End Property
    Public Property TempMax() As Decimal
        Get
            Return mdecTempMax
        End Get
        Set(ByVal val As Decimal)
            mdecTempMax = val
        End Set
    End Property
    Public Property TempAvg() As Decimal
        Get
            Return mdecTempAvg
        End Get
        Set(ByVal val As Decimal)
            mdecTempAvg = val
        End Set
    End Property

    '--------------------------------------------------------------------------------
    '
    '  User Inerface: 	None
    '
    '  Called by:		Various
    '
    '  Calling:        	Datatable MetaData
    '
    '  Technique:	 	Throws exceptions if problems arise
    '  				Any string variables (unless mentioned) should contain no trailing blanks.
    '  				All private variables should start with s for string and n for number 
    '                           and b for boolean and dat for datatable and so on.
    '
    '--------------------------------------------------------------------------------
    Public Sub New(ByVal szDatabaseConnection As String)
        ' Any failure while building the table is rethrown to the caller, so a Receipt that is
        ' constructed has its table columns and an empty Bins list.
        Try

            DatabaseConnectionString = szDatabaseConnection

            mdatReceipt = New DataTable("Receipt")
            mdatReceipt.Columns.Add("ReceiptID", Type.GetType("System.String"))
            mdatReceipt.Columns.Add("SiteID", Type.GetType("System.String"))
            mdatReceipt.Columns.Add("TruckingCompanyID", Type.GetType("System.String"))
            mdatReceipt.Columns.Add("DocketNumber", Type.GetType("System.String"))
            mdatReceipt.Columns.Add("Comments", Type.GetType("System.String"))
            mdatReceipt.Columns.Add("ReceiptDateTime", Type.GetType("System.String"))
            mdatReceipt.Columns.Add("ExpectedBins", Type.GetType("System.String"))
            mdatReceipt.Columns.Add("LastLoad", Type.GetType("System.String"))
            mdatReceipt.Columns.Add("ProblemLoad", Type.GetType("System.String"))
            ' Only the temperatures are typed Decimal; every other column is kept as text and
            ' converted when OpenReceipt reads it.
            mdatReceipt.Columns.Add("TempMin", Type.GetType("System.Decimal"))
            mdatReceipt.Columns.Add("TempMax", Type.GetType("System.Decimal"))
            mdatReceipt.Columns.Add("TempAvg", Type.GetType("System.Decimal"))

            ' Starting with an empty list lets CurrentBinCount and CurrentBinText work before
            ' OpenReceipt is called.
            Bins = New List(Of Bin)
            mbIsBeingEditied = False

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the receipt's bins before the Receipt row, which is keyed by ReceiptID. If any bin
    ''' fails it stops at once, so bins already deleted stay deleted and the Receipt row is kept. An
    ''' exception puts a prefixed message in szErrorMessage and the function returns its default
    ''' False.
    ''' </summary>
    Public Function DeleteReceipt(ByRef szErrorMessage As String) As Boolean
        Dim objDataAccess As AccessMyData = Nothing
        Dim szSQL As String = String.Empty

        Try

            For Each objBin As Bin In Bins
                If objBin.DeleteBin(szErrorMessage) = False Then
                    Return False
                End If
            Next

            objDataAccess = New AccessMyData(DatabaseConnectionString)
            szSQL = "DELETE FROM Receipt " & _
                    "WHERE ReceiptID =" & ReceiptID

            If objDataAccess.ExecuteNonQuery(szSQL, szErrorMessage) = False Then
                Return False
            End If

            Return True

        Catch ex As Exception
            szErrorMessage = "DeleteReceipt :" & ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Loads one receipt: a docket number that is not Nothing selects by DocketNumber, otherwise
    ''' nReceiptID selects by ReceiptID, so passing both uses the docket. A query or bins failure
    ''' returns False, and an exception leaves a prefixed message in szErrorMessage and returns the
    ''' default False. Finally disposes the data access object on every path.
    ''' </summary>
    Public Function OpenReceipt(Optional ByVal szDocketNumber As String = Nothing, Optional ByVal nReceiptID As Integer = 0, Optional ByRef szErrorMessage As String = "") As Boolean
        Dim objDataAccess As AccessMyData = Nothing
        Dim szSQL As String = String.Empty

        Try

            objDataAccess = New AccessMyData(DatabaseConnectionString)

            ' An empty string still counts as a docket number here; only Nothing falls back to the
            ' ID search.
            Select Case (szDocketNumber IsNot Nothing)
                Case True
                    szSQL = "SELECT * FROM Receipt " & _
                             "WHERE DocketNumber ='" & Replace(szDocketNumber, "'", "''") & "'"
                Case Else
                    szSQL = "SELECT * FROM Receipt " & _
                             "WHERE ReceiptID =" & nReceiptID
            End Select

            If objDataAccess.OpenRecord(szSQL, mdatReceipt, szErrorMessage) = False Then
                Return False
            End If

            ' Each row in the table overwrites the properties, so with several rows the last one
            ' wins, and with none the properties keep their earlier values.
            For Each row As DataRow In mdatReceipt.Rows
                ReceiptID = CInt(row("ReceiptID"))
                SiteID = CInt(row("SiteID"))
                DocketNumber = CStr(row("DocketNumber"))
                TruckCompanyID = CInt(row("TruckingCompanyID"))

                ' ReceiptDateTime is text written by SaveReceipt as "dd/MM/yyyy hh:mm:ss tt", with
                ' slashes whatever the culture's date separator; the time part is dropped and the
                ' pieces [dd, MM, yyyy] are passed as New Date(yyyy, MM, dd).
                Dim szday As String = CStr(row("ReceiptDateTime"))
                Dim srParse As String() = Split(szday, " ")
                szday = srParse(0)
                Dim srValue As String() = Split(szday, "/")

                ' Fewer than three pieces or non-numeric text throws, which the Catch turns into a
                ' False result with the message.
                ReceivedDate = New Date(CInt(srValue(2)), CInt(srValue(1)), CInt(srValue(0)))

                ExpectedQuantity = CInt(row("ExpectedBins"))
                LastLoad = CBool(row("LastLoad"))
                ProblemLoad = CBool(row("ProblemLoad"))
                Comments = CStr(row("Comments"))

                ' IsNumeric is checked first, so DBNull is skipped without reaching CDec. Zero or
                ' negative readings are skipped too and leave the previous value, which is 0 on a
                ' new object; for example, a stored -2.5 leaves TempMin unchanged.
                If (IsNumeric(row("TempMin")) AndAlso CDec(row("TempMin")) > 0D) Then TempMin = CDec(row("TempMin"))
                If (IsNumeric(row("TempMax")) AndAlso CDec(row("TempMax")) > 0D) Then TempMax = CDec(row("TempMax"))
                If (IsNumeric(row("TempAvg")) AndAlso CDec(row("TempAvg")) > 0D) Then TempAvg = CDec(row("TempAvg"))
            Next

            ' Bins is cleared first so bins from an earlier receipt do not remain. A False result
            ' with an empty message is treated as success with no bins; only a False with a
            ' message stops the load.
            Bins.Clear()
            If Common.GetBinsForAReceipt(ReceiptID, Bins, DatabaseConnectionString, szErrorMessage) = False AndAlso szErrorMessage.Length > 0 Then
                Return False
            End If

            Return True

        Catch ex As Exception
            szErrorMessage = "OpenReceipt :" & ex.Message
        Finally
            If objDataAccess IsNot Nothing Then objDataAccess.Dispose()
            objDataAccess = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes the receipt keyed by DocketNumber: a COUNT query decides between an UPDATE of the
    ''' existing row and an INSERT of a new one. Returns False with szErrorMessage set if any query
    ''' fails or throws.
    ''' </summary>
    Public Function SaveReceipt(ByRef szErrorMessage As String) As Boolean
        Dim objDataAccess As AccessMyData = Nothing
        Dim szSQL As String = ""
        Dim bExists As Boolean = False
        Try
            objDataAccess = New AccessMyData(DatabaseConnectionString)

            szSQL = "SELECT COUNT(*) FROM Receipt WHERE DocketNumber ='" & Replace(DocketNumber, "'", "''") & "'"

            ' DoesThisRecordExist returning False with no message means no matching docket, so a
            ' new row is inserted; False with a message is a query error.
            If objDataAccess.DoesThisRecordExist(szSQL, -1, szErrorMessage) = False Then
                If szErrorMessage.Length = 0 Then
                    bExists = False
                Else
                    Return False
                End If
            Else
                bExists = True
            End If

            ' The UPDATE leaves ReceiptID, DocketNumber and Comments as stored. The date format
            ' escapes its slashes, so the text keeps '/' in any culture, which matches the split
            ' on '/' in OpenReceipt.
            If bExists Then
                ' Comments are not written here; the INSERT stores an empty comment and
                ' UpdateCommentsPanel writes it afterwards.
                ' Str writes the temperatures with a decimal point, whatever the culture.
                szSQL = "UPDATE Receipt " & _
                           "SET TruckingCompanyID = " & Me.TruckCompanyID & _
                               ", SiteID = " & Me.SiteID & _
                               ", ReceiptDateTime ='" & Me.ReceivedDate.ToString("dd\/MM\/yyyy hh:mm:ss tt") & "'" & _
                               ", ExpectedBins ='" & Me.ExpectedQuantity & "'" & _
                               ", LastLoad =" & IIf(Me.LastLoad = True, 1, 0) & _
                               ", ProblemLoad =" & IIf(Me.ProblemLoad = True, 1, 0) & _
                               ", TempMin =" & Str(Me.TempMin) & _
                               ", TempMax =" & Str(Me.TempMax) & _
                               ", TempAvg =" & Str(Me.TempAvg) & _
                               " WHERE DocketNumber = '" & Replace(Me.DocketNumber, "'", "''") & "'"

                If objDataAccess.ExecuteNonQuery(szSQL, szErrorMessage) = False Then
                    Return False
                End If

            Else
                ' The INSERT quotes the numeric fields as text and leaves the temperatures
                ' unquoted. With TempMin 4.5, Str gives ' 4.5' with a leading space, which SQL
                ' accepts, and -1 gives '-1'.
                szSQL = "INSERT INTO Receipt (SiteID,TruckingCompanyID,DocketNumber,Comments,ReceiptDateTime,ExpectedBins,LastLoad,ProblemLoad,TempMin,TempMax,TempAvg) VALUES ('" & Me.SiteID & _
                            "','" & Me.TruckCompanyID & _
                            "','" & Replace(Me.DocketNumber, "'", "''") & _
                            "','" & "" & _
                            "','" & Me.ReceivedDate.ToString("dd\/MM\/yyyy hh:mm:ss tt") & _
                            "','" & Me.ExpectedQuantity & _
                            "','" & IIf(Me.LastLoad = True, 1, 0) & _
                            "','" & IIf(Me.ProblemLoad = True, 1, 0) & _
                            "'," & Str(Me.TempMin) & _
                            "," & Str(Me.TempMax) & _
                            "," & Str(Me.TempAvg) & _
                            ")"

                ' ExecuteScalar is handed the table name and the ReceiptID property; VB copies a
                ' ByRef argument back into a property after the call, so a ByRef parameter there
                ' can set ReceiptID for the new row.
                If objDataAccess.ExecuteScalar(szSQL, "Receipt", ReceiptID, szErrorMessage) = False Then
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            szErrorMessage = "SaveEnvelope :" & ex.Message
        Finally
            If objDataAccess IsNot Nothing Then objDataAccess.Dispose()
            objDataAccess = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Builds a display table of Bin, PickDate and Lot, with one row per bin, and looks up each
    ''' bin's pick date with GetBinPickDate. A failed lookup returns Nothing instead of a table, and
    ''' other exceptions are rethrown.
    ''' </summary>
    Default Public ReadOnly Property CurrentBins(ByVal DatabaseConnectionString) As DataTable

        Get
            Dim szEnvelopeID As String = ""

            Dim szErrorMessage As String = ""
            Dim nDiffDays As Integer = 0
            Dim PickDate_ As New DataTable("PickDate")

            Try
                PickDate_.Columns.Add("PickDate")

                Dim dtFutureBins As New DataTable("CurrentBins")
                dtFutureBins.Columns.Add("Bin")
                dtFutureBins.Columns.Add("PickDate")
                dtFutureBins.Columns.Add("Lot")

                ' Reverse changes the shared Bins list in place, so two reads in a row give
                ' opposite orders, and CurrentLots reverses the same list.
                Bins.Reverse()
                For Each obj As Bin In Bins
                    Dim nr As DataRow

                    nr = dtFutureBins.NewRow()
                    nr("Bin") = obj.BinNumber
                    nr("Lot") = obj.BinLotID

                    ' One PickDate_ table is reused for every bin and cleared first, so Rows(0)
                    ' holds this bin's date.
                    PickDate_.Rows.Clear()
                    If GetBinPickDate(obj.BinNumber, PickDate_, szErrorMessage) = False Then
                        Return Nothing
                    End If

                    ' When the value does not convert to a date, the first five characters of its
                    ' text are kept and a trailing '/' is dropped. For example, text beginning
                    ' '12/3/' is cut to '12/3'.
                    Try
                        nr("PickDate") = CDate(PickDate_.Rows(0).Item(0)).ToString("dd/MM")
                    Catch ex As Exception
                        Dim szTemp As String = Left(PickDate_.Rows(0).Item(0).ToString(), 5)
                        If szTemp.EndsWith("/") Then szTemp = Left(szTemp, 4)
                        nr("PickDate") = szTemp
                    End Try

                    dtFutureBins.Rows.Add(nr)
                Next

                Return dtFutureBins

            Catch ex As Exception
                Throw ex
            End Try

        End Get
    End Property

    Public ReadOnly Property CurrentBinCount() As Integer
        Get
            CurrentBinCount = mobjBins.Count
        End Get
    End Property

    Public ReadOnly Property CurrentBinText() As String
        Get
            ' For 3 bins and an ExpectedQuantity of 10 this gives '3 of 10'.
            Return (mobjBins.Count.ToString & " of " & ExpectedQuantity)
        End Get
    End Property

    ''' <summary>
    ''' Counts bins per lot: each bin's BinLotID either adds 1 to the Count of an existing row or
    ''' starts a new row with '1'. For lots A, B, A the result is A with 2 and B with 1, with rows
    ''' in order of first appearance after the reversal.
    ''' </summary>
    Public ReadOnly Property CurrentLots() As DataTable


        Get
            Dim szEnvelopeID As String = ""
            Dim CurrentLots_ As DataTable
            Dim szPickDate As String = ""
            Dim szLotNumber As String = String.Empty

            Try

                CurrentLots_ = New DataTable("CurrentLots")
                CurrentLots_.Columns.Add("Docket", Type.GetType("System.String"))    '0
                CurrentLots_.Columns.Add("LotNumber", Type.GetType("System.String"))  '1
                CurrentLots_.Columns.Add("Count", Type.GetType("System.String"))  '2

                Bins.Reverse()
                For Each obj As Bin In Bins

                    Dim nr As DataRow
                    szLotNumber = obj.BinLotID

                    Select Case (CurrentLots_.Rows.Count = 0)
                        Case True
                            nr = CurrentLots_.NewRow
                            nr.Item("LotNumber") = szLotNumber
                            nr.Item("Count") = "1"
                            CurrentLots_.Rows.Add(nr)
                        Case Else
                            'Use each row object to examine.
                            For Each r As DataRow In CurrentLots_.Rows
                                If r.Item("LotNumber") = szLotNumber Then
                                    ' Count is a text column, so it is read with CInt and the
                                    ' incremented number is stored back as text.
                                    r.Item("Count") = CInt(r.Item("Count")) + 1
                                    ' Clearing szLotNumber marks the lot as counted, so the Select
                                    ' below adds no new row.
                                    szLotNumber = String.Empty
                                    Exit For
                                End If
                            Next
                            Select Case (szLotNumber.Length > 0)
                                Case True
                                    nr = CurrentLots_.NewRow
                                    nr.Item("LotNumber") = szLotNumber
                                    nr.Item("Count") = "1"
                                    CurrentLots_.Rows.Add(nr)
                            End Select
                    End Select

                Next

                Return CurrentLots_

            Catch ex As Exception
                Throw ex
            End Try

        End Get
    End Property

    ''' <summary>
    ''' Renames a docket in the Receipt table by matching the old number. It does not change this
    ''' object's DocketNumber, so callers that keep using the object must also set that property.
    ''' </summary>
    Public Function UpdateReceiptNumber(ByVal szOldNumber As String, ByVal szNewNumber As String, ByRef szErrorMessage As String) As Boolean
        Dim objDataAccess As AccessMyData
        Dim szSQL As String

        Try

            objDataAccess = New AccessMyData(DatabaseConnectionString)

            szSQL = "UPDATE Receipt " & _
                       "SET DocketNumber = '" & Replace(szNewNumber, "'", "''") & "'" & _
                      " WHERE DocketNumber = '" & Replace(szOldNumber, "'", "''") & "'"

            If objDataAccess.ExecuteNonQuery(szSQL, szErrorMessage) = False Then
                Return False
            End If

            Return True


        Catch ex As Exception
            szErrorMessage = "UpdateReceiptNumber :" & ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Writes only ProblemLoad and Comments, found by DocketNumber, so the row must already exist,
    ''' for example after SaveReceipt has inserted it.
    ''' </summary>
    Public Function UpdateCommentsPanel(ByRef szErrorMessage As String) As Boolean
        Dim objDataAccess As AccessMyData
        Dim szSQL As String

        Try

            objDataAccess = New AccessMyData(DatabaseConnectionString)

            szSQL = "UPDATE Receipt " & _
                       "SET ProblemLoad = '" & IIf(Me.ProblemLoad = True, 1, 0) & "', Comments ='" & Replace(Me.Comments, "'", "''") & "' WHERE DocketNumber = '" & Replace(Me.DocketNumber, "'", "''") & "'"

            If objDataAccess.ExecuteNonQuery(szSQL, szErrorMessage) = False Then
                Return False
            End If

            Return True


        Catch ex As Exception
            szErrorMessage = "UpdateReceiptNumber :" & ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Fills the caller's table with the PickDate of bins whose BinNumber matches. The table is
    ''' passed in so that CurrentBins can clear and reuse one table across bins. A failure returns
    ''' False with szErrorMessage set.
    ''' </summary>
    Public Function GetBinPickDate(ByVal szBinNumber As String, ByVal dat As DataTable, ByRef szErrorMessage As String) As Boolean

        Try

            Dim dataAccess_ As New AccessMyData(DatabaseConnectionString)
            Dim szSQL As String

            szSQL = "SELECT PickDate FROM Bin " & _
                                     "WHERE BinNumber ='" & Replace(szBinNumber, "'", "''") & "'"

            If dataAccess_.OpenRecord(szSQL, dat, szErrorMessage) = False Then
                Return False
            End If

            Return True

        Catch ex As Exception
            szErrorMessage = "UpdateReceiptNumber :" & ex.Message

        End Try

    End Function

End Class
