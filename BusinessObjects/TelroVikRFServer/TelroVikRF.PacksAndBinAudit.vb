' Client-side SOAP proxy calls for a remote service that works with pallets, packs, bin audits and
' inventory locations. Most operations come as a blocking call plus a Begin/End pair for
' asynchronous use. Each method packs its arguments into an object array in parameter order and
' passes it to the inherited Invoke or BeginInvoke, which serializes a document/literal wrapped
' request. The reply comes back as an object array. Slot 0 holds the return value and the later
' slots hold the ByRef parameters in declaration order, and each method copies those slots back
' into its ByRef arguments. A Begin call must be paired with the End method of the same operation,
' using the IAsyncResult that Begin returned.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace TelroVikRFServer
    
    Partial Public Class TelroVikRF
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        Public Function EndPalletValidationEnquiry(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' EndInvoke blocks until the asynchronous request finishes and returns the same result
            ' array a synchronous Invoke would. It must receive the IAsyncResult from the Begin
            ' call for this same operation, and a SOAP fault from the server is raised here as an
            ' exception rather than when the request was started.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The data set is in slot 1 because it is the first ByRef output. The caller's
            ' variable is pointed at the deserialized DataSet, replacing whatever reference it
            ' held before.
            dst = CType(results(1),System.Data.DataSet)
            ' The error message fills slot 2 whether the call succeeded or not, so callers can
            ' inspect it whenever the Boolean result is False.
            szErrorMessage = CType(results(2),String)
            ' Under VB conversion rules, a Nothing in slot 0 would convert to False, so an absent
            ' result reads the same as a reported failure.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/EnquiryFromTablet", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function EnquiryFromTablet(ByVal szItem As String, ByRef dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByRef szErrorMessage As String) As Boolean
            ' All four parameters go out in declaration order, including the ByRef dst and
            ' szErrorMessage, so their current values are sent to the server as inputs too. Invoke
            ' locates this proxy method by the given name to read its SOAP metadata, so the string
            ' must match the method name exactly.
            Dim results() As Object = Me.Invoke("EnquiryFromTablet", New Object() {szItem, dst, nMaterialGroupID, szErrorMessage})
            ' Only ByRef parameters come back. szItem and nMaterialGroupID are ByVal, which leaves
            ' dst in slot 1 and szErrorMessage in slot 2.
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            ' Slot 0 carries the operation's Boolean result, read last after both outputs have
            ' already been copied back to the caller.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginEnquiryFromTablet(ByVal szItem As String, ByVal dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Begin form takes every parameter ByVal because nothing can be written back until
            ' the End call. The array must keep the order of the synchronous EnquiryFromTablet
            ' signature, since that method's attribute drives serialization.
            Return Me.BeginInvoke("EnquiryFromTablet", New Object() {szItem, dst, nMaterialGroupID, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndEnquiryFromTablet(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' Unpacks the reply exactly as EnquiryFromTablet does. Call this once for each Begin,
            ' passing that Begin's IAsyncResult; a server fault surfaces here.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCymeRiaDLLVersion", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCymeRiaDLLVersion() As String
            ' New Object(-1) {} is an empty array, because an upper bound of -1 gives zero
            ' elements. The operation takes no arguments, so nothing is serialized into the
            ' request body.
            Dim results() As Object = Me.Invoke("GetCymeRiaDLLVersion", New Object(-1) {})
            ' With no ByRef parameters the reply holds only the return value, so slot 0 is the
            ' whole answer. A Nothing there converts to Nothing, not to an empty string.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginGetCymeRiaDLLVersion(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the same parameterless request without blocking. The callback, if supplied,
            ' runs when the reply arrives, and asyncState is exposed as AsyncState on the returned
            ' IAsyncResult.
            Return Me.BeginInvoke("GetCymeRiaDLLVersion", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetCymeRiaDLLVersion(ByVal asyncResult As System.IAsyncResult) As String
            ' Finishes the asynchronous version request. The result layout is identical to the
            ' blocking call, a single string in slot 0.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CymeriaDllTest", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CymeriaDllTest() As String
            ' The method name differs in case from GetCymeRiaDLLVersion. SOAP action and element
            ' names are matched case-sensitively, so each spelling must be kept exactly as it is.
            Dim results() As Object = Me.Invoke("CymeriaDllTest", New Object(-1) {})
            ' Like GetCymeRiaDLLVersion, the only value in the reply is the string return in slot
            ' 0.
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        Public Function BeginCymeriaDllTest(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' An empty argument array again, because the operation has no parameters. The name
            ' string must match the synchronous method's spelling exactly.
            Return Me.BeginInvoke("CymeriaDllTest", New Object(-1) {}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCymeriaDllTest(ByVal asyncResult As System.IAsyncResult) As String
            ' EndInvoke waits for the reply to the request started by BeginCymeriaDllTest and
            ' rethrows any fault it received.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPacksForPallet", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPacksForPallet(ByVal szPalletNumber As String, ByRef dst As System.Data.DataSet, ByVal bGetPacks As Boolean, ByVal bDeletedPacks As Boolean, ByVal nMaterialGroupID As Integer, ByRef szErrorMessage As String) As Boolean
            ' Six values go out in declaration order. bGetPacks and bDeletedPacks are plain
            ' Boolean inputs whose effect is decided on the server, not in this proxy.
            Dim results() As Object = Me.Invoke("GetPacksForPallet", New Object() {szPalletNumber, dst, bGetPacks, bDeletedPacks, nMaterialGroupID, szErrorMessage})
            ' Of the six parameters only dst (second) and szErrorMessage (sixth) are ByRef. They
            ' land in slots 1 and 2, and the four ByVal inputs never return.
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            ' True or False here is the server's verdict. A False can still come with a populated
            ' dst, since both outputs are copied regardless.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginGetPacksForPallet(ByVal szPalletNumber As String, ByVal dst As System.Data.DataSet, ByVal bGetPacks As Boolean, ByVal bDeletedPacks As Boolean, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The argument array must match the GetPacksForPallet signature position for position.
            ' A swapped bGetPacks and bDeletedPacks would serialize under the wrong element names
            ' without any compile-time error.
            Return Me.BeginInvoke("GetPacksForPallet", New Object() {szPalletNumber, dst, bGetPacks, bDeletedPacks, nMaterialGroupID, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetPacksForPallet(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' Reads back the same two outputs as the blocking call, dst from slot 1 and the
            ' message from slot 2.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPalletForPack", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPalletForPack(ByVal szPackNumber As String, ByRef szTempPC As String, ByRef szPalletNumber As String, ByVal nMaterialGroupID As Integer, ByRef szErrorMessage As String) As Boolean
            ' Three of the five parameters are ByRef, so the caller's initial szTempPC and
            ' szPalletNumber values are sent to the server as well as filled in on return.
            Dim results() As Object = Me.Invoke("GetPalletForPack", New Object() {szPackNumber, szTempPC, szPalletNumber, nMaterialGroupID, szErrorMessage})
            ' Slots follow ByRef declaration order: szTempPC 1, szPalletNumber 2, szErrorMessage
            ' 3. nMaterialGroupID sits between them in the signature, but it is ByVal and takes no
            ' slot.
            szTempPC = CType(results(1),String)
            szPalletNumber = CType(results(2),String)
            szErrorMessage = CType(results(3),String)
            ' The Boolean is returned after the three string outputs are assigned, so the caller
            ' sees all of them even on failure.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginGetPalletForPack(ByVal szPackNumber As String, ByVal szTempPC As String, ByVal szPalletNumber As String, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' All five operation arguments are sent in order, with the two string outputs going
            ' out as their current values, followed by the async callback and state.
            Return Me.BeginInvoke("GetPalletForPack", New Object() {szPackNumber, szTempPC, szPalletNumber, nMaterialGroupID, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetPalletForPack(ByVal asyncResult As System.IAsyncResult, ByRef szTempPC As String, ByRef szPalletNumber As String, ByRef szErrorMessage As String) As Boolean
            ' The End method declares only the three outputs, matching slots 1 to 3 of the reply
            ' array.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szTempPC = CType(results(1),String)
            szPalletNumber = CType(results(2),String)
            szErrorMessage = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPalletForTelroVikPack", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPalletForTelroVikPack(ByVal szPackNumber As String, ByRef szPalletNumber As String, ByRef nPackCount As Integer, ByRef nFullPackCount As Integer, ByVal bAllowCarded As Boolean, ByRef szErrorMessage As String) As Boolean
            ' Four outputs come back: pallet number, pack count, full pack count and the error
            ' message. bAllowCarded is ByVal and is only sent.
            Dim results() As Object = Me.Invoke("GetPalletForTelroVikPack", New Object() {szPackNumber, szPalletNumber, nPackCount, nFullPackCount, bAllowCarded, szErrorMessage})
            szPalletNumber = CType(results(1),String)
            ' If slot 2 were Nothing it would convert to 0, making a missing count
            ' indistinguishable from a count of zero.
            nPackCount = CType(results(2),Integer)
            nFullPackCount = CType(results(3),Integer)
            szErrorMessage = CType(results(4),String)
            ' The return value is read last from slot 0, after all four ByRef outputs have been
            ' assigned.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginGetPalletForTelroVikPack(ByVal szPackNumber As String, ByVal szPalletNumber As String, ByVal nPackCount As Integer, ByVal nFullPackCount As Integer, ByVal bAllowCarded As Boolean, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The counts go out as inputs here too, because the argument array mirrors the full
            ' synchronous signature, ByRef members included.
            Return Me.BeginInvoke("GetPalletForTelroVikPack", New Object() {szPackNumber, szPalletNumber, nPackCount, nFullPackCount, bAllowCarded, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetPalletForTelroVikPack(ByVal asyncResult As System.IAsyncResult, ByRef szPalletNumber As String, ByRef nPackCount As Integer, ByRef nFullPackCount As Integer, ByRef szErrorMessage As String) As Boolean
            ' Same five-slot layout as GetPalletForTelroVikPack: Boolean, pallet number, pack
            ' count, full pack count, error message.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szPalletNumber = CType(results(1),String)
            ' As in the blocking call, a Nothing count slot reads as 0 rather than raising an
            ' error.
            nPackCount = CType(results(2),Integer)
            nFullPackCount = CType(results(3),Integer)
            szErrorMessage = CType(results(4),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeletePacks", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeletePacks(ByRef dst As System.Data.DataSet, ByVal bDelete As Boolean, ByVal nMaterialGroupID As Integer, ByRef errmsg As String) As Boolean
            ' dst is both an input and an output. The data set sent as the first element comes
            ' back from the server in slot 1, and errmsg plays the error-message role under a
            ' different name.
            Dim results() As Object = Me.Invoke("DeletePacks", New Object() {dst, bDelete, nMaterialGroupID, errmsg})
            ' The caller's DataSet reference is replaced by the deserialized reply, so any other
            ' variable still holding the old object does not see the server's changes.
            dst = CType(results(1),System.Data.DataSet)
            errmsg = CType(results(2),String)
            ' bDelete travels only as an input, and its effect is decided by the server. The
            ' returned Boolean reports the overall outcome.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginDeletePacks(ByVal dst As System.Data.DataSet, ByVal bDelete As Boolean, ByVal nMaterialGroupID As Integer, ByVal errmsg As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The argument order must stay dst, bDelete, nMaterialGroupID, errmsg to line up with
            ' the DeletePacks signature used for serialization.
            Return Me.BeginInvoke("DeletePacks", New Object() {dst, bDelete, nMaterialGroupID, errmsg}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndDeletePacks(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef errmsg As String) As Boolean
            ' Finishes the asynchronous delete and applies the same two-output unpacking as
            ' DeletePacks.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            errmsg = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/MovePacks", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MovePacks(ByVal szSourcePallet As String, ByVal szDestinationPallet As String, ByRef dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByRef szErrorMessage As String) As Boolean
            ' The source and destination pallets are ByVal inputs listed first, so dst, third in
            ' the signature, is still the first ByRef and maps to slot 1.
            Dim results() As Object = Me.Invoke("MovePacks", New Object() {szSourcePallet, szDestinationPallet, dst, nMaterialGroupID, szErrorMessage})
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            ' The Boolean in slot 0 reports the outcome, and the error message in slot 2 is
            ' already set by the time it is returned.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginMovePacks(ByVal szSourcePallet As String, ByVal szDestinationPallet As String, ByVal dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Sends both pallet identifiers plus the current data set and message without
            ' blocking. Results are only available through EndMovePacks.
            Return Me.BeginInvoke("MovePacks", New Object() {szSourcePallet, szDestinationPallet, dst, nMaterialGroupID, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndMovePacks(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' The layout matches MovePacks: the data set in slot 1 and the message in slot 2.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TransferPalletToCoolstoreAndKeep", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TransferPalletToCoolstoreAndKeep(ByVal szPalletNumber As String, ByVal nAppUserID As Integer, ByVal szAppUserName As String, ByRef szErrorMessage As String) As Boolean
            ' Only szErrorMessage is ByRef, so the reply has just two slots: the Boolean in 0 and
            ' the message in 1. The user ID and name are sent but not returned.
            Dim results() As Object = Me.Invoke("TransferPalletToCoolstoreAndKeep", New Object() {szPalletNumber, nAppUserID, szAppUserName, szErrorMessage})
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginTransferPalletToCoolstoreAndKeep(ByVal szPalletNumber As String, ByVal nAppUserID As Integer, ByVal szAppUserName As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The four operation arguments go out in signature order, followed by the async
            ' callback and state.
            Return Me.BeginInvoke("TransferPalletToCoolstoreAndKeep", New Object() {szPalletNumber, nAppUserID, szAppUserName, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndTransferPalletToCoolstoreAndKeep(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            ' Finishes the transfer request. Only the message and the Boolean are recovered.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TransferPalletToCoolStore", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TransferPalletToCoolStore(ByVal szPalletNumber As String, ByVal nAppUserID As Integer, ByVal szAppUserName As String, ByRef szErrorMessage As String) As Boolean
            ' This has the same argument list as TransferPalletToCoolstoreAndKeep but is a
            ' distinct operation. The name string alone selects which server action runs, so
            ' swapping the two strings would call the other operation.
            Dim results() As Object = Me.Invoke("TransferPalletToCoolStore", New Object() {szPalletNumber, nAppUserID, szAppUserName, szErrorMessage})
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginTransferPalletToCoolStore(ByVal szPalletNumber As String, ByVal nAppUserID As Integer, ByVal szAppUserName As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Uses the TransferPalletToCoolStore name so the request is built from that method's
            ' SOAP attribute, not from the AndKeep variant.
            Return Me.BeginInvoke("TransferPalletToCoolStore", New Object() {szPalletNumber, nAppUserID, szAppUserName, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndTransferPalletToCoolStore(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            ' Two-slot reply again: the Boolean in 0 and the error message in 1.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetInventoryLocation", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetInventoryLocation(ByRef dtLocations As System.Data.DataTable, ByRef errmsg As String, ByVal nAppUserID As Integer, ByVal nMaterialGroupID As Integer, ByRef col As String) As Boolean
            ' errmsg sits second in the signature, ahead of the ByVal IDs. That gives a different
            ' slot layout from the other methods: dtLocations in 1, errmsg in 2, col in 3.
            Dim results() As Object = Me.Invoke("SetInventoryLocation", New Object() {dtLocations, errmsg, nAppUserID, nMaterialGroupID, col})
            ' A DataTable travels here rather than a DataSet, and the caller's table reference is
            ' replaced by the one the server returns.
            dtLocations = CType(results(1),System.Data.DataTable)
            errmsg = CType(results(2),String)
            ' col is a third ByRef output and is read from slot 3, after the error message.
            col = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSetInventoryLocation(ByVal dtLocations As System.Data.DataTable, ByVal errmsg As String, ByVal nAppUserID As Integer, ByVal nMaterialGroupID As Integer, ByVal col As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The order dtLocations, errmsg, nAppUserID, nMaterialGroupID, col must match
            ' SetInventoryLocation exactly, including the two IDs between the outputs.
            Return Me.BeginInvoke("SetInventoryLocation", New Object() {dtLocations, errmsg, nAppUserID, nMaterialGroupID, col}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSetInventoryLocation(ByVal asyncResult As System.IAsyncResult, ByRef dtLocations As System.Data.DataTable, ByRef errmsg As String, ByRef col As String) As Boolean
            ' Unpacks three outputs from slots 1 to 3, as the synchronous SetInventoryLocation
            ' does.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dtLocations = CType(results(1),System.Data.DataTable)
            errmsg = CType(results(2),String)
            col = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SetInventoryLocationFromTablet", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SetInventoryLocationFromTablet(ByRef dtLocations As System.Data.DataTable, ByRef errmsg As String, ByVal nMaterialGroupID As Integer, ByRef col As String) As Boolean
            ' This differs from SetInventoryLocation only by lacking the nAppUserID input. That
            ' parameter was ByVal, so the returned slot layout is unchanged.
            Dim results() As Object = Me.Invoke("SetInventoryLocationFromTablet", New Object() {dtLocations, errmsg, nMaterialGroupID, col})
            dtLocations = CType(results(1),System.Data.DataTable)
            errmsg = CType(results(2),String)
            col = CType(results(3),String)
            ' The table, message and col are assigned before the Boolean is returned, so all three
            ' are available to a caller handling failure.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSetInventoryLocationFromTablet(ByVal dtLocations As System.Data.DataTable, ByVal errmsg As String, ByVal nMaterialGroupID As Integer, ByVal col As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Four operation arguments go out here instead of five, in the
            ' SetInventoryLocationFromTablet signature's order.
            Return Me.BeginInvoke("SetInventoryLocationFromTablet", New Object() {dtLocations, errmsg, nMaterialGroupID, col}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSetInventoryLocationFromTablet(ByVal asyncResult As System.IAsyncResult, ByRef dtLocations As System.Data.DataTable, ByRef errmsg As String, ByRef col As String) As Boolean
            ' Uses the same three-slot unpacking as the synchronous tablet variant.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dtLocations = CType(results(1),System.Data.DataTable)
            errmsg = CType(results(2),String)
            col = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendEmptyBinTransfer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendEmptyBinTransfer(ByVal dst As System.Data.DataSet, ByVal nSiteID As Integer, ByVal nMaterialGroupID As Integer, ByVal nAppUserID As Integer, ByRef szErrorMessage As String) As Boolean
            ' dst is ByVal here, so the data set is sent but never written back. szErrorMessage is
            ' the only ByRef output and lands in slot 1.
            Dim results() As Object = Me.Invoke("SendEmptyBinTransfer", New Object() {dst, nSiteID, nMaterialGroupID, nAppUserID, szErrorMessage})
            szErrorMessage = CType(results(1),String)
            ' Slot 0 holds the operation's Boolean result. No data comes back beyond it and the
            ' message.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSendEmptyBinTransfer(ByVal dst As System.Data.DataSet, ByVal nSiteID As Integer, ByVal nMaterialGroupID As Integer, ByVal nAppUserID As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Sends the data set and the three IDs without blocking. The message becomes available
            ' only through EndSendEmptyBinTransfer.
            Return Me.BeginInvoke("SendEmptyBinTransfer", New Object() {dst, nSiteID, nMaterialGroupID, nAppUserID, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSendEmptyBinTransfer(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            ' Two-slot reply: the Boolean in 0 and the error message in 1.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetBinAuditData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetBinAuditData(ByVal szRoom As String, ByVal szRow As String, ByVal nSiteID As Integer, ByVal nAppUserID As Integer, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' Room, row, site and user go out first. dst and then szErrorMessage are the ByRef
            ' pair, read back from slots 1 and 2.
            Dim results() As Object = Me.Invoke("GetBinAuditData", New Object() {szRoom, szRow, nSiteID, nAppUserID, dst, szErrorMessage})
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            ' The Boolean is the server's success flag. The returned data set is assigned whether
            ' it is True or False.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginGetBinAuditData(ByVal szRoom As String, ByVal szRow As String, ByVal nSiteID As Integer, ByVal nAppUserID As Integer, ByVal dst As System.Data.DataSet, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' All six arguments are sent in signature order, including the current data set and
            ' message values.
            Return Me.BeginInvoke("GetBinAuditData", New Object() {szRoom, szRow, nSiteID, nAppUserID, dst, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetBinAuditData(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' EndInvoke must get the IAsyncResult from BeginGetBinAuditData. The reply uses the
            ' same data-set-then-message layout.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendBinAuditData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendBinAuditData(ByVal szRoom As String, ByVal szRow As String, ByVal nSiteID As Integer, ByVal nAppUserID As Integer, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' This shares the GetBinAuditData signature and slot layout. Only the operation name
            ' string differs, and it alone selects which server action handles the same arguments.
            Dim results() As Object = Me.Invoke("SendBinAuditData", New Object() {szRoom, szRow, nSiteID, nAppUserID, dst, szErrorMessage})
            ' The data set is passed ByRef, so the caller's reference is replaced with whatever
            ' the server sends back in slot 1.
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSendBinAuditData(ByVal szRoom As String, ByVal szRow As String, ByVal nSiteID As Integer, ByVal nAppUserID As Integer, ByVal dst As System.Data.DataSet, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts SendBinAuditData without blocking, with all six arguments in the synchronous
            ' signature's order so serialization matches.
            Return Me.BeginInvoke("SendBinAuditData", New Object() {szRoom, szRow, nSiteID, nAppUserID, dst, szErrorMessage}, callback, asyncState)
        End Function
        
    End Class
    
End Namespace
