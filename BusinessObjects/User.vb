Public Class User

    Private mobjAccessMyData As DataAccess.AccessMyData
    Private mszUsername As String
    Private mszPassword As String
    Private mlAppUserID As Integer
    Dim datUser As DataTable

    Public Property Username() As String
        Get
            Return datUser.Rows(0)("Username")
        End Get
        Set(ByVal Value As String)
            datUser.Rows(0)("Username") = Value
        End Set
    End Property
    Public Property Password() As String
        Get
            Return datUser.Rows(0)("Password")
        End Get
        Set(ByVal Value As String)
            datUser.Rows(0)("Password") = Value
        End Set
    End Property
    Public Property AppUserID() As Integer
        Get
            Return mlAppUserID
        End Get
        Set(ByVal Value As Integer)
            mlAppUserID = Value
        End Set
    End Property
    Public Sub New(ByVal szDatabaseConnectionString As String)

        Try
            mobjAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            datUser = New DataTable("User")
            datUser.Columns.Add("Username", Type.GetType("System.String"))
            datUser.Columns.Add("Password", Type.GetType("System.String"))
            datUser.Columns.Add("AppUserID", Type.GetType("System.String"))


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    'Doubles single quotes so that a value can be placed inside a SQL string literal
    Private Shared Function SqlText(ByVal szValue As String) As String
        Return Replace(szValue, "'", "''")
    End Function

    Public Function Logon(ByVal szUsername As String, ByVal szPassword As String, ByRef szErrorMessage As String, ByVal ctrl As System.Windows.Forms.Control, ByRef bSiteFound As Boolean, ByRef szSiteIDs As String) As Boolean
        Dim szSQLString As String = String.Empty
        Dim dsSite As DataSet
        Dim szTelroVikServerTime As String
        Dim iAppUserID As Integer
        Dim rowSite As System.Data.DataRow
        Dim szSiteName As String = String.Empty


        szTelroVikServerTime = String.Empty
        Try
            'If connected to server check the user against the server and then update the local database
            If gobjSettings.DevMode = False Then
                If gobjRFConnection.IsConnected = False Then
                    szErrorMessage = "No WiFi connection, please move back into coverage range or use Offline mode"
                    Return False
                End If

                'Check the Username and Password via the TelroVikRF Webservice
                If gobjTelroVikWeb.Login(szUsername, szPassword, szErrorMessage, iAppUserID) = False Then
                    Return False
                End If

                AppUserID = iAppUserID

                'Delete User row from Access - will be inserted immediately below
                szSQLString = "DELETE FROM User WHERE Username ='" & SqlText(szUsername) & "'"
                If mobjAccessMyData.ExecuteNonQuery(szSQLString, szErrorMessage) = False Then
                    Return False
                End If

                'Insert User Row into Access
                szSQLString = "INSERT INTO USER (Username,Password,AppUserID) VALUES ('" & SqlText(szUsername) & "','" & SqlText(szPassword) & "'," & iAppUserID & ")"
                If mobjAccessMyData.ExecuteNonQuery(szSQLString, szErrorMessage) = False Then
                    Return False
                End If

                'Get the master data for the allowable sites from the Web Service
                dsSite = New DataSet("SiteMasterdata")
                If gobjTelroVikWeb.GetMasterData(szErrorMessage, dsSite, TelroVikRFServer.MasterDataType.Site, 0, szTelroVikServerTime) = False Then
                    Return False
                End If

                If dsSite.Tables("Site").Rows.Count = 0 Then
                    szErrorMessage = "No Sites have been returned from TelroVik."
                    Return False
                End If

                'Delete all existing entries - will be re-entered
                szSQLString = "DELETE FROM Site"
                If mobjAccessMyData.ExecuteNonQuery(szSQLString, szErrorMessage) = False Then
                    Return False
                End If


                'Update Access Site table from table returned from Web Service 
                For Each rowSite In dsSite.Tables("Site").Rows
                    szSiteName = rowSite(1)
                    If szSiteName.Contains("'") Then
                        szSiteName = Replace(szSiteName, "'", "")
                    End If

                    'This is for the logon screen - now multiple sites can be allocated to a user
                    szSiteIDs = szSiteIDs & rowSite(0) & " - " & szSiteName & vbCrLf

                    'Note Site ID in Server - corresponds to the Site No
                    szSQLString = "INSERT INTO Site (SiteID, Description) VALUES (" & rowSite(0) & ",'" & szSiteName & "')"

                    If mobjAccessMyData.ExecuteNonQuery(szSQLString, szErrorMessage) = False Then
                        Return False
                    End If

                    Select Case True
                        Case gobjSettings.CurrentSiteID = 0 And dsSite.Tables("Site").Rows.Count = 1
                            'Update the Site No on the Settings if there is only one line and the SiteID is not set
                            gobjSettings.CurrentSiteID = rowSite(0)    'Site ID from Server
                            gobjSettings.CurrentSiteDescription = szSiteName
                            If gobjSettings.SaveSettings = False Then
                                MsgBox("Cannot save Settings File.")
                            End If

                            'Set Save boolean back to true
                            bSiteFound = True
                        Case gobjSettings.CurrentSiteID = rowSite(0)
                            'Site exists on server - update the Description on the Settings
                            gobjSettings.CurrentSiteDescription = szSiteName

                            If gobjSettings.SaveSettings = False Then
                                MsgBox("Cannot save Settings File.")
                            End If

                            'Set Save boolean back to true
                            bSiteFound = True
                    End Select
                Next

            Else
                'Dev Mode

                'Check the Username and Password against those within the database - not the Web Service
                szSQLString = "SELECT Username, Password, AppUserID FROM User WHERE Username = '" & SqlText(szUsername) & "'"

                If mobjAccessMyData.OpenRecord(szSQLString, datUser, szErrorMessage) = False Then
                    If szErrorMessage.Length > 0 Then
                        Return False
                    Else
                        If DisplayMessageBox(ErrorType.eUpdate, ctrl, "Batched User not found", "User not found, use last known user that successfully logged in?", gobjRFConnection.IsConnected) = "Yes" Then
                            'Display last known Username
                            If gobjSettings.LastUserLogin.Length = 0 Then
                                szErrorMessage = "No batched users, please move into RF coverage range and login."
                                Return False
                            Else
                                szSQLString = "SELECT Username, Password, AppUserID FROM User WHERE Username = '" & SqlText(gobjSettings.LastUserLogin) & "'"
                                If mobjAccessMyData.OpenRecord(szSQLString, datUser, szErrorMessage) = False Then
                                    szErrorMessage = "Last Known User not found"
                                    Return False
                                End If
                                AppUserID = datUser.Rows(0)("AppUserID")
                                szUsername = gobjSettings.LastUserLogin
                                GoTo AppIDSet
                            End If
                        Else
                            szErrorMessage = "User not found"
                            Return False
                        End If
                    End If

                End If
                If datUser.Rows(0)("Password").ToString() <> szPassword Then
                    szErrorMessage = "Invalid password"
                    Return False
                End If
                AppUserID = datUser.Rows(0)("AppUserID")
            End If

