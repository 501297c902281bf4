' Exposes remote SOAP operations as typed methods on a client proxy that inherits
' SoapHttpClientProtocol. Each operation comes in a blocking form, and usually also as a Begin
' call that starts the request and an End call that completes it. Every form packs its arguments
' into an object array in signature order and passes the operation name to Invoke or BeginInvoke.
' The reply comes back as an object array: item 0 is the operation's return value, and the
' following items are the ByRef parameters in signature order, which the wrappers copy back into
' the caller's variables. An End call must receive the IAsyncResult from the Begin call of the
' same operation, because it reads the reply using that operation's layout. Most operations return
' a Boolean alongside an error-message string, while SOAP faults and transport errors surface as
' exceptions from the base class.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace TelroVikRFServer
    
    Partial Public Class TelroVikRF
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/CheckPalletIsOkToCCK", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function CheckPalletIsOkToCCK(ByVal szPalletNumber As String, ByRef szPackRun As String, ByVal nSampleTypeID As Integer, ByRef szMessageToUser As String, ByRef szErrorMessage As String, ByVal nDelReqNumber As Long) As Boolean
            ' Invoke blocks until the reply arrives and serializes the array positionally against
            ' this method's parameter list, so the order must match the signature exactly. ByRef
            ' values are sent as well, so whatever szPackRun, szMessageToUser and szErrorMessage
            ' hold on entry goes to the server before being overwritten.
            Dim results() As Object = Me.Invoke("CheckPalletIsOkToCCK", New Object() {szPalletNumber, szPackRun, nSampleTypeID, szMessageToUser, szErrorMessage, nDelReqNumber})
            ' Only ByRef parameters come back, so nSampleTypeID and nDelReqNumber are skipped in
            ' the reply. The layout is 0 = result, 1 = szPackRun, 2 = szMessageToUser, 3 =
            ' szErrorMessage.
            szPackRun = CType(results(1),String)
            szMessageToUser = CType(results(2),String)
            szErrorMessage = CType(results(3),String)
            ' If the reply carried no value here, CType turns Nothing into False, so a missing
            ' result reads as a failed check.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginCheckPalletIsOkToCCK(ByVal szPalletNumber As String, ByVal szPackRun As String, ByVal nSampleTypeID As Integer, ByVal szMessageToUser As String, ByVal szErrorMessage As String, ByVal nDelReqNumber As Long, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns at once with all six values sent, including the current values of the three
            ' that the synchronous form treats as ByRef. The callback fires when the reply is
            ' ready, and asyncState is available through the IAsyncResult's AsyncState property.
            Return Me.BeginInvoke("CheckPalletIsOkToCCK", New Object() {szPalletNumber, szPackRun, nSampleTypeID, szMessageToUser, szErrorMessage, nDelReqNumber}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndCheckPalletIsOkToCCK(ByVal asyncResult As System.IAsyncResult, ByRef szPackRun As String, ByRef szMessageToUser As String, ByRef szErrorMessage As String) As Boolean
            ' EndInvoke waits if the request is still running, and rethrows any fault raised by
            ' the call, so the assignments below run only after a successful reply.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Same reply layout as the blocking form: index 1 is the pack run, 2 the user message
            ' and 3 the error message.
            szPackRun = CType(results(1),String)
            szMessageToUser = CType(results(2),String)
            szErrorMessage = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendCCKToQM", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function SendCCKToQM(ByVal nSampleTypeID As Integer, ByRef dst As System.Data.DataSet, ByRef szMessageToUser As String, ByVal bAutoPassAllGrowers As Boolean, ByRef szErrorMessage As String) As Boolean
            ' The DataSet is serialized into the request. The caller's variable is then reassigned
            ' to the DataSet read from the reply, so code holding another reference to the
            ' original object will not see the server's rows.
            Dim results() As Object = Me.Invoke("SendCCKToQM", New Object() {nSampleTypeID, dst, szMessageToUser, bAutoPassAllGrowers, szErrorMessage})
            ' In this reply the DataSet precedes the two strings, because dst comes before
            ' szMessageToUser and szErrorMessage in the signature. The ByVal flag
            ' bAutoPassAllGrowers and nSampleTypeID do not appear in the reply.
            dst = CType(results(1),System.Data.DataSet)
            szMessageToUser = CType(results(2),String)
            szErrorMessage = CType(results(3),String)
            ' A False result still leaves dst and both strings refreshed from the reply, so
            ' callers can read the messages whatever the outcome.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginSendCCKToQM(ByVal nSampleTypeID As Integer, ByVal dst As System.Data.DataSet, ByVal szMessageToUser As String, ByVal bAutoPassAllGrowers As Boolean, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Sends the same five values in the same order as the blocking form. dst and both
            ' strings are passed by value here, so their replies are only obtainable through
            ' EndSendCCKToQM.
            Return Me.BeginInvoke("SendCCKToQM", New Object() {nSampleTypeID, dst, szMessageToUser, bAutoPassAllGrowers, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndSendCCKToQM(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szMessageToUser As String, ByRef szErrorMessage As String) As Boolean
            ' Index 1 is cast to DataSet and 2 and 3 to String. Pairing this with another
            ' operation's IAsyncResult would misread the reply or fail the cast.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szMessageToUser = CType(results(2),String)
            szErrorMessage = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ItemTransfer", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ItemTransfer(ByRef szErrorMessage As String, ByRef dst As System.Data.DataSet) As Boolean
            ' Both parameters are ByRef, and the error message is declared first. The reply
            ' therefore holds the string at index 1 and the DataSet at index 2, the reverse of
            ' SendCCKToQM's ordering.
            Dim results() As Object = Me.Invoke("ItemTransfer", New Object() {szErrorMessage, dst})
            szErrorMessage = CType(results(1),String)
            dst = CType(results(2),System.Data.DataSet)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginItemTransfer(ByVal szErrorMessage As String, ByVal dst As System.Data.DataSet, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The error string is sent ahead of the DataSet, matching the blocking signature's
            ' order.
            Return Me.BeginInvoke("ItemTransfer", New Object() {szErrorMessage, dst}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndItemTransfer(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String, ByRef dst As System.Data.DataSet) As Boolean
            ' Reads the string from index 1 and the DataSet from index 2, the same as
            ' ItemTransfer.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            dst = CType(results(2),System.Data.DataSet)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TransferBins", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function TransferBins(ByRef errmsg As String, ByRef dsBinInfo As System.Data.DataSet, ByVal appUserID As Integer, ByVal deviceName As String, ByVal objTransferType As BinTransferType) As Boolean
            ' appUserID, deviceName and objTransferType are input only. errmsg and dsBinInfo
            ' travel both ways and are rewritten from indices 1 and 2 of the reply.
            Dim results() As Object = Me.Invoke("TransferBins", New Object() {errmsg, dsBinInfo, appUserID, deviceName, objTransferType})
            errmsg = CType(results(1),String)
            dsBinInfo = CType(results(2),System.Data.DataSet)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginTransferBins(ByVal errmsg As String, ByVal dsBinInfo As System.Data.DataSet, ByVal appUserID As Integer, ByVal deviceName As String, ByVal objTransferType As BinTransferType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Five request values followed by the callback and state. The BinTransferType value is
            ' serialized with the rest and is not echoed back.
            Return Me.BeginInvoke("TransferBins", New Object() {errmsg, dsBinInfo, appUserID, deviceName, objTransferType}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndTransferBins(ByVal asyncResult As System.IAsyncResult, ByRef errmsg As String, ByRef dsBinInfo As System.Data.DataSet) As Boolean
            ' Only errmsg and dsBinInfo come back, so this End method takes just those two ByRef
            ' parameters.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            errmsg = CType(results(1),String)
            dsBinInfo = CType(results(2),System.Data.DataSet)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TransferBinsExternalFromFreshTouch", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function TransferBinsExternalFromFreshTouch(ByRef errmsg As String, ByRef dst As System.Data.DataSet, ByVal appUserID As Integer, ByVal deviceName As String, ByRef szMessageToUser As String) As Boolean
            ' Three ByRef parameters make a four-item reply: 0 = result, 1 = errmsg, 2 = dst, 3 =
            ' szMessageToUser. appUserID and deviceName sit between them in the request but are
            ' not returned.
            Dim results() As Object = Me.Invoke("TransferBinsExternalFromFreshTouch", New Object() {errmsg, dst, appUserID, deviceName, szMessageToUser})
            errmsg = CType(results(1),String)
            dst = CType(results(2),System.Data.DataSet)
            ' szMessageToUser is last in the signature, so it is read from index 3, after the
            ' DataSet.
            szMessageToUser = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginTransferBinsExternalFromFreshTouch(ByVal errmsg As String, ByVal dst As System.Data.DataSet, ByVal appUserID As Integer, ByVal deviceName As String, ByVal szMessageToUser As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' szMessageToUser is sent as input too, so any text left in it from an earlier call
            ' reaches the server.
            Return Me.BeginInvoke("TransferBinsExternalFromFreshTouch", New Object() {errmsg, dst, appUserID, deviceName, szMessageToUser}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndTransferBinsExternalFromFreshTouch(ByVal asyncResult As System.IAsyncResult, ByRef errmsg As String, ByRef dst As System.Data.DataSet, ByRef szMessageToUser As String) As Boolean
            ' Unlike the internal variant, this End method must also accept szMessageToUser,
            ' because the reply carries a fourth item.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            errmsg = CType(results(1),String)
            dst = CType(results(2),System.Data.DataSet)
            szMessageToUser = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TransferBinsInternalFromFreshTouch", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function TransferBinsInternalFromFreshTouch(ByRef errmsg As String, ByRef dst As System.Data.DataSet, ByVal appUserID As Integer, ByVal deviceName As String) As Boolean
            ' Same shape as TransferBinsInternal: errmsg and dst travel both ways, and the user ID
            ' and device name are request-only.
            Dim results() As Object = Me.Invoke("TransferBinsInternalFromFreshTouch", New Object() {errmsg, dst, appUserID, deviceName})
            errmsg = CType(results(1),String)
            dst = CType(results(2),System.Data.DataSet)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginTransferBinsInternalFromFreshTouch(ByVal errmsg As String, ByVal dst As System.Data.DataSet, ByVal appUserID As Integer, ByVal deviceName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Four request values, then callback and state.
            Return Me.BeginInvoke("TransferBinsInternalFromFreshTouch", New Object() {errmsg, dst, appUserID, deviceName}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndTransferBinsInternalFromFreshTouch(ByVal asyncResult As System.IAsyncResult, ByRef errmsg As String, ByRef dst As System.Data.DataSet) As Boolean
            ' Reply layout: 1 = errmsg, 2 = dst.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            errmsg = CType(results(1),String)
            dst = CType(results(2),System.Data.DataSet)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TransferBinsInternal", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function TransferBinsInternal(ByRef errmsg As String, ByRef dsBinInfo As System.Data.DataSet, ByVal appUserID As Integer, ByVal deviceName As String) As Boolean
            ' Two ByRef values come back at indices 1 and 2. There is no user-message output,
            ' unlike the external variant.
            Dim results() As Object = Me.Invoke("TransferBinsInternal", New Object() {errmsg, dsBinInfo, appUserID, deviceName})
            errmsg = CType(results(1),String)
            dsBinInfo = CType(results(2),System.Data.DataSet)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginTransferBinsInternal(ByVal errmsg As String, ByVal dsBinInfo As System.Data.DataSet, ByVal appUserID As Integer, ByVal deviceName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' dsBinInfo is sent even though the caller only sees the updated set after
            ' EndTransferBinsInternal.
            Return Me.BeginInvoke("TransferBinsInternal", New Object() {errmsg, dsBinInfo, appUserID, deviceName}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndTransferBinsInternal(ByVal asyncResult As System.IAsyncResult, ByRef errmsg As String, ByRef dsBinInfo As System.Data.DataSet) As Boolean
            ' The same cast order as the blocking call keeps errmsg and dsBinInfo aligned with the
            ' reply.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            errmsg = CType(results(1),String)
            dsBinInfo = CType(results(2),System.Data.DataSet)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ReceiptBins", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function ReceiptBins(ByRef errmsg As String, ByRef dsBinInfo As System.Data.DataSet, ByVal nAppUserID As Integer, ByVal bAppendBinsToExistingLoad As Boolean, ByVal nProduceID As Integer) As Object()
            ' nAppUserID, bAppendBinsToExistingLoad and nProduceID are request-only. errmsg and
            ' dsBinInfo are returned at indices 1 and 2.
            Dim results() As Object = Me.Invoke("ReceiptBins", New Object() {errmsg, dsBinInfo, nAppUserID, bAppendBinsToExistingLoad, nProduceID})
            errmsg = CType(results(1),String)
            dsBinInfo = CType(results(2),System.Data.DataSet)
            ' The return value is itself an object array rather than a Boolean. This signature
            ' fixes neither its length nor its element types, so callers must cast each element
            ' themselves.
            Return CType(results(0),Object())
        End Function
        
        '''<remarks/>
        Public Function BeginReceiptBins(ByVal errmsg As String, ByVal dsBinInfo As System.Data.DataSet, ByVal nAppUserID As Integer, ByVal bAppendBinsToExistingLoad As Boolean, ByVal nProduceID As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The append flag and produce ID go with the request and have no reply counterpart.
            Return Me.BeginInvoke("ReceiptBins", New Object() {errmsg, dsBinInfo, nAppUserID, bAppendBinsToExistingLoad, nProduceID}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndReceiptBins(ByVal asyncResult As System.IAsyncResult, ByRef errmsg As String, ByRef dsBinInfo As System.Data.DataSet) As Object()
            ' Index 0 is cast to Object(), so a reply whose result is not an array makes this cast
            ' throw.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            errmsg = CType(results(1),String)
            dsBinInfo = CType(results(2),System.Data.DataSet)
            Return CType(results(0),Object())
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/TipBin", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function TipBin(ByRef errmsg As String, ByVal nAppuserID As Integer, ByVal szBinNumber As String, ByVal nGraderID As Integer, ByVal nPackrunID As Integer, ByVal nPackScheduleID As Integer, ByVal nBatchID As Integer, ByVal dTipDate As Date, ByVal nSiteID As Integer, ByRef bNonMatchingLot As Boolean, ByVal bSkipMatchingLot As Boolean, ByRef dst As System.Data.DataSet, ByVal nGrossWeight As Integer, ByVal nTareWeight As Integer, ByVal nFruitWeight As Integer) As Boolean
            ' Fifteen values in signature order. bNonMatchingLot is ByRef and travels both ways,
            ' while bSkipMatchingLot only goes out. The gross, tare and fruit weights are passed
            ' as given, with no check here that they agree with each other.
            Dim results() As Object = Me.Invoke("TipBin", New Object() {errmsg, nAppuserID, szBinNumber, nGraderID, nPackrunID, nPackScheduleID, nBatchID, dTipDate, nSiteID, bNonMatchingLot, bSkipMatchingLot, dst, nGrossWeight, nTareWeight, nFruitWeight})
            ' Reply layout: 1 = errmsg, 2 = bNonMatchingLot, 3 = dst. dst is read last even though
            ' the weights follow it in the request, because only ByRef parameters are counted.
            errmsg = CType(results(1),String)
            ' A missing value converts to False, so the caller's flag is cleared rather than kept.
            bNonMatchingLot = CType(results(2),Boolean)
            dst = CType(results(3),System.Data.DataSet)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginTipBin(ByVal errmsg As String, ByVal nAppuserID As Integer, ByVal szBinNumber As String, ByVal nGraderID As Integer, ByVal nPackrunID As Integer, ByVal nPackScheduleID As Integer, ByVal nBatchID As Integer, ByVal dTipDate As Date, ByVal nSiteID As Integer, ByVal bNonMatchingLot As Boolean, ByVal bSkipMatchingLot As Boolean, ByVal dst As System.Data.DataSet, ByVal nGrossWeight As Integer, ByVal nTareWeight As Integer, ByVal nFruitWeight As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' All fifteen values, including the current bNonMatchingLot and dst, are sent before
            ' callback and state.
            Return Me.BeginInvoke("TipBin", New Object() {errmsg, nAppuserID, szBinNumber, nGraderID, nPackrunID, nPackScheduleID, nBatchID, dTipDate, nSiteID, bNonMatchingLot, bSkipMatchingLot, dst, nGrossWeight, nTareWeight, nFruitWeight}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndTipBin(ByVal asyncResult As System.IAsyncResult, ByRef errmsg As String, ByRef bNonMatchingLot As Boolean, ByRef dst As System.Data.DataSet) As Boolean
            ' The three ByRef outputs are read at the same indices as in TipBin.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            errmsg = CType(results(1),String)
            bNonMatchingLot = CType(results(2),Boolean)
            dst = CType(results(3),System.Data.DataSet)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCurrentPackruns", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetCurrentPackruns(ByVal nGraderID As Integer, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' The DataSet and error string are sent as input as well as returned. Passing Nothing
            ' for dst sends an empty element, and the reply's set replaces it.
            Dim results() As Object = Me.Invoke("GetCurrentPackruns", New Object() {nGraderID, dst, szErrorMessage})
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            ' The Boolean result is read last, after both outputs have been written to the
            ' caller's variables.
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginGetCurrentPackruns(ByVal nGraderID As Integer, ByVal dst As System.Data.DataSet, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Three request values: grader ID, DataSet and error string.
            Return Me.BeginInvoke("GetCurrentPackruns", New Object() {nGraderID, dst, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetCurrentPackruns(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' Reply layout: 1 = dst, 2 = szErrorMessage.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetBinsTippedForPackrun", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function GetBinsTippedForPackrun(ByVal nPackrunID As Integer, ByVal nScheduleItemID As Integer, ByRef dst As System.Data.DataSet, ByRef errmsg As String) As Boolean
            ' The packrun and schedule-item IDs are request-only. The DataSet precedes errmsg in
            ' both the signature and the reply.
            Dim results() As Object = Me.Invoke("GetBinsTippedForPackrun", New Object() {nPackrunID, nScheduleItemID, dst, errmsg})
            dst = CType(results(1),System.Data.DataSet)
            errmsg = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginGetBinsTippedForPackrun(ByVal nPackrunID As Integer, ByVal nScheduleItemID As Integer, ByVal dst As System.Data.DataSet, ByVal errmsg As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Sends the two IDs, the DataSet and the error string in that order.
            Return Me.BeginInvoke("GetBinsTippedForPackrun", New Object() {nPackrunID, nScheduleItemID, dst, errmsg}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndGetBinsTippedForPackrun(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef errmsg As String) As Boolean
            ' Reads the DataSet from index 1 and the error string from index 2.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            errmsg = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/UntipBin", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function UntipBin(ByVal szBinNumber As String, ByVal nAppUserID As Integer, ByVal nPackRunID As Integer, ByVal nScheduleItemID As Integer, ByRef dst As System.Data.DataSet, ByRef errmsg As String) As Boolean
            ' The bin number, user, packrun and schedule item identify the bin to reverse. dst and
            ' errmsg come back at indices 1 and 2.
            Dim results() As Object = Me.Invoke("UntipBin", New Object() {szBinNumber, nAppUserID, nPackRunID, nScheduleItemID, dst, errmsg})
            dst = CType(results(1),System.Data.DataSet)
            errmsg = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginUntipBin(ByVal szBinNumber As String, ByVal nAppUserID As Integer, ByVal nPackRunID As Integer, ByVal nScheduleItemID As Integer, ByVal dst As System.Data.DataSet, ByVal errmsg As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Six request values followed by callback and state.
            Return Me.BeginInvoke("UntipBin", New Object() {szBinNumber, nAppUserID, nPackRunID, nScheduleItemID, dst, errmsg}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndUntipBin(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef errmsg As String) As Boolean
            ' Same two-output layout as UntipBin.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            errmsg = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Enquiry", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function Enquiry(ByVal szItem As String, ByRef dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByRef szErrorMessage As String) As Boolean
            ' szItem and nMaterialGroupID are request-only. The returned DataSet replaces dst, and
            ' the message string is read from index 2.
            Dim results() As Object = Me.Invoke("Enquiry", New Object() {szItem, dst, nMaterialGroupID, szErrorMessage})
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginEnquiry(ByVal szItem As String, ByVal dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The material group ID sits between the DataSet and the error string, matching the
            ' blocking form's order.
            Return Me.BeginInvoke("Enquiry", New Object() {szItem, dst, nMaterialGroupID, szErrorMessage}, callback, asyncState)
        End Function
        
        '''<remarks/>
        Public Function EndEnquiry(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' Reply layout: 1 = dst, 2 = szErrorMessage. The ByVal item text and group ID are not
            ' echoed back.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PalletValidationEnquiry", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)> _
        Public Function PalletValidationEnquiry(ByVal szItem As String, ByRef dst As System.Data.DataSet, ByVal nProductionFacilityID As Integer, ByVal bAllowCarded As Boolean, ByRef szErrorMessage As String) As Boolean
            ' The facility ID and the bAllowCarded flag go out with the item. Only dst and
            ' szErrorMessage come back, at indices 1 and 2.
            Dim results() As Object = Me.Invoke("PalletValidationEnquiry", New Object() {szItem, dst, nProductionFacilityID, bAllowCarded, szErrorMessage})
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        '''<remarks/>
        Public Function BeginPalletValidationEnquiry(ByVal szItem As String, ByVal dst As System.Data.DataSet, ByVal nProductionFacilityID As Integer, ByVal bAllowCarded As Boolean, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Starts the validation request and returns its IAsyncResult. The values in dst and
            ' szErrorMessage are sent but are not written back by this call.
            Return Me.BeginInvoke("PalletValidationEnquiry", New Object() {szItem, dst, nProductionFacilityID, bAllowCarded, szErrorMessage}, callback, asyncState)
        End Function
        
    End Class
    
End Namespace
