' Keeps the application's named settings in a NameValueCollection that is loaded from an XML file
' and written back to the same file on request. The constructor loads the document and passes it
' to ImportNameValueCollection, which decodes each Value attribute with XmlConvert.DecodeName.
' SaveSettings rebuilds the document through ExportNameValueCollection, which encodes each value
' with XmlConvert.EncodeName, so the two routines must stay mirror images of each other. Each
' typed property reads its key from the shared collection, falls back to a fixed default when the
' key is missing or the read throws, and converts the text to the property type. Each setter
' stores text back under the same key.
Imports System.IO
Imports system.Xml
Imports system.Text
Imports system.diagnostics


''' <summary>
''' When the file is missing or unreadable the collection stays empty, so every collection-backed
''' getter returns its default until a setter stores a value or the collection is filled some other
''' way.
''' </summary>
Public Class Settings
    ''' <summary>
    ''' Keys are the Name attributes from the file and values are their decoded text. The field is
    ''' public, so callers can read or change it directly, and whatever it holds when SaveSettings
    ''' runs is exactly what gets written.
    ''' </summary>
    Public mcolSettings As Specialized.NameValueCollection
    ''' <summary>
    ''' Set by the constructor so that SaveSettings writes back to the same file that was read, with
    ''' no path argument of its own.
    ''' </summary>
    Private mszPath As String = ""
    Private mszErrorMessage As String = String.Empty
    ''' <summary>
    ''' DevMode, UpdateMasterdata, AutoMasterdataStatus and AdminPassword are kept only in fields
    ''' like this one and never in mcolSettings. They start at their field defaults on each
    ''' construction and are not written by SaveSettings.
    ''' </summary>
    Private mbDevMode As Boolean = False
    Private mbUpdateMasterdata As Boolean = False
    Private mbAutoMasterdataStatus As Boolean
    Private mszAdminPassword As String = String.Empty

    Public Property AdminPassword() As String
        Get
            Return mszAdminPassword
        End Get
        Set(ByVal value As String)
            mszAdminPassword = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True when the key is absent. CBool runs after the Try, so a stored value that is
    ''' neither True/False nor numeric, such as "yes", throws to the caller instead of falling back
    ''' to the default.
    ''' </summary>
    Public Property AllowUsersToChangeGlobalSettings() As Boolean
        Get
            Dim szAllowUsersToChangeGlobalSettings As String
            Try
                szAllowUsersToChangeGlobalSettings = mcolSettings.Item("AllowUsersToChangeGlobalSettings")
                If szAllowUsersToChangeGlobalSettings Is Nothing Then
                    szAllowUsersToChangeGlobalSettings = "True"
                End If
            Catch ex As Exception
                szAllowUsersToChangeGlobalSettings = "True"
            End Try
            Return CBool(szAllowUsersToChangeGlobalSettings)
        End Get
        Set(ByVal value As Boolean)
            ' The Boolean is converted implicitly to "True" or "False", which is the same text
            ' CBool reads back in the getter.
            mcolSettings.Set("AllowUsersToChangeGlobalSettings", value)
        End Set
    End Property

    ''' <summary>
    ''' Unlike AllowUsersToChangeGlobalSettings, this flag defaults to False when the key is absent;
    ''' an unparsable stored value still throws at the CBool.
    ''' </summary>
    Public Property EnforceMod11CheckDigitCheckForBinReceipts() As Boolean
        Get
            Dim szEnforceMod11CheckDigitCheckForBinReceipts As String
            Try
                szEnforceMod11CheckDigitCheckForBinReceipts = mcolSettings.Item("EnforceMod11CheckDigitCheckForBinReceipts")
                If szEnforceMod11CheckDigitCheckForBinReceipts Is Nothing Then
                    szEnforceMod11CheckDigitCheckForBinReceipts = "False"
                End If
            Catch ex As Exception
                szEnforceMod11CheckDigitCheckForBinReceipts = "False"
            End Try
            Return CBool(szEnforceMod11CheckDigitCheckForBinReceipts)
        End Get
        Set(ByVal value As Boolean)
            mcolSettings.Set("EnforceMod11CheckDigitCheckForBinReceipts", value)
        End Set
    End Property


    Public Property UpdateMasterdata() As Boolean
        Get
            Return mbUpdateMasterdata
        End Get
        Set(ByVal value As Boolean)
            mbUpdateMasterdata = value
        End Set
    End Property


    Public Property AutoMasterdataStatus() As Boolean
        Get
            Return mbAutoMasterdataStatus

        End Get
        Set(ByVal value As Boolean)
            mbAutoMasterdataStatus = value
        End Set
    End Property

    ''' <summary>
    ''' szErrorMessage is assigned only on failure, so callers should pass it in empty and treat any
    ''' non-empty text afterwards as a load error; a missing file leaves it untouched.
    ''' </summary>
    Public Sub New(ByVal szPath As String, ByRef szErrorMessage As String)

        Try
            mszPath = szPath
            ' The collection is created before Load so the getters and setters have something to
            ' work on even when Load throws and the rest of the Try is skipped.
            mcolSettings = New Specialized.NameValueCollection
            Dim objDocument As New System.Xml.XmlDocument()
            ' Load throws both for a missing file and for malformed XML, and each case ends in one
            ' of the Catch blocks below.
            objDocument.Load(szPath)
            ' A False result returns without setting szErrorMessage, and any settings decoded
            ' before the failure stay in the collection.
            If Me.ImportNameValueCollection(objDocument) = False Then
                Return
            End If
        Catch ex As System.IO.FileNotFoundException
            ' A missing file whose message starts with this text is treated as a first run: no
            ' error is reported and every property falls back to its default. Mid is 1-based, so
            ' this compares the first 19 characters.
            If Mid(ex.Message, 1, 19) = "Could not find file" Then
            Else
                szErrorMessage = ex.Message
            End If
        Catch ex As Exception
            ' Any other failure, for example a document that is not well-formed XML, passes its
            ' message out to the caller.
            szErrorMessage = ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Returns True only after the document has been saved. An encoding failure exits early, and a
    ''' save failure lands in the Catch; both leave the function's default return value of False.
    ''' The loop walks mcolSettings.
    ''' </summary>
    Private Function ExportNameValueCollection(ByVal szPath As String, ByRef colSettings As Specialized.NameValueCollection) As Boolean
        Dim szValue As String = ""
        Dim xmlAttrib As System.Xml.XmlAttribute
        Dim xmlDocument As System.Xml.XmlDocument
        Dim xmlElement As System.Xml.XmlElement
        Dim xmlChildElement As System.Xml.XmlElement

        Try
            xmlDocument = New System.Xml.XmlDocument
            'create parent node
            xmlElement = xmlDocument.CreateElement("appsettings")

            ' Output order follows the collection's key order, which for a NameValueCollection is
            ' the order in which keys were first added.
            For Each key As String In mcolSettings.Keys
                xmlChildElement = xmlDocument.CreateElement("add")
                xmlAttrib = xmlDocument.CreateAttribute("Name")
                xmlAttrib.Value = key
                xmlChildElement.Attributes.Append(xmlAttrib)
                xmlAttrib = xmlDocument.CreateAttribute("Value")

                ' Only the first of a key's values is written. If the file held the same Name
                ' twice, Item returns both values joined by a comma, for example "R,X", but saving
                ' keeps only "R", so one save collapses duplicates.
                If Me.EncodeString(mcolSettings.GetValues(key)(0), szValue) = False Then
                    Exit Function
                End If
                ' The attribute holds the encoded text. For example, "My Site" is written as
                ' "My_x0020_Site".
                xmlAttrib.Value = szValue
                xmlChildElement.Attributes.Append(xmlAttrib)
                xmlElement.AppendChild(xmlChildElement)

            Next key

            ' The root is attached only after all children are built. Save then replaces the whole
            ' file, so a key missing from the collection is no longer on disk afterwards.
            xmlDocument.AppendChild(xmlElement)
            xmlDocument.Save(szPath)

            Return True
        Catch ex As Exception
            ' Breaks into an attached debugger, then falls through the End Try so the function
            ' returns False.
            Debugger.Break()
        End Try
    End Function

    ''' <summary>
    ''' Reads every child of the document element, taking its Name and Value attributes.
    ''' GetAttribute yields "" for a missing attribute, so an add element without Value stores ""
    ''' rather than Nothing, and the property default does not apply to it.
    ''' </summary>
    Private Function ImportNameValueCollection(ByRef objDocument As System.Xml.XmlDocument) As Boolean
        Dim objSetting As XmlElement
        Dim szValue As String = ""

        Try

            ' Each child node is converted to XmlElement. A comment node under the root fails that
            ' conversion and lands in the Catch, which stops the import but keeps the settings
            ' already read.
            For Each objSetting In objDocument.DocumentElement.ChildNodes
                'Get the encoded string and then decode it so it turning back into plain text
                If Me.DecodeString(objSetting.GetAttribute("Value"), szValue) = False Then
                    Exit Function
                End If
                ' Add appends rather than replaces, so a Name repeated in the file gives one key
                ' with several values, which Item returns comma-joined.
                mcolSettings.Add(objSetting.GetAttribute("Name"), szValue)
            Next

            Return True
        Catch ex As Exception
            Debugger.Break()
        End Try
    End Function

    ''' <summary>
    ''' XmlConvert.DecodeName turns each _xHHHH_ escape back into its character and leaves other
    ''' text unchanged. For example, "My_x0020_Site" becomes "My Site". False is returned only
    ''' through the Catch.
    ''' </summary>
    Private Function DecodeString(ByVal szSource As String, ByRef szDest As String) As Boolean
        Dim u As UTF8Encoding = New UTF8Encoding()
        Try
            szDest = System.Xml.XmlConvert.DecodeName(szSource)
            Return True
        Catch ex As Exception
            Debugger.Break()
        End Try
    End Function

    ''' <summary>
    ''' XmlConvert.EncodeName escapes any character that is not allowed in an XML name, including a
    ''' leading digit, so "30" is written with its first character escaped. DecodeName on import
    ''' restores it exactly.
    ''' </summary>
    Private Function EncodeString(ByVal szSource As String, ByRef szDest As String) As Boolean
        Dim a As ASCIIEncoding = New ASCIIEncoding()
        Try
            szDest = System.Xml.XmlConvert.EncodeName(szSource)
            Return True
        Catch ex As Exception
            Debugger.Break()
        End Try
    End Function

    ''' <summary>
    ''' Writes the collection to the path given to the constructor and returns False if encoding or
    ''' saving failed. Field-only properties such as DevMode are not part of the output.
    ''' </summary>
    Public Function SaveSettings() As Boolean
        Return Me.ExportNameValueCollection(mszPath, mcolSettings)
    End Function

    ''' <summary>
    ''' A missing key reads as "", so callers cannot tell an unset address from one that was saved
    ''' empty.
    ''' </summary>
    Public Property WebserviceAddress() As String
        Get
            Dim szWebserviceAddress As String

            Try
                szWebserviceAddress = mcolSettings.Item("WebserviceAddress")
                If szWebserviceAddress Is Nothing Then szWebserviceAddress = ""
            Catch ex As Exception
                szWebserviceAddress = ""
            End Try

            Return szWebserviceAddress
        End Get

        Set(ByVal value As String)
            ' Set replaces every value held under the key, which also collapses any duplicate
            ' values loaded from the file into this one.
            mcolSettings.Set("WebserviceAddress", value)
        End Set
    End Property

    ''' <summary>
    ''' Reads "" when no user has been stored yet; the setter creates the key on first use.
    ''' </summary>
    Public Property LastUserLogin() As String

        Get
            Dim szUser As String

            Try
                szUser = mcolSettings.Item("LastUserLogin")
                If szUser Is Nothing Then szUser = ""
            Catch ex As Exception
                szUser = ""
            End Try

            Return szUser

        End Get

        Set(ByVal Value As String)
            mcolSettings.Set("LastUserLogin", Value)
        End Set

    End Property

    ''' <summary>
    ''' Kept as text rather than a number, and "0" when the key is unset; callers do any numeric
    ''' conversion themselves.
    ''' </summary>
    Public Property Scanner1Type() As String

        Get

            Dim szScanner As String

            Try
                szScanner = mcolSettings.Item("Scanner1Type")
                If szScanner Is Nothing Then
                    'Default at 0 In Case mcolSettings.Item("Scanner1Type") doesn't Exist
                    szScanner = "0"
                End If
            Catch ex As Exception
                szScanner = "0"
            End Try
            Return szScanner


        End Get
        Set(ByVal Value As String)
            mcolSettings.Set("Scanner1Type", Value)
        End Set
    End Property

    ''' <summary>
    ''' Same rules as Scanner1Type under its own key.
    ''' </summary>
    Public Property Scanner2Type() As String

        Get

            Dim szScanner As String

            Try
                szScanner = mcolSettings.Item("Scanner2Type")
                If szScanner Is Nothing Then
                    'Default at 0 In Case mcolSettings.Item("Scanner2Type") doesn't Exist
                    szScanner = "0"
                End If
            Catch ex As Exception
                szScanner = "0"
            End Try
            Return szScanner


        End Get
        Set(ByVal Value As String)
            mcolSettings.Set("Scanner2Type", Value)
        End Set
    End Property

    ''' <summary>
    ''' Returns "" when unset, so callers must check for empty text before opening a connection with
    ''' it.
    ''' </summary>
    Public Property DatabaseConnectionString() As String

        Get
            Dim szCnxnString As String

            Try
                szCnxnString = mcolSettings.Item("DatabaseConnectionString")
                If szCnxnString Is Nothing Then szCnxnString = ""
            Catch ex As Exception
                szCnxnString = ""
            End Try

            Return szCnxnString

        End Get

        Set(ByVal Value As String)
            mcolSettings.Set("DatabaseConnectionString", Value)
        End Set

    End Property

    ''' <summary>
    ''' CInt of Nothing is 0, so a missing key reads as 0, while a stored value that is not a
    ''' number, such as "abc", throws into the Catch and reads as -1. CInt also rounds decimal text
    ''' to even, so "2.5" reads as 2.
    ''' </summary>
    Public Property CurrentAppUserID() As Integer

        Get
            Dim nCurrentAppUserID As Integer

            Try
                nCurrentAppUserID = CInt(mcolSettings.Item("CurrentAppUserID"))
            Catch ex As Exception
                nCurrentAppUserID = -1
            End Try

            Return nCurrentAppUserID

        End Get

        Set(ByVal Value As Integer)
            ' Saved as plain digits, for example 42 becomes "42", which the getter's CInt reads
            ' back.
            mcolSettings.Set("CurrentAppUserID", Value.ToString)
        End Set

    End Property

    ''' <summary>
    ''' Uses the same conversion as CurrentAppUserID: a missing key gives 0 and non-numeric text
    ''' gives -1.
    ''' </summary>
    Public Property CurrentMaterialGroupID() As Integer
        Get
            Dim nCurrentMatGrpID As Integer
            Try
                nCurrentMatGrpID = CInt(mcolSettings.Item("CurrentMaterialGroupID"))
            Catch ex As Exception
                nCurrentMatGrpID = -1
            End Try

            Return nCurrentMatGrpID
        End Get

        Set(ByVal Value As Integer)
            mcolSettings.Set("CurrentMaterialGroupID", Value.ToString)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same conversion as CurrentAppUserID: a missing key gives 0 and non-numeric text
    ''' gives -1.
    ''' </summary>
    Public Property CurrentProduceID() As Integer

        Get

            Dim nCurrentProduceID As Integer

            Try
                nCurrentProduceID = CInt(mcolSettings.Item("CurrentProduceID"))
            Catch ex As Exception
                nCurrentProduceID = -1
            End Try

            Return nCurrentProduceID

        End Get

        Set(ByVal Value As Integer)
            mcolSettings.Set("CurrentProduceID", Value.ToString)
        End Set

    End Property


    ''' <summary>
    ''' Both a missing key (CInt of Nothing) and a non-numeric value give 0 here, because the Catch
    ''' uses 0 rather than -1.
    ''' </summary>
    Public Property CurrentSiteID() As Integer

        Get

            Dim nCurrentSiteID As Integer

            Try
                nCurrentSiteID = CInt(mcolSettings.Item("CurrentSiteID"))
            Catch ex As Exception
                nCurrentSiteID = 0
            End Try

            Return nCurrentSiteID

        End Get

        Set(ByVal Value As Integer)
            mcolSettings.Set("CurrentSiteID", Value.ToString)
        End Set

    End Property

    ''' <summary>
    ''' Despite the variable's name, this holds text, and it defaults to "" when unset.
    ''' </summary>
    Public Property CurrentSiteDescription() As String

        Get

            Dim nCurrentSiteID As String

            Try
                nCurrentSiteID = mcolSettings.Item("CurrentSiteDescription")
                If nCurrentSiteID Is Nothing Then nCurrentSiteID = ""
            Catch ex As Exception
                nCurrentSiteID = ""
            End Try

            Return nCurrentSiteID

        End Get

        Set(ByVal Value As String)
            mcolSettings.Set("CurrentSiteDescription", Value)
        End Set

    End Property

    ''' <summary>
    ''' Scans the keys for an exact match before reading, so a missing key keeps the default 1
    ''' instead of CInt of Nothing giving 0. Non-numeric text throws before the assignment, so it
    ''' also reads as 1. The integer is cast to Common.LocationMode without a range check.
    ''' </summary>
    Public Property LocationMode() As Common.LocationMode
        Get
            Dim nLocationMode As Integer = 1
            'determine if LocationMode exists in the configuration collection
            Try
                For Each szKey As String In mcolSettings.Keys
                    If szKey = "LocationMode" Then
                        nLocationMode = CInt(mcolSettings.Item("LocationMode"))
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
            Return CType(nLocationMode, Common.LocationMode)
        End Get
        Set(ByVal Value As Common.LocationMode)
            ' Stores the enum's underlying integer as text. For example, a member with value 2 is
            ' saved as "2".
            mcolSettings.Set("LocationMode", CStr(CType(Value, Integer).ToString))
        End Set
    End Property

    ''' <summary>
    ''' Uses the same key scan as LocationMode but defaults to 4. Both a missing key and non-numeric
    ''' text return 4, and the result is cast without a range check.
    ''' </summary>
    Public Property SaveOn() As Common.SaveOn
        Get
            Dim nSaveOn As Integer = 4
            Try
                For Each szKey As String In mcolSettings.Keys
                    If szKey = "SaveOn" Then
                        nSaveOn = CInt(mcolSettings.Item("SaveOn"))
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
            Return CType(nSaveOn, Common.SaveOn)
        End Get
        Set(ByVal Value As Common.SaveOn)
            mcolSettings.Set("SaveOn", CStr(CType(Value, Integer).ToString))
        End Set
    End Property

    ''' <summary>
    ''' Both a missing key and non-numeric text give 0: the default is assigned first, CInt of
    ''' Nothing is also 0, and the empty Catch leaves the value as it was.
    ''' </summary>
    Public Property ValidationType() As Integer

        Get

            Dim nValStockID As Integer = 0

            Try
                nValStockID = CInt(mcolSettings.Item("ValidationType"))
            Catch ex As Exception

            End Try

            Return nValStockID

        End Get

        Set(ByVal Value As Integer)
            mcolSettings.Set("ValidationType", Value.ToString)
        End Set

    End Property

    ''' <summary>
    ''' Only a missing key, which reads as Nothing, triggers the default "R". A prefix saved as
    ''' empty text comes back as "".
    ''' </summary>
    Public Property RoomPrefix() As String

        Get

            Dim szRoomPrefix As String

            Try
                szRoomPrefix = mcolSettings.Item("RoomPrefix")
                If szRoomPrefix Is Nothing Then szRoomPrefix = "R"
            Catch ex As Exception
                szRoomPrefix = "R"
            End Try

            Return szRoomPrefix

        End Get

        Set(ByVal Value As String)
            mcolSettings.Set("RoomPrefix", Value)
        End Set

    End Property

    ''' <summary>
    ''' Defaults to "W" under the same rule as RoomPrefix: a stored empty string is returned as is.
    ''' </summary>
    Public Property RowPrefix() As String

        Get

            Dim szRowPrefix As String

            Try
                szRowPrefix = mcolSettings.Item("RowPrefix")
                If szRowPrefix Is Nothing Then szRowPrefix = "W"
            Catch ex As Exception
                szRowPrefix = "W"
            End Try

            Return szRowPrefix

        End Get

        Set(ByVal Value As String)
            mcolSettings.Set("RowPrefix", Value)
        End Set

    End Property

    Public Property ColPrefix() As String

        Get

            Dim szColPrefix As String

            Try
                szColPrefix = mcolSettings.Item("ColPrefix")
                If szColPrefix Is Nothing Then szColPrefix = "C"
            Catch ex As Exception
                szColPrefix = "C"
            End Try

            Return szColPrefix

        End Get

        Set(ByVal Value As String)
            mcolSettings.Set("ColPrefix", Value)
        End Set

    End Property

    Public Property HeiPrefix() As String

        Get

            Dim szHeiPrefix As String

            Try
                szHeiPrefix = mcolSettings.Item("HeiPrefix")
                If szHeiPrefix Is Nothing Then szHeiPrefix = "H"
            Catch ex As Exception
                szHeiPrefix = "H"
            End Try

            Return szHeiPrefix

        End Get

        Set(ByVal Value As String)
            mcolSettings.Set("HeiPrefix", Value)
        End Set

    End Property

    ''' <summary>
    ''' Defaults to False. CStr in the setter writes "True" or "False", which CBool parses back.
    ''' </summary>
    Public Property UsePalletInformationScreen() As Boolean

        Get

            Dim szSetting As String

            Try
                szSetting = mcolSettings.Item("UsePalletInformationScreen")
                If szSetting Is Nothing Then szSetting = "False"
            Catch ex As Exception
                szSetting = "False"
            End Try

            Return CBool(szSetting)

        End Get

        Set(ByVal Value As Boolean)
            mcolSettings.Set("UsePalletInformationScreen", CStr(Value))
        End Set

    End Property

    ''' <summary>
    ''' Room and row default to required (True), while column and height default to not required
    ''' (False). CBool runs after the Try, so unparsable text throws.
    ''' </summary>
    Public Property RequiredRoom() As Boolean

        Get

            Dim szRequiredRoom As String

            Try
                szRequiredRoom = mcolSettings.Item("RequiredRoom")
                If szRequiredRoom Is Nothing Then szRequiredRoom = "True"
            Catch ex As Exception
                szRequiredRoom = "True"
            End Try

            Return CBool(szRequiredRoom)

        End Get

        Set(ByVal Value As Boolean)
            mcolSettings.Set("RequiredRoom", CStr(Value))
        End Set

    End Property

    Public Property RequiredRow() As Boolean

        Get

            Dim szRequiredRow As String

            Try
                szRequiredRow = mcolSettings.Item("RequiredRow")
                If szRequiredRow Is Nothing Then szRequiredRow = "True"
            Catch ex As Exception
                szRequiredRow = "True"
            End Try

            Return CBool(szRequiredRow)

        End Get

        Set(ByVal Value As Boolean)
            mcolSettings.Set("RequiredRow", CStr(Value))
        End Set

    End Property

    Public Property RequiredCol() As Boolean

        Get

            Dim szRequiredCol As String

            Try
                szRequiredCol = mcolSettings.Item("RequiredCol")
                If szRequiredCol Is Nothing Then szRequiredCol = "False"
            Catch ex As Exception
                szRequiredCol = "False"
            End Try

            Return CBool(szRequiredCol)

        End Get

        Set(ByVal Value As Boolean)
            mcolSettings.Set("RequiredCol", CStr(Value))
        End Set

    End Property

    Public Property SingleYardPerDocketMod11() As Boolean

        Get

            Dim szSingleYardPerDocketMod11 As String

            Try
                szSingleYardPerDocketMod11 = mcolSettings.Item("SingleYardPerDocketMod11")
                If szSingleYardPerDocketMod11 Is Nothing Then szSingleYardPerDocketMod11 = "False"
            Catch ex As Exception
                szSingleYardPerDocketMod11 = "False"
            End Try

            Return CBool(szSingleYardPerDocketMod11)

        End Get

        Set(ByVal Value As Boolean)
            mcolSettings.Set("SingleYardPerDocketMod11", CStr(Value))
        End Set

    End Property

    ''' <summary>
    ''' Reads the text like the other flags but returns it without CBool. The conversion to Boolean
    ''' happens implicitly at the Return, after the Try, so "True" and "False" behave as in the
    ''' other flags.
    ''' </summary>
    Public Property BinReceiptsAllowOverrideSite() As Boolean
        Get
            Dim bOverride As String
            Try
                bOverride = mcolSettings.Item("BinReceiptsAllowOverrideSite")
                If bOverride Is Nothing Then bOverride = "False"
            Catch ex As Exception
                bOverride = "False"
            End Try

            Return (bOverride)
        End Get

        Set(ByVal value As Boolean)
            mcolSettings.Set("BinReceiptsAllowOverrideSite", CStr(value))
        End Set
    End Property

    Public Property BinReceiptsUsePickBlock() As Boolean

        Get

            Dim szBinReceiptsUsePickBlock As String

            Try
                szBinReceiptsUsePickBlock = mcolSettings.Item("BinReceiptsUsePickBlock")
                If szBinReceiptsUsePickBlock Is Nothing Then szBinReceiptsUsePickBlock = "False"
            Catch ex As Exception
                szBinReceiptsUsePickBlock = "False"
            End Try

            Return CBool(szBinReceiptsUsePickBlock)

        End Get

        Set(ByVal Value As Boolean)
            mcolSettings.Set("BinReceiptsUsePickBlock", CStr(Value))
        End Set

    End Property

    Public Property RequiredHei() As Boolean

        Get

            Dim szRequiredHei As String

            Try
                szRequiredHei = mcolSettings.Item("RequiredHei")
                If szRequiredHei Is Nothing Then szRequiredHei = "False"
            Catch ex As Exception
                szRequiredHei = "False"
            End Try

            Return CBool(szRequiredHei)

        End Get

        Set(ByVal Value As Boolean)
            mcolSettings.Set("RequiredHei", CStr(Value))
        End Set

    End Property

    ''' <summary>
    ''' Defaults to False. AutoRFSendFrequency is stored separately and keeps its own default
    ''' whatever this flag holds.
    ''' </summary>
    Public Property AutoRFSend() As Boolean

        Get

            Dim szAutoRFSend As String

            Try
                szAutoRFSend = mcolSettings.Item("AutoRFSend")
                If szAutoRFSend Is Nothing Then szAutoRFSend = "False"
            Catch ex As Exception
                szAutoRFSend = "False"
            End Try

            Return CBool(szAutoRFSend)

        End Get

        Set(ByVal Value As Boolean)
            mcolSettings.Set("AutoRFSend", CStr(Value))
        End Set

    End Property

    ''' <summary>
    ''' This flag defaults to True, so bin lot validation is off unless the file stores False.
    ''' </summary>
    Public Property NoBinLotValidation() As Boolean

        Get

            Dim szBinLotValidation As String

            Try
                szBinLotValidation = mcolSettings.Item("NoBinLotValidation")
                If szBinLotValidation Is Nothing Then szBinLotValidation = "True"
            Catch ex As Exception
                szBinLotValidation = "True"
            End Try

            Return CBool(szBinLotValidation)

        End Get

        Set(ByVal Value As Boolean)
            mcolSettings.Set("NoBinLotValidation", CStr(Value))
        End Set

    End Property

    ''' <summary>
    ''' The text default "30" goes through CInt after the Try, so stored non-numeric text throws to
    ''' the caller instead of falling back to 30.
    ''' </summary>
    Public Property AutoRFSendFrequency() As Integer

        Get

            Dim nAutoRFSendFrequency As String

            Try
                nAutoRFSendFrequency = mcolSettings.Item("AutoRFSendFrequency")
                If nAutoRFSendFrequency Is Nothing Then nAutoRFSendFrequency = "30"
            Catch ex As Exception
                nAutoRFSendFrequency = "30"
            End Try

            Return CInt(nAutoRFSendFrequency)

        End Get

        Set(ByVal Value As Integer)
            mcolSettings.Set("AutoRFSendFrequency", CStr(Value))
        End Set

    End Property

    Public Property SingleYardPerDocket() As Boolean

        Get

            Dim szSingleYardPerDocket As String

            Try
                szSingleYardPerDocket = mcolSettings.Item("SingleYardPerDocket")
                If szSingleYardPerDocket Is Nothing Then szSingleYardPerDocket = "False"
            Catch ex As Exception
                szSingleYardPerDocket = "False"
            End Try

            Return CBool(szSingleYardPerDocket)

        End Get

        Set(ByVal Value As Boolean)
            mcolSettings.Set("SingleYardPerDocket", CStr(Value))
        End Set

    End Property

    ''' <summary>
    ''' Defaults to False. This value is stored in the file, unlike the field-only UpdateMasterdata
    ''' and AutoMasterdataStatus.
    ''' </summary>
    Public Property BinReceiptAutoMasterdataDownload() As Boolean
        Get
            Dim szBinReceiptAutoMasterdataDownload As String

            Try
                szBinReceiptAutoMasterdataDownload = mcolSettings.Item("BinReceiptAutoMasterdataDownload")
                If szBinReceiptAutoMasterdataDownload Is Nothing Then szBinReceiptAutoMasterdataDownload = "False"
            Catch ex As Exception
                szBinReceiptAutoMasterdataDownload = "False"
            End Try

            Return CBool(szBinReceiptAutoMasterdataDownload)
        End Get
        Set(ByVal Value As Boolean)
            mcolSettings.Set("BinReceiptAutoMasterdataDownload", CStr(Value))
        End Set
    End Property

    ''' <summary>
    ''' Each BinReceipt prefix defaults to its own letter only when the key is missing; stored empty
    ''' text is returned as "".
    ''' </summary>
    Public Property BinReceiptDocketNumberPrefix() As String
        Get
            Dim szBinReceiptDocketNumberPrefix As String

            Try
                szBinReceiptDocketNumberPrefix = mcolSettings.Item("BinReceiptDocketNumberPrefix")
                If szBinReceiptDocketNumberPrefix Is Nothing Then szBinReceiptDocketNumberPrefix = "D"
            Catch ex As Exception
                szBinReceiptDocketNumberPrefix = "D"
            End Try

            Return szBinReceiptDocketNumberPrefix
        End Get
        Set(ByVal value As String)
            mcolSettings.Set("BinReceiptDocketNumberPrefix", value)
        End Set
    End Property

    Public Property BinReceiptTruckCompanyPrefix() As String
        Get
            Dim szBinReceiptTruckCompanyPrefix As String

            Try
                szBinReceiptTruckCompanyPrefix = mcolSettings.Item("BinReceiptTruckCompanyPrefix")
                If szBinReceiptTruckCompanyPrefix Is Nothing Then szBinReceiptTruckCompanyPrefix = "T"
            Catch ex As Exception
                szBinReceiptTruckCompanyPrefix = "T"
            End Try

            Return szBinReceiptTruckCompanyPrefix
        End Get
        Set(ByVal value As String)
            mcolSettings.Set("BinReceiptTruckCompanyPrefix", value)
        End Set
    End Property

    Public Property BinReceiptPickGangPrefix() As String
        Get
            Dim szBinReceiptPickGangPrefix As String

            Try
                szBinReceiptPickGangPrefix = mcolSettings.Item("BinReceiptPickGangPrefix")
                If szBinReceiptPickGangPrefix Is Nothing Then szBinReceiptPickGangPrefix = "P"
            Catch ex As Exception
                szBinReceiptPickGangPrefix = "P"
            End Try

            Return szBinReceiptPickGangPrefix
        End Get
        Set(ByVal value As String)
            mcolSettings.Set("BinReceiptPickGangPrefix", value)
        End Set
    End Property

    ''' <summary>
    ''' Defaults to "*" when the key is missing.
    ''' </summary>
    Public Property CCQCPinPrefix() As String
        Get
            Dim szCCQCPinPrefix As String

            Try
                szCCQCPinPrefix = mcolSettings.Item("CCQCPinPrefix")
                If szCCQCPinPrefix Is Nothing Then szCCQCPinPrefix = "*"
            Catch ex As Exception
                szCCQCPinPrefix = "*"
            End Try

            Return szCCQCPinPrefix
        End Get
        Set(ByVal value As String)
            mcolSettings.Set("CCQCPinPrefix", value)
        End Set
    End Property

    Public Property BinReceiptRoomPrefix() As String
        Get
            Dim szBinReceiptRoomPrefix As String

            Try
                szBinReceiptRoomPrefix = mcolSettings.Item("BinReceiptRoomPrefix")
                If szBinReceiptRoomPrefix Is Nothing Then szBinReceiptRoomPrefix = "R"
            Catch ex As Exception
                szBinReceiptRoomPrefix = "R"
            End Try

            Return szBinReceiptRoomPrefix
        End Get
        Set(ByVal value As String)
            mcolSettings.Set("BinReceiptRoomPrefix", value)
        End Set
    End Property

    Public Property BinReceiptBinTypePrefix() As String
        Get
            Dim szBinReceiptBinTypePrefix As String

            Try
                szBinReceiptBinTypePrefix = mcolSettings.Item("BinReceiptBinTypePrefix")
                If szBinReceiptBinTypePrefix Is Nothing Then szBinReceiptBinTypePrefix = "B"
            Catch ex As Exception
                szBinReceiptBinTypePrefix = "B"
            End Try

            Return szBinReceiptBinTypePrefix
        End Get
        Set(ByVal value As String)
            mcolSettings.Set("BinReceiptBinTypePrefix", value)
        End Set
    End Property


    Public Property DevMode() As Boolean
        Get
            Return mbDevMode
        End Get
        Set(ByVal value As Boolean)
            mbDevMode = value
        End Set
    End Property


    ''' <summary>
    ''' A missing key reads as -1 because the text "-1" is substituted before CInt, unlike
    ''' CurrentAppUserID, where a missing key reads as 0. CInt runs after the Try, so non-numeric
    ''' text throws to the caller. The other Integer defaults below follow the same pattern.
    ''' </summary>
    Public Property BinReceiptPickGangDefault() As Integer
        Get
            Dim nDefault As String

            Try
                nDefault = mcolSettings.Item("BinReceiptPickGangDefault")
                If nDefault Is Nothing Then nDefault = "-1"
            Catch ex As Exception
                nDefault = "-1"
            End Try

            Return CInt(nDefault)
        End Get
        Set(ByVal Value As Integer)
            mcolSettings.Set("BinReceiptPickGangDefault", CStr(Value))
        End Set
    End Property

    Public Property BinReceiptTruckCompanyDefault() As Integer
        Get
            Dim nDefault As String

            Try
                nDefault = mcolSettings.Item("BinReceiptTruckCompanyDefault")
                If nDefault Is Nothing Then nDefault = "-1"
            Catch ex As Exception
                nDefault = "-1"
            End Try

            Return CInt(nDefault)
        End Get
        Set(ByVal Value As Integer)
            mcolSettings.Set("BinReceiptTruckCompanyDefault", CStr(Value))
        End Set
    End Property

    Public Property BinReceiptTargetLocationDefault() As Integer
        Get
            Dim nDefault As String

            Try
                nDefault = mcolSettings.Item("BinReceiptTargetLocationDefault")
                If nDefault Is Nothing Then nDefault = "-1"
            Catch ex As Exception
                nDefault = "-1"
            End Try

            Return CInt(nDefault)
        End Get
        Set(ByVal Value As Integer)
            mcolSettings.Set("BinReceiptTargetLocationDefault", CStr(Value))
        End Set
    End Property

    Public Property BinReceiptBinTypeDefault() As Integer
        Get
            Dim nDefault As String

            Try
                nDefault = mcolSettings.Item("BinReceiptBinTypeDefault")
                If nDefault Is Nothing Then nDefault = "-1"
            Catch ex As Exception
                nDefault = "-1"
            End Try

            Return CInt(nDefault)
        End Get
        Set(ByVal Value As Integer)
            mcolSettings.Set("BinReceiptBinTypeDefault", CStr(Value))
        End Set
    End Property

    Public Property BinReceiptExtraLogging() As Boolean

        Get
            Dim szSetting As String

            Try
                szSetting = mcolSettings.Item("BinReceiptExtraLogging")
                If szSetting Is Nothing Then szSetting = "False"
            Catch ex As Exception
                szSetting = "False"
            End Try

            Return CBool(szSetting)

        End Get

        Set(ByVal Value As Boolean)
            mcolSettings.Set("BinReceiptExtraLogging", CStr(Value))
        End Set

    End Property

    ''' <summary>
    ''' Defaults to False. The timeout comes from AutoLogoutTime, which is stored separately.
    ''' </summary>
    Public Property AutoLogout() As Boolean
        Get
            Dim szValue As String

            Try
                szValue = mcolSettings.Item("AutoLogout")
                If szValue Is Nothing Then szValue = "False"
            Catch ex As Exception
                szValue = "False"
            End Try

            Return CBool(szValue)
        End Get
        Set(ByVal Value As Boolean)
            mcolSettings.Set("AutoLogout", CStr(Value))
        End Set
    End Property

    ''' <summary>
    ''' Kept as text with a default of "15", so callers must convert it and handle a non-numeric
    ''' value themselves.
    ''' </summary>
    Public Property AutoLogoutTime() As String
        Get
            Dim szValue As String

            Try
                szValue = mcolSettings.Item("AutoLogoutTime")
                If szValue Is Nothing Then szValue = "15"
            Catch ex As Exception
                szValue = "15"
            End Try

            Return szValue
        End Get
        Set(ByVal Value As String)
            mcolSettings.Set("AutoLogoutTime", Value)
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True, so this is on unless the file stores False.
    ''' </summary>
    Public Property TimeSync() As Boolean
        Get
            Dim szTimeSync As String

            Try
                szTimeSync = mcolSettings.Item("TimeSync")
                If szTimeSync Is Nothing Then szTimeSync = "True"
            Catch ex As Exception
                szTimeSync = "True"
            End Try

            Return CBool(szTimeSync)
        End Get
        Set(ByVal Value As Boolean)
            mcolSettings.Set("TimeSync", CStr(Value))
        End Set
    End Property

    Public Property BinTransferTruckCompanyDefault() As Integer
        Get
            Dim nDefault As String

            Try
                nDefault = mcolSettings.Item("BinTransferTruckCompanyDefault")
                If nDefault Is Nothing Then nDefault = "-1"
            Catch ex As Exception
                nDefault = "-1"
            End Try


            Return CInt(nDefault)
        End Get

        Set(ByVal Value As Integer)
            mcolSettings.Set("BinTransferTruckCompanyDefault", CStr(Value))
        End Set
    End Property

    Public Property BinTransferTransferSiteDefault() As Integer
        Get
            Dim nDefault As String

            Try
                nDefault = mcolSettings.Item("BinTransferTransferSiteDefault")
                If nDefault Is Nothing Then nDefault = "-1"
            Catch ex As Exception
                nDefault = "-1"
            End Try


            Return CInt(nDefault)
        End Get

        Set(ByVal Value As Integer)
            mcolSettings.Set("BinTransferTransferSiteDefault", CStr(Value))
        End Set
    End Property

    Public Property EmptyBinTruckCoDefault() As Integer
        Get
            Dim nDefault As String

            Try
                nDefault = mcolSettings.Item("EmptyBinTruckCoDefault")
                If nDefault Is Nothing Then nDefault = "-1"
            Catch ex As Exception
                nDefault = "-1"
            End Try


            Return CInt(nDefault)
        End Get

        Set(ByVal Value As Integer)
            mcolSettings.Set("EmptyBinTruckCoDefault", CStr(Value))
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 72 when the key is missing. Non-numeric text throws at the CInt after the Try.
    ''' </summary>
    Public Property BinReceiptExpectedQuantity() As Integer
        Get
            Dim nDefault As String


            Try
                nDefault = mcolSettings.Item("BinReceiptExpectedQuantity")
                If nDefault Is Nothing Then nDefault = "72"
            Catch ex As Exception
                nDefault = "72" 'default for apple bin Reciepts
            End Try

            Return CInt(nDefault)
        End Get

        Set(ByVal Value As Integer)
            mcolSettings.Set("BinReceiptExpectedQuantity", CStr(Value))
        End Set
    End Property

    Public Property EmptyBinBinTypeDefault() As Integer
        Get
            Dim nDefault As String

            Try
                nDefault = mcolSettings.Item("EmptyBinBinTypeDefault")
                If nDefault Is Nothing Then nDefault = "-1"
            Catch ex As Exception
                nDefault = "-1"
            End Try

            Return CInt(nDefault)
        End Get
        Set(ByVal Value As Integer)
            mcolSettings.Set("EmptyBinBinTypeDefault", CStr(Value))
        End Set
    End Property

    Public Property BinTransferLoadoutSiteDefault() As Integer
        Get
            Dim nDefault As String

            Try
                nDefault = mcolSettings.Item("BinTransferLoadoutSiteDefault")
                If nDefault Is Nothing Then nDefault = "-1"
            Catch ex As Exception
                nDefault = "-1"
            End Try

            Return CInt(nDefault)
        End Get
        Set(ByVal Value As Integer)
            mcolSettings.Set("BinTransferLoadoutSiteDefault", CStr(Value))
        End Set
    End Property


    ''' <summary>
    ''' Returns -1 until a value is stored; the setter writes the integer as plain digits.
    ''' </summary>
    Public Property BinReceiptStickyRoomID() As Integer
        Get
            Dim nDefault As String

            Try
                nDefault = mcolSettings.Item("BinReceiptStickyRoomID")
                If nDefault Is Nothing Then nDefault = "-1"
            Catch ex As Exception
                nDefault = "-1"
            End Try

            Return CInt(nDefault)
        End Get
        Set(ByVal Value As Integer)
            mcolSettings.Set("BinReceiptStickyRoomID", CStr(Value))
        End Set
    End Property

    Public Property BinReceiptStickyRowID() As Integer
        Get
            Dim nDefault As String

            Try
                nDefault = mcolSettings.Item("BinReceiptStickyRowID")
                If nDefault Is Nothing Then nDefault = "-1"
            Catch ex As Exception
                nDefault = "-1"
            End Try

            Return CInt(nDefault)
        End Get
        Set(ByVal Value As Integer)
            mcolSettings.Set("BinReceiptStickyRowID", CStr(Value))
        End Set
    End Property

    ''' <summary>
    ''' The key keeps this exact spelling on disk, so renaming the string would orphan any value
    ''' already saved under it.
    ''' </summary>
    Public Property ConditionCheckingStickeySampleSizeZespriID() As Integer
        Get
            Dim nDefault As String

            Try
                nDefault = mcolSettings.Item("ConditionCheckingStickeySampleSizeZespriID")
                If nDefault Is Nothing Then nDefault = "-1"
            Catch ex As Exception
                nDefault = "-1"
            End Try

            Return CInt(nDefault)
        End Get
        Set(ByVal Value As Integer)
            mcolSettings.Set("ConditionCheckingStickeySampleSizeZespriID", CStr(Value))
        End Set
    End Property

    Public Property ConditionCheckingStickeySampleSizeNonZespriID() As Integer
        Get
            Dim nDefault As String

            Try
                nDefault = mcolSettings.Item("ConditionCheckingStickeySampleSizeNonZespriID")
                If nDefault Is Nothing Then nDefault = "-1"
            Catch ex As Exception
                nDefault = "-1"
            End Try

            Return CInt(nDefault)
        End Get
        Set(ByVal Value As Integer)
            mcolSettings.Set("ConditionCheckingStickeySampleSizeNonZespriID", CStr(Value))
        End Set
    End Property

    ''' <summary>
    ''' Defaults to 24 when the key is missing. CInt runs after the Try, so non-numeric text throws
    ''' to the caller.
    ''' </summary>
    Public Property BinReceiptStickyExpectedQuantity() As Integer
        Get
            Dim nQty As String
            Try
                nQty = mcolSettings.Item("BinReceiptStickyExpectedQuantity")
                If nQty Is Nothing Then nQty = "24"
            Catch ex As Exception
                nQty = "24"
            End Try

            Return CInt(nQty)

        End Get
        Set(ByVal Value As Integer)
            mcolSettings.Set("BinReceiptStickyExpectedQuantity", CStr(Value))
        End Set
    End Property


End Class