AppIDSet:
            'Store last known user
            szSQLString = "DELETE FROM SystemSetting WHERE Description ='LastUserLogin'"
            If mobjAccessMyData.ExecuteNonQuery(szSQLString, szErrorMessage) = False Then
                Return False
            End If
            szSQLString = "INSERT INTO SystemSetting (Description,Value) VALUES ('LastUserLogin','" & SqlText(szUsername) & "')"
            If mobjAccessMyData.ExecuteNonQuery(szSQLString, szErrorMessage) = False Then
                Return False
            End If

            If CheckForGlobalSettingsAndDownloadIfRequired(szErrorMessage) = False Then
                Return False
            End If

            Return True

        Catch ex As Exception
            'If Web Server DLL cannot contact SQL Server stop system - SQL Server at the back end should not stop
            Select Case ex.Message.Contains("network-related")
                Case True
                    szErrorMessage = "Logon : TelroVik Mobile cannot contact SQL Server via the TelroVik RF Webservice."
                Case Else
                    szErrorMessage = "Logon :" & ex.Message
            End Select


        End Try
    End Function

    Public Function SaveUser(ByVal szUsername As String, ByVal szPassword As String, ByRef szErrorMessage As String) As Boolean

        Dim szSQLString As String = String.Empty

        Try
            szSQLString = "SELECT * FROM User WHERE Username = '" & SqlText(szUsername) & "'"
            If mobjAccessMyData.OpenRecord(szSQLString, datUser, szErrorMessage) = False Then
                If szErrorMessage.Length > 0 Then
                    Return False
                End If

                szSQLString = "INSERT INTO User (Username,Password) VALUES ('" & SqlText(szUsername) & "','" & SqlText(szPassword) & "')"
                If mobjAccessMyData.ExecuteNonQuery(szSQLString, szErrorMessage) = False Then
                    Return False
                End If
            Else
                szErrorMessage = "user exists"
                Return False
            End If


            Return True

        Catch ex As Exception
            szErrorMessage = "SaveRecord :" & ex.Message
        End Try
    End Function

End Class
