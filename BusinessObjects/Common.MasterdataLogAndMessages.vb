Imports System.IO
Imports System.Windows.Forms
Imports EvreRex.MessageBox

Partial Public Module Common

    Public gobjTelroVikWeb As TelroVikRFServer.TelroVikRF

    Public gobjSettings As Settings

    Public Const APP_NAME As String = "TelroVikMobile"
    Public Const DeviceSettingsFileName As String = "TelroVikMobileSettings.config"
    Public Const DatabaseName As String = "TelroVikMobileData.s3db"
    Public Const DatabaseConnectionString As String = "Data Source="

    'Support Collection Object
    Public WithEvents gobjRFConnection As Atomic.CF.Network
    Public WithEvents gobjScanner1 As ScanControl
    Public WithEvents gobjScanner2 As ScanControl
    Public WithEvents gobjRFSend As Threading.Timer
    Public WithEvents gobjPowerStatus As PowerStatus

    Public mnMaxLength As Object = 15


    Public Enum ErrorType
        eDisplay = 0
        eEmail = 1
        eUpdate = 2
        'The kinds the Forms pass: a message to acknowledge, or (Question, Confirmation, YesNo) a Yes/No question.
        [Error] = 3
        Warning = 4
        WarningMsg = 5
        Critical = 6
        Information = 7
        Info = 8
        OK = 9
        Err = 10
        [Stop] = 11
        ErrorMsg = 12
        Question = 13
        Confirmation = 14
        YesNo = 15
        eInformation = 16
        eError = 17
        Success = 18
        SystemError = 19
        Access = 20
    End Enum

    Public Function GetMasterdata(ByRef dat As DataTable, ByVal szDatabaseConnectionString As String, ByRef szErrorMessage As String, Optional ByVal szSQLCustom As String = "") As Boolean
        Dim objAccessMyData As DataAccess.AccessMyData = Nothing
        Dim szSQL As String = "SELECT " & dat.TableName & "ID,Description FROM " & dat.TableName & " ORDER BY Description ASC"

        Try
            If szSQLCustom.Length > 0 Then
                szSQL = szSQLCustom
            End If
            objAccessMyData = New DataAccess.AccessMyData(szDatabaseConnectionString)
            If Not objAccessMyData.OpenRecord(szSQL, dat, szErrorMessage) Then Return False
            Return True
        Catch ex As Exception
            Select Case True
                Case ex.Message.Contains("network-related")
                    szErrorMessage = "GetMasterdata : TelroVik Mobile cannot contact SQL Server via the TelroVik RF Webservice."
                Case Else
                    szErrorMessage = "GetMasterdata :" & ex.Message
            End Select

        Finally
            If objAccessMyData IsNot Nothing Then objAccessMyData.Dispose()
        End Try

    End Function

    Public Sub WriteToLog(ByVal szClass As String, ByVal szFunction As String, ByVal szError As String, ByVal bNetworkDiagnostics As Boolean, ByVal bWriteSingleEntry As Boolean)
        Dim objBuilder As Text.StringBuilder = Nothing
        Dim szFileName As String = GetPermanentMemoryPath() & "\TelroVikMobile.log"
        Dim szNetworkData As String = String.Empty
        Try
            If bNetworkDiagnostics Then
                NetworkDiagnostics(szNetworkData, String.Empty)
            End If

            If IO.File.Exists(szFileName) = False Then
                IO.File.Create(szFileName).Close()
            End If

            Using sw As IO.StreamWriter = IO.File.AppendText(szFileName)
                If bWriteSingleEntry Then
                    sw.WriteLine(szError)
                Else
                    sw.WriteLine("Error Date/Time : " & Now)
                    sw.WriteLine("User : " & gobjSettings.LastUserLogin)
                    sw.WriteLine("Class : " & szClass)
                    sw.WriteLine("Function : " & szFunction)
                    sw.WriteLine("Error : " & szError)
                    If szNetworkData.Length > 0 Then
                        sw.WriteLine(szNetworkData)
                    End If
                End If
                sw.WriteLine()
                sw.Flush()
                sw.Close()
            End Using

        Catch ex As Exception
            Debugger.Break()
        End Try
    End Sub

    'Method: Network Diagnostics
    Private Sub NetworkDiagnostics(ByRef szData As String, ByRef szErrorMessage As String)

        Dim objPing As ICMPPing
        Dim nRetryCount As Integer = 0
        Dim szUrlParts() As String
        Dim dtServer As DateTime
        Dim objTimeTaken As TimeSpan
        Dim dtStart As DateTime

        Try
            objPing = New ICMPPing
            szUrlParts = Split(gobjTelroVikWeb.Url, "/")
            Dim ipHostInformation As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(Split(szUrlParts(2), ":")(0))

            szData &= "* Network Diagnostics" & vbCrLf
            szData &= "Device Name : " & Net.Dns.GetHostName & vbCrLf
            szData &= "IP Address : " & DeviceIPAddress & vbCrLf

            For Each objIP As System.Net.IPAddress In ipHostInformation.AddressList
                szData &= "Pinging Webservice : " & objIP.ToString() & vbCrLf
                dtStart = Now
                If Not objPing.Ping(objIP, objTimeTaken, szErrorMessage) Then
                    szData &= "Failure - timeout after "
                Else
                    szData &= "Success - Time Taken = "
                End If
                objTimeTaken = Now - dtStart
                szData &= CLng(objTimeTaken.TotalMilliseconds) & vbCrLf
            Next

            szData &= "Contacting Web Service :" & vbCrLf & gobjTelroVikWeb.Url & vbCrLf
            dtServer = gobjTelroVikWeb.GetServerDateTime

            If dtServer = Nothing Then
                szData &= "Web Service cannot be reached." & vbCrLf
                Exit Sub
            End If
            szData &= "Web Service successfully reached - " & dtServer.ToString & vbCrLf
        Catch ex As Exception
            MsgBox("NetworkDiagnostics :" & ex.Message)
        End Try

    End Sub

    Public Function GetDeviceTimeZone(ByRef szErrorMessage As String) As Boolean
        Dim tzstate As OpenNETCF.Win32.TimeZoneState
        Dim sTimeZoneName As String = String.Empty
        Dim tzinfo As New OpenNETCF.Win32.TimeZoneInformation

        tzstate = OpenNETCF.Win32.DateTimeEx.GetTimeZoneInformation(tzinfo)
        sTimeZoneName = tzinfo.StandardName

        If sTimeZoneName.Contains("New Zealand") Then
            Return True
        Else
            szErrorMessage = "Time Zone is incorrect, please change to GMT+12 New Zealand from " & tzinfo.StandardName
            Return False
        End If
    End Function

    Public Function DisplayMessageBox(ByVal eErrorType As ErrorType, ByVal ctrl As Control, ByVal szTitle As String, ByVal szMessage As String, ByVal bNetworkConnection As Boolean) As String
        Dim szResult As String = String.Empty
        Dim nResult As Integer = -1

        Try
            Windows.Forms.Cursor.Current = Cursors.Default
            'A warning that asks (BinReceipt's deletes) is answered Yes/No; any other is acknowledged.
            If eErrorType = ErrorType.Warning AndAlso szMessage.TrimEnd.EndsWith("?") Then eErrorType = ErrorType.Question
            Select Case eErrorType
                Case ErrorType.eDisplay
                    nResult = MessageBoxModal.Show(ctrl, szMessage, szTitle, CType(1, EvreRex.MessageBox.MessageBoxButtons))
                    szResult = "Ok"
                Case ErrorType.eEmail
                    szMessage &= vbCrLf & "Email to Torvovia?"
                    nResult = MessageBoxModal.Show(ctrl, szMessage, szTitle, CType(3, EvreRex.MessageBox.MessageBoxButtons))
                    If nResult = 0 Then
                        szResult = "Yes"
                    Else
                        szResult = "No"
                    End If
                Case ErrorType.eUpdate, ErrorType.Question, ErrorType.Confirmation, ErrorType.YesNo
                    nResult = MessageBoxModal.Show(ctrl, szMessage, szTitle, CType(3, EvreRex.MessageBox.MessageBoxButtons))
                    If nResult = 0 Then
                        szResult = "Yes"
                    Else
                        szResult = "No"
                    End If
                Case Else
                    nResult = MessageBoxModal.Show(ctrl, szMessage, szTitle, CType(1, EvreRex.MessageBox.MessageBoxButtons))
                    szResult = "Ok"
            End Select
            Return szResult
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Module
