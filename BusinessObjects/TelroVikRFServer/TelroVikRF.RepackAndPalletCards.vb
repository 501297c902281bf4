' Exposes remote repack, pallet, pallet card and order operations as typed methods on a SOAP
' client proxy derived from SoapHttpClientProtocol. Each operation can be called in one of two
' ways: the plain method calls Invoke and waits for the reply, while a Begin/End pair starts the
' request with BeginInvoke and later collects the reply with EndInvoke. The server always returns
' a Boolean first and then the values of any ByRef parameters (a DataSet, a quantity, an error
' message), and each wrapper copies those values back into the caller's variables. The methods
' share only the proxy instance and the connection settings it inherits from its base class.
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
        Public Function EndSendBinAuditData(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' EndInvoke takes the IAsyncResult returned by the matching Begin call and hands back
            ' the reply array. Slot 0 holds the Boolean outcome, and slots 1 and 2 hold the
            ' DataSet and the error message in the order those ByRef parameters are declared.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The assignment replaces the caller's reference with the DataSet deserialised from
            ' the reply; it does not merge into the DataSet the caller held before.
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            ' The Boolean is unboxed only after both outputs are assigned, so a False result still
            ' leaves szErrorMessage holding whatever text the server sent back.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPreLoadOrderSummaryData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPreLoadOrderSummaryData(ByVal szSite As String, ByVal szDelReq As String, ByVal szEnvelope As String, ByRef dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByRef szErrorMessage As String) As Boolean
            ' Invoke matches the array to this method's parameters by position, so the array must
            ' keep the declared order. dst and szErrorMessage are ByRef, so they travel out in the
            ' request as well as back in the reply. A SOAP fault or a transport failure surfaces
            ' as an exception from Invoke, not as a False return, so callers need to handle both.
            Dim results() As Object = Me.Invoke("GetPreLoadOrderSummaryData", New Object() {szSite, szDelReq, szEnvelope, dst, nMaterialGroupID, szErrorMessage})
            ' Worked layout: of the six parameters, only dst (the fourth) and szErrorMessage (the
            ' sixth) are ByRef, so they come back at slots 1 and 2. nMaterialGroupID sits between
            ' them in the signature but takes no reply slot.
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginGetPreLoadOrderSummaryData(ByVal szSite As String, ByVal szDelReq As String, ByVal szEnvelope As String, ByVal dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns at once without waiting for the server. The callback, if one is supplied,
            ' runs when the reply arrives, and asyncState is carried through to it on the
            ' IAsyncResult. Because dst and szErrorMessage are ByVal here, their current values go
            ' out in the request only.
            Return Me.BeginInvoke("GetPreLoadOrderSummaryData", New Object() {szSite, szDelReq, szEnvelope, dst, nMaterialGroupID, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetPreLoadOrderSummaryData(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' Reads the reply with the same slot layout as GetPreLoadOrderSummaryData. The
            ' asyncResult passed in must be the one BeginGetPreLoadOrderSummaryData returned.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendPreLoadedPalletToTelroVik", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendPreLoadedPalletToTelroVik(ByRef ds As System.Data.DataSet, ByVal szSite As String, ByVal szUser As String, ByVal szPallet As String, ByVal szDeliveryRequestNumber As String, ByVal nMaterialGroupID As Integer, ByVal bOrderManagement As Boolean, ByVal bRemovePallet As Boolean, ByVal bAutoRemoveAllocationOnRemove As Boolean, ByRef nPreloadedQty As Integer, ByVal bStrictValidation As Boolean, ByRef szErrorMessage As String) As Boolean
            ' Twelve arguments go out in declared order. The three ByRef ones are ds (first),
            ' nPreloadedQty (tenth) and szErrorMessage (last), and they come back in that order at
            ' slots 1, 2 and 3.
            Dim results() As Object = Me.Invoke("SendPreLoadedPalletToTelroVik", New Object() {ds, szSite, szUser, szPallet, szDeliveryRequestNumber, nMaterialGroupID, bOrderManagement, bRemovePallet, bAutoRemoveAllocationOnRemove, nPreloadedQty, bStrictValidation, szErrorMessage})
            ds = CType(results(1),System.Data.DataSet)
            ' The reply's quantity overwrites the caller's nPreloadedQty; it is not added to the
            ' value that was sent.
            nPreloadedQty = CType(results(2),Integer)
            szErrorMessage = CType(results(3),String)
            ' All three outputs are written before the Boolean is returned, so on a False result
            ' the caller can still read ds, nPreloadedQty and szErrorMessage as the server left
            ' them.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSendPreLoadedPalletToTelroVik(ByVal ds As System.Data.DataSet, ByVal szSite As String, ByVal szUser As String, ByVal szPallet As String, ByVal szDeliveryRequestNumber As String, ByVal nMaterialGroupID As Integer, ByVal bOrderManagement As Boolean, ByVal bRemovePallet As Boolean, ByVal bAutoRemoveAllocationOnRemove As Boolean, ByVal nPreloadedQty As Integer, ByVal bStrictValidation As Boolean, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Unlike the synchronous form, ds and nPreloadedQty are ByVal here. The caller's
            ' variables stay unchanged until EndSendPreLoadedPalletToTelroVik assigns them.
            Return Me.BeginInvoke("SendPreLoadedPalletToTelroVik", New Object() {ds, szSite, szUser, szPallet, szDeliveryRequestNumber, nMaterialGroupID, bOrderManagement, bRemovePallet, bAutoRemoveAllocationOnRemove, nPreloadedQty, bStrictValidation, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSendPreLoadedPalletToTelroVik(ByVal asyncResult As System.IAsyncResult, ByRef ds As System.Data.DataSet, ByRef nPreloadedQty As Integer, ByRef szErrorMessage As String) As Boolean
            ' Same three-slot layout as SendPreLoadedPalletToTelroVik, so the two must be changed
            ' together.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' ds receives the DataSet deserialised from this reply, which is a separate object
            ' from the one handed to BeginSendPreLoadedPalletToTelroVik.
            ds = CType(results(1),System.Data.DataSet)
            nPreloadedQty = CType(results(2),Integer)
            szErrorMessage = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendRepackDataToKiwi", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendRepackDataToKiwi(ByRef dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByRef szErrorMessage As String, ByVal szAppUserName As String) As Boolean
            ' szAppUserName is last in the array because the array mirrors the declared parameter
            ' order, not any grouping of inputs and outputs. Only dst and szErrorMessage are ByRef
            ' and return values.
            Dim results() As Object = Me.Invoke("SendRepackDataToKiwi", New Object() {dst, nMaterialGroupID, szErrorMessage, szAppUserName})
            ' The DataSet sent as dst comes back at slot 1, so after the call the caller's
            ' variable points at the reply's copy.
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSendRepackDataToKiwi(ByVal dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal szAppUserName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Nothing is written back to the caller here. The reply is read only when
            ' EndSendRepackDataToKiwi calls EndInvoke.
            Return Me.BeginInvoke("SendRepackDataToKiwi", New Object() {dst, nMaterialGroupID, szErrorMessage, szAppUserName}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSendRepackDataToKiwi(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' Slot 0 is the Boolean, slot 1 the DataSet and slot 2 the message, the same layout
            ' SendRepackDataToKiwi reads synchronously.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UndeletePack", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UndeletePack(ByVal nMaterialGroupID As Integer, ByVal szPackID As String, ByRef szErrorMessage As String) As Boolean
            ' szErrorMessage is the only ByRef parameter, so the reply array has two slots: the
            ' Boolean at 0 and the message at 1.
            Dim results() As Object = Me.Invoke("UndeletePack", New Object() {nMaterialGroupID, szPackID, szErrorMessage})
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginUndeletePack(ByVal nMaterialGroupID As Integer, ByVal szPackID As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The szErrorMessage value passed here goes out in the request but cannot change the
            ' caller's variable. Only EndUndeletePack returns the server's message.
            Return Me.BeginInvoke("UndeletePack", New Object() {nMaterialGroupID, szPackID, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndUndeletePack(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The message is at index 1 because UndeletePack has no DataSet output. Reading index
            ' 2, as the DataSet operations do, would be out of range for this two-slot array.
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AttachPackToPallet", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AttachPackToPallet(ByVal nMaterialGroupID As Integer, ByVal szPackID As String, ByVal szPallet As String, ByRef szErrorMessage As String) As Boolean
            ' The wrapper passes szPackID and szPallet through without any checking, so empty or
            ' Nothing values reach the server as they are.
            Dim results() As Object = Me.Invoke("AttachPackToPallet", New Object() {nMaterialGroupID, szPackID, szPallet, szErrorMessage})
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginAttachPackToPallet(ByVal nMaterialGroupID As Integer, ByVal szPackID As String, ByVal szPallet As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The callback may run on a different thread from the one that called Begin, so any
            ' code in it that touches thread-bound objects must marshal back itself.
            Return Me.BeginInvoke("AttachPackToPallet", New Object() {nMaterialGroupID, szPackID, szPallet, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndAttachPackToPallet(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            ' If the reply has not arrived yet, EndInvoke waits for it, so calling this straight
            ' after BeginAttachPackToPallet behaves like the synchronous call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PrintPalletCard", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PrintPalletCard(ByVal nMaterialGroupID As Integer, ByVal szPalletNumber As String, ByVal szPrinter As String, ByRef szErrorMessage As String) As Boolean
            ' PrintPalletCard and PrintTelroVikPalletCard take identical arguments and differ only
            ' in the operation name. That name picks which SOAP action, taken from the attribute
            ' above each method, is sent to the server.
            Dim results() As Object = Me.Invoke("PrintPalletCard", New Object() {nMaterialGroupID, szPalletNumber, szPrinter, szErrorMessage})
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginPrintPalletCard(ByVal nMaterialGroupID As Integer, ByVal szPalletNumber As String, ByVal szPrinter As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' szPrinter is forwarded as given; the wrapper does not resolve or check the printer
            ' name.
            Return Me.BeginInvoke("PrintPalletCard", New Object() {nMaterialGroupID, szPalletNumber, szPrinter, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPrintPalletCard(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            ' Slot 0 is the Boolean and slot 1 the message, the same two-slot layout as the
            ' synchronous call.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PrintTelroVikPalletCard", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PrintTelroVikPalletCard(ByVal nMaterialGroupID As Integer, ByVal szPalletNumber As String, ByVal szPrinter As String, ByRef szErrorMessage As String) As Boolean
            ' The name string must equal this method's own name, because Invoke uses it to find
            ' the attribute that defines the request's action and namespaces.
            Dim results() As Object = Me.Invoke("PrintTelroVikPalletCard", New Object() {nMaterialGroupID, szPalletNumber, szPrinter, szErrorMessage})
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginPrintTelroVikPalletCard(ByVal nMaterialGroupID As Integer, ByVal szPalletNumber As String, ByVal szPrinter As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' This must use the "PrintTelroVikPalletCard" name. A Begin call naming
            ' "PrintPalletCard" would run the other operation.
            Return Me.BeginInvoke("PrintTelroVikPalletCard", New Object() {nMaterialGroupID, szPalletNumber, szPrinter, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndPrintTelroVikPalletCard(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            ' This reply has the same two slots as EndPrintPalletCard. An IAsyncResult from the
            ' other print call would therefore cast without error and return that operation's
            ' outcome instead.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendRepalOnDataToKiwi", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendRepalOnDataToKiwi(ByRef dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByRef szErrorMessage As String, ByVal szAppUserName As String) As Boolean
            ' The argument list matches SendRepackDataToKiwi position for position; only the
            ' operation name differs. A change to one signature therefore has to be made
            ' separately in the other.
            Dim results() As Object = Me.Invoke("SendRepalOnDataToKiwi", New Object() {dst, nMaterialGroupID, szErrorMessage, szAppUserName})
            ' As in the other DataSet operations, dst is the first ByRef parameter and comes back
            ' at slot 1, with szErrorMessage at slot 2.
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSendRepalOnDataToKiwi(ByVal dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal szAppUserName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' dst and szErrorMessage are ByVal here, so the caller's values are sent but stay
            ' unchanged until EndSendRepalOnDataToKiwi assigns them.
            Return Me.BeginInvoke("SendRepalOnDataToKiwi", New Object() {dst, nMaterialGroupID, szErrorMessage, szAppUserName}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSendRepalOnDataToKiwi(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' The slot order must stay in step with SendRepalOnDataToKiwi above, since both read
            ' the same reply shape.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CreateNewPallet", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CreateNewPallet(ByRef dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByVal szAppUserName As String, ByRef szErrorMessage As String) As Boolean
            ' Here szAppUserName comes before szErrorMessage, unlike in SendRepackDataToKiwi. The
            ' reply slots are still dst at 1 and the message at 2, because only the ByRef
            ' parameters return, in declared order.
            Dim results() As Object = Me.Invoke("CreateNewPallet", New Object() {dst, nMaterialGroupID, szAppUserName, szErrorMessage})
            ' Whatever the server returns as the DataSet replaces the caller's reference. A
            ' Nothing reply converts to Nothing through CType.
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginCreateNewPallet(ByVal dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByVal szAppUserName As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The argument array keeps the synchronous order (dst, nMaterialGroupID,
            ' szAppUserName, szErrorMessage), so both forms send the same request.
            Return Me.BeginInvoke("CreateNewPallet", New Object() {dst, nMaterialGroupID, szAppUserName, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCreateNewPallet(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' The layout matches CreateNewPallet: Boolean, then DataSet, then message.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetOrderDataBySite", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetOrderDataBySite(ByVal szSite As String, ByVal nMaterialGroupID As Integer, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' dst goes out as the third argument and comes back at slot 1. szSite and
            ' nMaterialGroupID are inputs only and take no reply slot.
            Dim results() As Object = Me.Invoke("GetOrderDataBySite", New Object() {szSite, nMaterialGroupID, dst, szErrorMessage})
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginGetOrderDataBySite(ByVal szSite As String, ByVal nMaterialGroupID As Integer, ByVal dst As System.Data.DataSet, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The reply is not read here; the caller gets the DataSet only by passing the returned
            ' IAsyncResult to EndGetOrderDataBySite.
            Return Me.BeginInvoke("GetOrderDataBySite", New Object() {szSite, nMaterialGroupID, dst, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetOrderDataBySite(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' Slot 1 is cast to DataSet, so the reply must carry a DataSet or Nothing at that
            ' position; anything else fails the cast at run time.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPalletsRequiringRepackOff", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPalletsRequiringRepackOff(ByVal nMaterialGroupID As Integer, ByVal szSite As String, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' The parameter order here is nMaterialGroupID then szSite, the reverse of
            ' GetOrderDataBySite. Because Invoke matches by position, the array must follow this
            ' method's own signature and not the other one's.
            Dim results() As Object = Me.Invoke("GetPalletsRequiringRepackOff", New Object() {nMaterialGroupID, szSite, dst, szErrorMessage})
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginGetPalletsRequiringRepackOff(ByVal nMaterialGroupID As Integer, ByVal szSite As String, ByVal dst As System.Data.DataSet, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The array keeps the same order as GetPalletsRequiringRepackOff, with the Integer
            ' first and the site string second.
            Return Me.BeginInvoke("GetPalletsRequiringRepackOff", New Object() {nMaterialGroupID, szSite, dst, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetPalletsRequiringRepackOff(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' The layout is the usual two outputs after the Boolean: the DataSet at 1 and the
            ' message at 2.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteRepackOffPallet", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteRepackOffPallet(ByVal nPalletsRequiringReworkID As Integer, ByRef szErrorMessage As String) As Boolean
            ' The single input is an integer key. Zero or a negative value is passed through
            ' unchecked, and the server decides what it means.
            Dim results() As Object = Me.Invoke("DeleteRepackOffPallet", New Object() {nPalletsRequiringReworkID, szErrorMessage})
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginDeleteRepackOffPallet(ByVal nPalletsRequiringReworkID As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Only the key and the current message value go out; the caller's szErrorMessage is
            ' left untouched until EndDeleteRepackOffPallet runs.
            Return Me.BeginInvoke("DeleteRepackOffPallet", New Object() {nPalletsRequiringReworkID, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndDeleteRepackOffPallet(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            ' Two slots: the Boolean at 0 and the message at 1.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteAllRepackOffPallets", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeleteAllRepackOffPallets(ByVal szSite As String, ByRef szErrorMessage As String) As Boolean
            ' szSite is sent unchecked, so an empty or Nothing site reaches the server as is.
            Dim results() As Object = Me.Invoke("DeleteAllRepackOffPallets", New Object() {szSite, szErrorMessage})
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginDeleteAllRepackOffPallets(ByVal szSite As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The request carries only the site and the message value. The reply comes back
            ' through EndDeleteAllRepackOffPallets.
            Return Me.BeginInvoke("DeleteAllRepackOffPallets", New Object() {szSite, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndDeleteAllRepackOffPallets(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            ' Same two-slot reply as the other delete operation: the Boolean and then the message.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSinglePackIDData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetSinglePackIDData(ByVal nMaterialGroupID As Integer, ByVal szPackID As String, ByRef dst As System.Data.DataSet, ByVal szSite As String, ByRef szErrorMessage As String) As Boolean
            ' szSite follows dst in the argument list, so the ByRef parameters sit at positions
            ' three and five. They still return at slots 1 and 2.
            Dim results() As Object = Me.Invoke("GetSinglePackIDData", New Object() {nMaterialGroupID, szPackID, dst, szSite, szErrorMessage})
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginGetSinglePackIDData(ByVal nMaterialGroupID As Integer, ByVal szPackID As String, ByVal dst As System.Data.DataSet, ByVal szSite As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The argument array repeats the synchronous order, with szSite between dst and
            ' szErrorMessage.
            Return Me.BeginInvoke("GetSinglePackIDData", New Object() {nMaterialGroupID, szPackID, dst, szSite, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetSinglePackIDData(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' Slot positions depend only on which parameters are ByRef, so inserting a new ByVal
            ' parameter into this operation would leave them unchanged.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRollingRepalMaterials", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRollingRepalMaterials(ByVal nMaterialGroupID As Integer, ByVal szSourceMaterial As String, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' Has the same input and output shape as GetOrderDataBySite, with szSourceMaterial as
            ' the string input; the DataSet returns at slot 1 and the message at slot 2.
            Dim results() As Object = Me.Invoke("GetRollingRepalMaterials", New Object() {nMaterialGroupID, szSourceMaterial, dst, szErrorMessage})
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            ' As in every wrapper here, the Boolean is returned last, after dst and szErrorMessage
            ' have already been assigned.
            Return CType(results(0),Boolean)
        End Function
        
    End Class
    
End Namespace
