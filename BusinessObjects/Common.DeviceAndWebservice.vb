Partial Public Module Common
    Public ReadOnly Property DeviceIPAddress() As String
        Get
            Dim IPArray As System.Net.IPAddress()
            Dim ipHostInformation As System.Net.IPHostEntry
            Dim strIPAddress As String = ""
            Dim strFullHostName As String = ""

            Try
                strFullHostName = Net.Dns.GetHostName

                ipHostInformation = System.Net.Dns.GetHostEntry(strFullHostName)
                IPArray = ipHostInformation.AddressList
                strIPAddress = IPArray(0).ToString
                Return strIPAddress
            Catch ex As Exception

                Return ""
            End Try
        End Get
    End Property


    Public Function GetPermanentMemoryPath() As String
        Dim szPath As String = "\"
        Try
            Select Case True
                Case System.IO.Directory.Exists("\Application")
                    Dim di As New IO.DirectoryInfo("\Application")
                    If Not System.IO.Directory.Exists("\Application\TelroVikMobile") Then
                        di.CreateSubdirectory(APP_NAME)
                    End If
                    szPath = "\Application\TelroVikMobile\"

                Case System.IO.Directory.Exists("\Flash File Store")
                    Dim di As New IO.DirectoryInfo("\Flash File Store")
                    If Not System.IO.Directory.Exists("\Flash File Store\TelroVikMobile") Then
                        di.CreateSubdirectory(APP_NAME)
                    End If
                    szPath = "\Flash File Store\TelroVikMobile\"

                Case System.IO.Directory.Exists("\")
                    Dim di As New IO.DirectoryInfo("\")
                    If Not System.IO.Directory.Exists("\TelroVikMobile") Then
                        IO.Directory.CreateDirectory(di.FullName & APP_NAME)
                    End If
                    szPath = "\TelroVikMobile\"

            End Select

            Return szPath
        Catch ex As Exception
            Return "Unknown"
        End Try
    End Function


    Public Function ValidateWebservice(ByVal szURL As String, ByRef szErrorMessage As String) As Boolean
        Dim objTimeZone As New OpenNETCF.Win32.TimeZoneInformation
        Dim dtServerTime As DateTime
        Dim nName As String = String.Empty

        Try
            'Create the webservice object and check that the server answers
            gobjTelroVikWeb = New TelroVikRFServer.TelroVikRF
            gobjTelroVikWeb.Timeout = 90000
            gobjTelroVikWeb.Url = szURL
            dtServerTime = gobjTelroVikWeb.GetServerDateTime

            If dtServerTime = Nothing Then
                Return False
            End If
            OpenNETCF.Win32.DateTimeEx.SetLocalTime(dtServerTime)
            gobjSettings.WebserviceAddress = szURL
            If Not gobjSettings.SaveSettings Then
                szErrorMessage = "Could not save Settings File"
                Return False
            End If

            Return True

        Catch ex As Exception
            szErrorMessage = "ValidateWebservice :" & ex.Message
        End Try
    End Function
End Module
