' Wraps a remote SOAP web service so that callers can use each of its operations as an ordinary
' method, mostly as a blocking method plus a Begin/End pair for asynchronous use. Every method
' hands the operation name and its arguments, in declared order, to the inherited Invoke or
' BeginInvoke. These serialise them into a document/literal wrapped request sent to the address
' held in Url. The reply comes back as an object array: element 0 is the return value and the
' later elements are the ByRef parameters in declared order. Each method casts those elements back
' into its result and ByRef arguments. A Begin call must be paired with the matching End call,
' passing the IAsyncResult it returned, to collect outputs and any fault.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace TelroVikRFServer

    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Web.Services.WebServiceBindingAttribute(Name:="TelroVikRFSoap", [Namespace]:="http://tempuri.org/"), _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Object()))> _
    Partial Public Class TelroVikRF
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Sets the default endpoint. Callers that need a different server can assign Url after
        ''' construction and before making a call, because each request reads Url when it is sent.
        ''' DebuggerStepThrough on the class makes the debugger step over all of these wrappers, so
        ''' break inside them explicitly if needed.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.Url = "http://rfserver.example/telrovikrf/telrovikrf.asmx"
        End Sub

        ''' <summary>
        ''' The attribute supplies the SOAPAction header and both namespaces. Wrapped nests the
        ''' parameters inside an element named after the operation, and Literal sends them as plain
        ''' schema-described XML rather than SOAP encoding. The string given to Invoke must stay
        ''' equal to this method's name, because Invoke finds these settings by looking that name up
        ''' on this class. The Begin/End pair below relies on the same lookup.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetLoadoutValidationData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetLoadoutValidationData(ByVal szEnvelope As String, ByRef dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByRef szErrorMessage As String) As Boolean
            ' All four arguments go on the wire, including the current values of the ByRef dst and
            ' szErrorMessage, so whatever the caller leaves in them is sent too. Invoke pairs
            ' array entries with this method's parameters by position, so the array order must
            ' match the parameter list exactly.
            Dim results() As Object = Me.Invoke("GetLoadoutValidationData", New Object() {szEnvelope, dst, nMaterialGroupID, szErrorMessage})
            ' Only ByRef parameters come back, so results(1) is dst and results(2) is
            ' szErrorMessage; the ByVal szEnvelope and nMaterialGroupID take no slots. dst is
            ' rebound to the DataSet deserialised from the reply, so other references to the
            ' caller's original DataSet do not see the server's data.
            dst = CType(results(1), System.Data.DataSet)
            szErrorMessage = CType(results(2), String)
            ' results(0) is always the operation's own return value, ahead of every ByRef output.
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Every ByRef parameter becomes ByVal here because nothing can be written back when the
        ''' call only starts. The method returns at once, and the outputs are collected later by
        ''' EndGetLoadoutValidationData. callback runs when the call completes, and asyncState
        ''' travels unchanged on the returned IAsyncResult for the callback to read.
        ''' </summary>
        Public Function BeginGetLoadoutValidationData(ByVal szEnvelope As String, ByVal dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Passes the synchronous method's name so BeginInvoke uses that method's SOAP
            ' attributes. The argument array must have the same order as in
            ' GetLoadoutValidationData.
            Return Me.BeginInvoke("GetLoadoutValidationData", New Object() {szEnvelope, dst, nMaterialGroupID, szErrorMessage}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Takes only the outputs, dst and szErrorMessage, in the same ByRef order as the
        ''' synchronous method, so the same result indices apply.
        ''' </summary>
        Public Function EndGetLoadoutValidationData(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' EndInvoke waits for the reply if it has not arrived yet. It also rethrows any SOAP
            ' fault or transport error from the call, so exceptions surface here rather than at
            ' the Begin call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1), System.Data.DataSet)
            szErrorMessage = CType(results(2), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Same binding style as GetLoadoutValidationData, with szSite added as the first input.
        ''' The request order is therefore szSite, szEnvelope, dst, nMaterialGroupID,
        ''' szErrorMessage.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetLoadoutValidationSummaryData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetLoadoutValidationSummaryData(ByVal szSite As String, ByVal szEnvelope As String, ByRef dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.Invoke("GetLoadoutValidationSummaryData", New Object() {szSite, szEnvelope, dst, nMaterialGroupID, szErrorMessage})
            ' The leading ByVal szSite and szEnvelope and the later nMaterialGroupID take no reply
            ' slots, so dst is still results(1) and szErrorMessage results(2).
            dst = CType(results(1), System.Data.DataSet)
            szErrorMessage = CType(results(2), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Mirrors the synchronous argument order, with szSite first; a mismatch would send values
        ''' under the wrong element names.
        ''' </summary>
        Public Function BeginGetLoadoutValidationSummaryData(ByVal szSite As String, ByVal szEnvelope As String, ByVal dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetLoadoutValidationSummaryData", New Object() {szSite, szEnvelope, dst, nMaterialGroupID, szErrorMessage}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Reads the same indices as the synchronous form; must receive the IAsyncResult from
        ''' BeginGetLoadoutValidationSummaryData, not from another Begin method.
        ''' </summary>
        Public Function EndGetLoadoutValidationSummaryData(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1), System.Data.DataSet)
            szErrorMessage = CType(results(2), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' dst is both sent and replaced: after the call the caller's variable holds the DataSet
        ''' from the reply, not the one passed in.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendLoadoutValidationDataToTelroVik", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function SendLoadoutValidationDataToTelroVik(ByRef dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByRef szErrorMessage As String) As Boolean
            ' The request order is dst, nMaterialGroupID, szErrorMessage, and the reply gives dst
            ' at 1 and szErrorMessage at 2.
            Dim results() As Object = Me.Invoke("SendLoadoutValidationDataToTelroVik", New Object() {dst, nMaterialGroupID, szErrorMessage})
            dst = CType(results(1), System.Data.DataSet)
            szErrorMessage = CType(results(2), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' dst is passed ByVal here; the server's version is only available through
        ''' EndSendLoadoutValidationDataToTelroVik.
        ''' </summary>
        Public Function BeginSendLoadoutValidationDataToTelroVik(ByVal dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SendLoadoutValidationDataToTelroVik", New Object() {dst, nMaterialGroupID, szErrorMessage}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Rebinds dst exactly as the synchronous form does once the asynchronous call has
        ''' finished.
        ''' </summary>
        Public Function EndSendLoadoutValidationDataToTelroVik(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1), System.Data.DataSet)
            szErrorMessage = CType(results(2), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' The parameters are szData (ByRef), szReturn (ByRef), nMaterialGroupID, szErrorMessage
        ''' (ByRef), szSite. The three outputs therefore arrive at results(1), results(2) and
        ''' results(3) in that order, even though szSite comes after them in the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ValidateTempRecorder", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ValidateTempRecorder(ByRef szData As String, ByRef szReturn As String, ByVal nMaterialGroupID As Integer, ByRef szErrorMessage As String, ByVal szSite As String) As Boolean
            ' All five values are sent in declared order with szSite last, so szData, szReturn and
            ' szErrorMessage go out with whatever the caller put in them.
            Dim results() As Object = Me.Invoke("ValidateTempRecorder", New Object() {szData, szReturn, nMaterialGroupID, szErrorMessage, szSite})
            szData = CType(results(1), String)
            szReturn = CType(results(2), String)
            szErrorMessage = CType(results(3), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' The request array keeps szSite last to match ValidateTempRecorder.
        ''' </summary>
        Public Function BeginValidateTempRecorder(ByVal szData As String, ByVal szReturn As String, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal szSite As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ValidateTempRecorder", New Object() {szData, szReturn, nMaterialGroupID, szErrorMessage, szSite}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Returns the three outputs in ByRef order; szSite and nMaterialGroupID are request-only
        ''' and need not be repeated here.
        ''' </summary>
        Public Function EndValidateTempRecorder(ByVal asyncResult As System.IAsyncResult, ByRef szData As String, ByRef szReturn As String, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szData = CType(results(1), String)
            szReturn = CType(results(2), String)
            szErrorMessage = CType(results(3), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Only szData and szErrorMessage are ByRef, so the code reads results(1) and results(2).
        ''' szUser and nMaterialGroupID are inputs only.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendPalletTemperatureDataToKiwi", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function SendPalletTemperatureDataToKiwi(ByRef szData As String, ByVal szUser As String, ByVal nMaterialGroupID As Integer, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.Invoke("SendPalletTemperatureDataToKiwi", New Object() {szData, szUser, nMaterialGroupID, szErrorMessage})
            szData = CType(results(1), String)
            szErrorMessage = CType(results(2), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' All four inputs are sent in the synchronous order; szData's result is only available
        ''' from the End call.
        ''' </summary>
        Public Function BeginSendPalletTemperatureDataToKiwi(ByVal szData As String, ByVal szUser As String, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SendPalletTemperatureDataToKiwi", New Object() {szData, szUser, nMaterialGroupID, szErrorMessage}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Same indices as SendPalletTemperatureDataToKiwi: szData at 1, szErrorMessage at 2.
        ''' </summary>
        Public Function EndSendPalletTemperatureDataToKiwi(ByVal asyncResult As System.IAsyncResult, ByRef szData As String, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szData = CType(results(1), String)
            szErrorMessage = CType(results(2), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' szSite sits before szErrorMessage here, unlike ValidateTempRecorder where it is last.
        ''' Because ByVal positions are skipped, the outputs still map as szData to 1, szReturn to 2
        ''' and szErrorMessage to 3.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPalletHiTagData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetPalletHiTagData(ByRef szData As String, ByRef szReturn As String, ByVal nMaterialGroupID As Integer, ByVal szSite As String, ByRef szErrorMessage As String) As Boolean
            ' The array must follow this method's own parameter order, not ValidateTempRecorder's.
            Dim results() As Object = Me.Invoke("GetPalletHiTagData", New Object() {szData, szReturn, nMaterialGroupID, szSite, szErrorMessage})
            szData = CType(results(1), String)
            szReturn = CType(results(2), String)
            szErrorMessage = CType(results(3), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' The request array mirrors GetPalletHiTagData, with szSite fourth.
        ''' </summary>
        Public Function BeginGetPalletHiTagData(ByVal szData As String, ByVal szReturn As String, ByVal nMaterialGroupID As Integer, ByVal szSite As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetPalletHiTagData", New Object() {szData, szReturn, nMaterialGroupID, szSite, szErrorMessage}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Reads the three ByRef outputs at the same indices as the synchronous form.
        ''' </summary>
        Public Function EndGetPalletHiTagData(ByVal asyncResult As System.IAsyncResult, ByRef szData As String, ByRef szReturn As String, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szData = CType(results(1), String)
            szReturn = CType(results(2), String)
            szErrorMessage = CType(results(3), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Nine inputs and one output: only szErrorMessage is ByRef, so it is results(1), and every
        ''' other value is request-only.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ProcesstHiTag", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ProcesstHiTag(ByVal nMaterialGroupID As Integer, ByVal bConnect As Boolean, ByVal szHiTag As String, ByVal szHiTagPallet As String, ByVal szPallet As String, ByVal szPalletHiTag As String, ByVal szAppUser As String, ByVal szSite As String, ByRef szErrorMessage As String) As Boolean
            ' bConnect travels as an XML boolean alongside seven strings and the group ID. Keep
            ' this order in step with BeginProcesstHiTag.
            Dim results() As Object = Me.Invoke("ProcesstHiTag", New Object() {nMaterialGroupID, bConnect, szHiTag, szHiTagPallet, szPallet, szPalletHiTag, szAppUser, szSite, szErrorMessage})
            szErrorMessage = CType(results(1), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Takes the same nine values ByVal, plus callback and asyncState; the order must match
        ''' ProcesstHiTag exactly.
        ''' </summary>
        Public Function BeginProcesstHiTag(ByVal nMaterialGroupID As Integer, ByVal bConnect As Boolean, ByVal szHiTag As String, ByVal szHiTagPallet As String, ByVal szPallet As String, ByVal szPalletHiTag As String, ByVal szAppUser As String, ByVal szSite As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ProcesstHiTag", New Object() {nMaterialGroupID, bConnect, szHiTag, szHiTagPallet, szPallet, szPalletHiTag, szAppUser, szSite, szErrorMessage}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Only szErrorMessage needs collecting, at results(1).
        ''' </summary>
        Public Function EndProcesstHiTag(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Although this is a Sub, the operation is not marked one-way. Invoke therefore still
        ''' blocks until the server replies and raises any fault, and then the empty result is
        ''' discarded.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendMessagesToKiwiPlus", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Sub SendMessagesToKiwiPlus()
            ' New Object(-1) {} is a zero-length array, so the wrapper element in the request
            ' carries no parameters.
            Me.Invoke("SendMessagesToKiwiPlus", New Object(-1) {})
        End Sub

        Public Function BeginSendMessagesToKiwiPlus(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SendMessagesToKiwiPlus", New Object(-1) {}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Must still be called to finish the exchange and surface any exception, even though
        ''' nothing is returned.
        ''' </summary>
        Public Sub EndSendMessagesToKiwiPlus(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub

        ''' <summary>
        ''' The value is the server's date and time as deserialised from the reply; nothing here
        ''' converts it to the caller's clock or zone.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetServerDateTime", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetServerDateTime() As Date
            Dim results() As Object = Me.Invoke("GetServerDateTime", New Object(-1) {})
            ' With no ByRef parameters, results(0) is the only element read.
            Return CType(results(0), Date)
        End Function

        Public Function BeginGetServerDateTime(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetServerDateTime", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndGetServerDateTime(ByVal asyncResult As System.IAsyncResult) As Date
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Date)
        End Function

        ''' <summary>
        ''' The reply is deserialised into the TimeZone type named in the signature, and only
        ''' results(0) is read.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetTimeZoneInformation", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetTimeZoneInformation() As TimeZone
            Dim results() As Object = Me.Invoke("GetTimeZoneInformation", New Object(-1) {})
            Return CType(results(0), TimeZone)
        End Function

        Public Function BeginGetTimeZoneInformation(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetTimeZoneInformation", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndGetTimeZoneInformation(ByVal asyncResult As System.IAsyncResult) As TimeZone
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), TimeZone)
        End Function

        ''' <summary>
        ''' Returns a single string from results(0) and takes no inputs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetTimeZoneStandardName", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetTimeZoneStandardName() As String
            Dim results() As Object = Me.Invoke("GetTimeZoneStandardName", New Object(-1) {})
            Return CType(results(0), String)
        End Function

        Public Function BeginGetTimeZoneStandardName(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetTimeZoneStandardName", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndGetTimeZoneStandardName(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Takes no inputs; the Boolean in results(0) is the whole outcome visible to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ProcessPSR", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ProcessPSR() As Boolean
            Dim results() As Object = Me.Invoke("ProcessPSR", New Object(-1) {})
            Return CType(results(0), Boolean)
        End Function

        Public Function BeginProcessPSR(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ProcessPSR", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndProcessPSR(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' xmlData is sent as a base64Binary element, so it grows by a third on the wire; for
        ''' example, 3000 bytes become 4000 characters. saveForImportLater travels as a plain
        ''' Boolean. errmsg is the only ByRef output, at results(1).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/RecieveMasterDataFromTelroVikHeadOffice", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function RecieveMasterDataFromTelroVikHeadOffice(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal xmlData() As Byte, ByRef errmsg As String, ByVal saveForImportLater As Boolean) As Boolean
            ' errmsg is sent along with the data, so a value left in it from an earlier call goes
            ' out too.
            Dim results() As Object = Me.Invoke("RecieveMasterDataFromTelroVikHeadOffice", New Object() {xmlData, errmsg, saveForImportLater})
            errmsg = CType(results(1), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' The byte array is passed ByVal here; only the reference is copied, so changing its
        ''' contents before the request is serialised could alter what is sent.
        ''' </summary>
        Public Function BeginRecieveMasterDataFromTelroVikHeadOffice(ByVal xmlData() As Byte, ByVal errmsg As String, ByVal saveForImportLater As Boolean, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RecieveMasterDataFromTelroVikHeadOffice", New Object() {xmlData, errmsg, saveForImportLater}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Returns errmsg from results(1), as the synchronous form does.
        ''' </summary>
        Public Function EndRecieveMasterDataFromTelroVikHeadOffice(ByVal asyncResult As System.IAsyncResult, ByRef errmsg As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            errmsg = CType(results(1), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' args is sent out, and the deserialised object from the reply replaces the caller's
        ''' reference. Fields of the original object are not updated, so code that kept another
        ''' reference to it will not see the results.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetGraderProductionData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetGraderProductionData(ByRef args As ShiftAnalysisArgs) As Boolean
            Dim results() As Object = Me.Invoke("GetGraderProductionData", New Object() {args})
            ' results(1) holds the returned ShiftAnalysisArgs; a cast failure here would mean the
            ' reply carried a different type.
            args = CType(results(1), ShiftAnalysisArgs)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' args goes out ByVal; the server's filled-in copy is only available from
        ''' EndGetGraderProductionData.
        ''' </summary>
        Public Function BeginGetGraderProductionData(ByVal args As ShiftAnalysisArgs, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetGraderProductionData", New Object() {args}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Rebinds args to the reply's object, as the synchronous form does.
        ''' </summary>
        Public Function EndGetGraderProductionData(ByVal asyncResult As System.IAsyncResult, ByRef args As ShiftAnalysisArgs) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            args = CType(results(1), ShiftAnalysisArgs)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Works like GetGraderProductionData with the same ShiftAnalysisArgs round trip, but for a
        ''' different operation. The caller's variable is rebound to a new instance.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCckRekProductionData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetCckRekProductionData(ByRef args As ShiftAnalysisArgs) As Boolean
            Dim results() As Object = Me.Invoke("GetCckRekProductionData", New Object() {args})
            args = CType(results(1), ShiftAnalysisArgs)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Same argument shape as BeginGetGraderProductionData; the operation name string is what
        ''' selects the server operation.
        ''' </summary>
        Public Function BeginGetCckRekProductionData(ByVal args As ShiftAnalysisArgs, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetCckRekProductionData", New Object() {args}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Reads the replacement args from results(1).
        ''' </summary>
        Public Function EndGetCckRekProductionData(ByVal asyncResult As System.IAsyncResult, ByRef args As ShiftAnalysisArgs) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            args = CType(results(1), ShiftAnalysisArgs)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' kiwiPlusDataPath is sent as plain text for the server to use. errMsg is both sent and
        ''' returned, at results(1).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TestKiwiPlusOpen", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function TestKiwiPlusOpen(ByVal kiwiPlusDataPath As String, ByRef errMsg As String) As Boolean
            Dim results() As Object = Me.Invoke("TestKiwiPlusOpen", New Object() {kiwiPlusDataPath, errMsg})
            errMsg = CType(results(1), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' errMsg is passed ByVal here and only comes back through EndTestKiwiPlusOpen.
        ''' </summary>
        Public Function BeginTestKiwiPlusOpen(ByVal kiwiPlusDataPath As String, ByVal errMsg As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("TestKiwiPlusOpen", New Object() {kiwiPlusDataPath, errMsg}, callback, asyncState)
        End Function

        ''' <summary>
        ''' Same indices as TestKiwiPlusOpen: Boolean at 0, errMsg at 1.
        ''' </summary>
        Public Function EndTestKiwiPlusOpen(ByVal asyncResult As System.IAsyncResult, ByRef errMsg As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            errMsg = CType(results(1), String)
            Return CType(results(0), Boolean)
        End Function

        ''' <summary>
        ''' Has no ByRef parameters, so the whole outcome arrives as the single string in
        ''' results(0).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TestKiwiPlusOpenSimplified", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function TestKiwiPlusOpenSimplified(ByVal kiwiPlusDataPath As String) As String
            Dim results() As Object = Me.Invoke("TestKiwiPlusOpenSimplified", New Object() {kiwiPlusDataPath})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Sends only the path; there is no output argument to collect at the End call.
        ''' </summary>
        Public Function BeginTestKiwiPlusOpenSimplified(ByVal kiwiPlusDataPath As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("TestKiwiPlusOpenSimplified", New Object() {kiwiPlusDataPath}, callback, asyncState)
        End Function

        Public Function EndTestKiwiPlusOpenSimplified(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Takes no inputs and returns the string in results(0) unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TestGetApartmentState", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function TestGetApartmentState() As String
            Dim results() As Object = Me.Invoke("TestGetApartmentState", New Object(-1) {})
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' Asynchronous form of TestGetApartmentState; collect the string with
        ''' EndTestGetApartmentState.
        ''' </summary>
        Public Function BeginTestGetApartmentState(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("TestGetApartmentState", New Object(-1) {}, callback, asyncState)
        End Function

        Public Function EndTestGetApartmentState(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0), String)
        End Function

        ''' <summary>
        ''' The request order is callingAppName, kiwiPlusDataPath, modifiedSinceDateTime, errMsg.
        ''' modifiedSinceDateTime is sent as an XML date-time value. The returned data is a string
        ''' in results(0), and errMsg comes back at results(1).
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetKiwiPlusPalletData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetKiwiPlusPalletData(ByVal callingAppName As String, ByVal kiwiPlusDataPath As String, ByVal modifiedSinceDateTime As Date, ByRef errMsg As String) As String
            ' errMsg is sent with its current value, like the other ByRef message parameters in
            ' this class.
            Dim results() As Object = Me.Invoke("GetKiwiPlusPalletData", New Object() {callingAppName, kiwiPlusDataPath, modifiedSinceDateTime, errMsg})
            errMsg = CType(results(1), String)
            Return CType(results(0), String)
        End Function

    End Class

End Namespace
