' Client-side proxy methods for a class derived from SoapHttpClientProtocol, which call remote
' SOAP operations to read pallet data, print pallet labels, change pallet status, manage bin-tip
' loading and look up pack-job material. Most operations come as a blocking method built on Invoke
' plus a Begin/End pair built on BeginInvoke and EndInvoke, and an End method must receive the
' IAsyncResult returned by its matching Begin. Arguments are sent as an object array in declared
' order, and ByRef parameters are included with their current values. The reply comes back as an
' object array whose slot 0 holds the return value and whose later slots hold the ByRef values in
' declaration order. These methods keep no state of their own beyond what the base protocol holds,
' such as its URL, timeout and credentials.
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
        
        ''' <summary>
        ''' Starts the call without blocking. errMsg is ByVal here because its updated value exists
        ''' only once the reply arrives, and EndGetKiwiPlusPalletData reads it from there. callback
        ''' runs when the call completes, and asyncState comes back through IAsyncResult.AsyncState.
        ''' </summary>
        Public Function BeginGetKiwiPlusPalletData(ByVal callingAppName As String, ByVal kiwiPlusDataPath As String, ByVal modifiedSinceDateTime As Date, ByVal errMsg As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The array order must match the server operation's parameter order, because elements
            ' are written positionally from this array.
            Return Me.BeginInvoke("GetKiwiPlusPalletData", New Object() {callingAppName, kiwiPlusDataPath, modifiedSinceDateTime, errMsg}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' EndInvoke blocks until the call finishes if it has not already. Any failure raised
        ''' during the call surfaces here: a SOAP fault as SoapException, or a transport failure as
        ''' WebException.
        ''' </summary>
        Public Function EndGetKiwiPlusPalletData(ByVal asyncResult As System.IAsyncResult, ByRef errMsg As String) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Slot 1 is the only ByRef value in this operation, so it carries errMsg back. If the
            ' reply has no such element, CType leaves errMsg as Nothing.
            errMsg = CType(results(1),String)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The first argument is the SOAPAction URI. Literal use with Bare style writes each
        ''' parameter as its own element directly in the SOAP body, with no wrapper element named
        ''' after the operation, so parameter names and order must line up with the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetKiwiPlusPalletList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetKiwiPlusPalletList(ByVal callingAppName As String, ByVal kiwiPlusDataPath As String, ByRef errMsg As String) As String
            ' errMsg is sent as well as received, so any text left in the caller's variable from
            ' an earlier call travels to the server with this request.
            Dim results() As Object = Me.Invoke("GetKiwiPlusPalletList", New Object() {callingAppName, kiwiPlusDataPath, errMsg})
            errMsg = CType(results(1),String)
            ' CType of Nothing to String gives Nothing, so a reply without a result element yields
            ' Nothing rather than an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Asynchronous form of GetKiwiPlusPalletList; the reply, including errMsg, is read later
        ''' by EndGetKiwiPlusPalletList.
        ''' </summary>
        Public Function BeginGetKiwiPlusPalletList(ByVal callingAppName As String, ByVal kiwiPlusDataPath As String, ByVal errMsg As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetKiwiPlusPalletList", New Object() {callingAppName, kiwiPlusDataPath, errMsg}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must be given the IAsyncResult from BeginGetKiwiPlusPalletList; the slot layout is the
        ''' same as in the blocking form.
        ''' </summary>
        Public Function EndGetKiwiPlusPalletList(ByVal asyncResult As System.IAsyncResult, ByRef errMsg As String) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            errMsg = CType(results(1),String)
            Return CType(results(0),String)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetSinglePalletData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetSinglePalletData(ByVal callingAppName As String, ByVal kiwiPlusDataPath As String, ByVal lcPallet As String, ByRef errMsg As String) As String
            ' lcPallet is input only. Of these parameters, errMsg is the only one declared ByRef,
            ' so the reply uses slots 0 and 1 only.
            Dim results() As Object = Me.Invoke("GetSinglePalletData", New Object() {callingAppName, kiwiPlusDataPath, lcPallet, errMsg})
            errMsg = CType(results(1),String)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' errMsg is passed by value, so the server's message reaches the caller only through
        ''' EndGetSinglePalletData.
        ''' </summary>
        Public Function BeginGetSinglePalletData(ByVal callingAppName As String, ByVal kiwiPlusDataPath As String, ByVal lcPallet As String, ByVal errMsg As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSinglePalletData", New Object() {callingAppName, kiwiPlusDataPath, lcPallet, errMsg}, callback, asyncState)
        End Function
        
        Public Function EndGetSinglePalletData(ByVal asyncResult As System.IAsyncResult, ByRef errMsg As String) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            errMsg = CType(results(1),String)
            Return CType(results(0),String)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetTelroVikKiwiMasterData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetTelroVikKiwiMasterData(ByRef dataset As System.Data.DataSet, ByVal tablesToFetch() As String, ByVal materialGroupCodes() As String, ByRef errorMessage As String) As Boolean
            Dim results() As Object = Me.Invoke("GetTelroVikKiwiMasterData", New Object() {dataset, tablesToFetch, materialGroupCodes, errorMessage})
            ' Slot 1 is the dataset and slot 2 is errorMessage, following the order of the ByRef
            ' parameters. If the indexes were swapped, CType would throw InvalidCastException,
            ' because a String cannot be cast to DataSet.
            dataset = CType(results(1),System.Data.DataSet)
            errorMessage = CType(results(2),String)
            ' CType of Nothing to Boolean gives False, so a reply that lacks the result element
            ' reads as failure.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' All four operation arguments are ByVal here; the replaced dataset and message become
        ''' available only through EndGetTelroVikKiwiMasterData.
        ''' </summary>
        Public Function BeginGetTelroVikKiwiMasterData(ByVal dataset As System.Data.DataSet, ByVal tablesToFetch() As String, ByVal materialGroupCodes() As String, ByVal errorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetTelroVikKiwiMasterData", New Object() {dataset, tablesToFetch, materialGroupCodes, errorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Reads the same three slots as the blocking form, so the caller's dataset variable is
        ''' reassigned when this returns.
        ''' </summary>
        Public Function EndGetTelroVikKiwiMasterData(ByVal asyncResult As System.IAsyncResult, ByRef dataset As System.Data.DataSet, ByRef errorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dataset = CType(results(1),System.Data.DataSet)
            errorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PrintGrowerSummary", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function PrintGrowerSummary(ByVal nMaterialGroupID As Integer, ByVal szPalletNumber As String, ByVal szIPAddress As String, ByVal szPort As String, ByVal szPrinterNumber As String, ByRef szErrorMessage As String) As Boolean
            ' Every argument is sent in declared order, with nMaterialGroupID first.
            ' szErrorMessage is the only ByRef value, so only slot 1 is read back besides the
            ' result.
            Dim results() As Object = Me.Invoke("PrintGrowerSummary", New Object() {nMaterialGroupID, szPalletNumber, szIPAddress, szPort, szPrinterNumber, szErrorMessage})
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Same argument list as PrintGrowerSummary, with the message passed by value;
        ''' EndPrintGrowerSummary reads the reply.
        ''' </summary>
        Public Function BeginPrintGrowerSummary(ByVal nMaterialGroupID As Integer, ByVal szPalletNumber As String, ByVal szIPAddress As String, ByVal szPort As String, ByVal szPrinterNumber As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PrintGrowerSummary", New Object() {nMaterialGroupID, szPalletNumber, szIPAddress, szPort, szPrinterNumber, szErrorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns False if the reply carries no result, for the same reason as the blocking form.
        ''' </summary>
        Public Function EndPrintGrowerSummary(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PrintBaseLabelForEmptyPallet", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function PrintBaseLabelForEmptyPallet(ByVal nMaterialGroupID As Integer, ByVal szPalletNumber As String, ByVal szIPAddress As String, ByVal szPort As String, ByVal szPrinterNumber As String, ByRef szErrorMessage As String) As Boolean
            ' Same argument layout and slot use as PrintGrowerSummary: only the Boolean result and
            ' szErrorMessage come back.
            Dim results() As Object = Me.Invoke("PrintBaseLabelForEmptyPallet", New Object() {nMaterialGroupID, szPalletNumber, szIPAddress, szPort, szPrinterNumber, szErrorMessage})
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Asynchronous form; the printer address, port and number are all sent by value, and
        ''' EndPrintBaseLabelForEmptyPallet returns the result.
        ''' </summary>
        Public Function BeginPrintBaseLabelForEmptyPallet(ByVal nMaterialGroupID As Integer, ByVal szPalletNumber As String, ByVal szIPAddress As String, ByVal szPort As String, ByVal szPrinterNumber As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PrintBaseLabelForEmptyPallet", New Object() {nMaterialGroupID, szPalletNumber, szIPAddress, szPort, szPrinterNumber, szErrorMessage}, callback, asyncState)
        End Function
        
        Public Function EndPrintBaseLabelForEmptyPallet(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' eFormat is an enum, and XmlSerializer writes enum values by member name, so the
        ''' PVIFormat member names must match what the service expects.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PrintPVI", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function PrintPVI(ByVal nMaterialGroupID As Integer, ByVal szPalletNumber As String, ByVal szIPAddress As String, ByVal eFormat As PVIFormat, ByVal nJobNumber As Integer, ByRef szErrorMessage As String) As Boolean
            ' nJobNumber and eFormat are input only; szErrorMessage comes back in slot 1.
            Dim results() As Object = Me.Invoke("PrintPVI", New Object() {nMaterialGroupID, szPalletNumber, szIPAddress, eFormat, nJobNumber, szErrorMessage})
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Takes the same arguments as PrintPVI and sends them by value; the outcome is read
        ''' through EndPrintPVI.
        ''' </summary>
        Public Function BeginPrintPVI(ByVal nMaterialGroupID As Integer, ByVal szPalletNumber As String, ByVal szIPAddress As String, ByVal eFormat As PVIFormat, ByVal nJobNumber As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PrintPVI", New Object() {nMaterialGroupID, szPalletNumber, szIPAddress, eFormat, nJobNumber, szErrorMessage}, callback, asyncState)
        End Function
        
        Public Function EndPrintPVI(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/ChangePalletStatusForCardedPallet", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ChangePalletStatusForCardedPallet(ByVal szItem As String, ByVal nProductionFacilityID As Integer, ByVal nAppUserID As Integer, ByVal szAppUserName As String, ByVal szPalletReference As String, ByRef szErrorMessage As String) As Boolean
            ' All five identifying arguments are input only. The Boolean at slot 0 is the only
            ' indication of whether the status change happened, and the reason for a False result
            ' comes back in szErrorMessage.
            Dim results() As Object = Me.Invoke("ChangePalletStatusForCardedPallet", New Object() {szItem, nProductionFacilityID, nAppUserID, szAppUserName, szPalletReference, szErrorMessage})
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Asynchronous form; EndChangePalletStatusForCardedPallet returns the Boolean and message.
        ''' </summary>
        Public Function BeginChangePalletStatusForCardedPallet(ByVal szItem As String, ByVal nProductionFacilityID As Integer, ByVal nAppUserID As Integer, ByVal szAppUserName As String, ByVal szPalletReference As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ChangePalletStatusForCardedPallet", New Object() {szItem, nProductionFacilityID, nAppUserID, szAppUserName, szPalletReference, szErrorMessage}, callback, asyncState)
        End Function
        
        Public Function EndChangePalletStatusForCardedPallet(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendCachedExternalNotifications", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub SendCachedExternalNotifications()
            ' New Object(-1) {} creates a zero-length array, because -1 is the upper bound, so the
            ' request has no parameters. Since this is a Sub, the reply array is discarded.
            Me.Invoke("SendCachedExternalNotifications", New Object(-1) {})
        End Sub
        
        ''' <summary>
        ''' Nothing is returned by the operation, but the IAsyncResult still has to be passed to
        ''' EndSendCachedExternalNotifications.
        ''' </summary>
        Public Function BeginSendCachedExternalNotifications(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SendCachedExternalNotifications", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Sub EndSendCachedExternalNotifications(ByVal asyncResult As System.IAsyncResult)
            ' Calling EndInvoke completes the call and is where any fault from the operation
            ' surfaces, even though no values are read.
            Me.EndInvoke(asyncResult)
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetBinTipLoadingData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetBinTipLoadingData(ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' Both dst and szErrorMessage are sent in the request and then overwritten from the
            ' reply; there are no input-only parameters.
            Dim results() As Object = Me.Invoke("GetBinTipLoadingData", New Object() {dst, szErrorMessage})
            ' The same layout as the other dataset operations applies: dataset at slot 1, message
            ' at slot 2, Boolean result at slot 0.
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' dst is passed by value, so the dataset filled by the server reaches the caller only
        ''' through EndGetBinTipLoadingData.
        ''' </summary>
        Public Function BeginGetBinTipLoadingData(ByVal dst As System.Data.DataSet, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetBinTipLoadingData", New Object() {dst, szErrorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' The caller's dst variable is reassigned from slot 1 of the reply when this returns.
        ''' </summary>
        Public Function EndGetBinTipLoadingData(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendBinLoadingDataToTelroVik", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function SendBinLoadingDataToTelroVik(ByVal szPalletNumber As String, ByVal nProductionRunID As Integer, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' szPalletNumber and nProductionRunID are input only. dst is sent with its current
            ' contents, and the server's dataset comes back in its place.
            Dim results() As Object = Me.Invoke("SendBinLoadingDataToTelroVik", New Object() {szPalletNumber, nProductionRunID, dst, szErrorMessage})
            ' The caller's dst is reassigned to the dataset read from the reply, so code holding a
            ' reference to the dataset that was passed in does not see this result.
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' All arguments are sent by value; the updated dataset and message are read back by
        ''' EndSendBinLoadingDataToTelroVik.
        ''' </summary>
        Public Function BeginSendBinLoadingDataToTelroVik(ByVal szPalletNumber As String, ByVal nProductionRunID As Integer, ByVal dst As System.Data.DataSet, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SendBinLoadingDataToTelroVik", New Object() {szPalletNumber, nProductionRunID, dst, szErrorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult from BeginSendBinLoadingDataToTelroVik; the slots are the
        ''' same as in the blocking form.
        ''' </summary>
        Public Function EndSendBinLoadingDataToTelroVik(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DeleteBinTipLoadingBin", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function DeleteBinTipLoadingBin(ByVal szPalletNumber As String, ByVal nProductionRunID As Integer, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' Same layout as SendBinLoadingDataToTelroVik: dst at results(1) is replaced by the
            ' server's dataset after the delete.
            Dim results() As Object = Me.Invoke("DeleteBinTipLoadingBin", New Object() {szPalletNumber, nProductionRunID, dst, szErrorMessage})
            dst = CType(results(1),System.Data.DataSet)
            ' The Boolean at slot 0 and this message together report the outcome of the delete.
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Sends the pallet number, run id and dataset by value; EndDeleteBinTipLoadingBin returns
        ''' the outcome.
        ''' </summary>
        Public Function BeginDeleteBinTipLoadingBin(ByVal szPalletNumber As String, ByVal nProductionRunID As Integer, ByVal dst As System.Data.DataSet, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DeleteBinTipLoadingBin", New Object() {szPalletNumber, nProductionRunID, dst, szErrorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Reassigns dst and szErrorMessage from slots 1 and 2 and returns the Boolean from slot 0.
        ''' </summary>
        Public Function EndDeleteBinTipLoadingBin(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Only the first three integers are input only; the other 21 parameters are ByRef and are
        ''' filled from the reply. The two byte arrays are marked base64Binary, so they travel as
        ''' base64 text inside their XML elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMaterialFromPackJob", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetMaterialFromPackJob(ByVal nProductionFacilityID As Integer, ByVal nGraderID As Integer, ByVal nGraderDropID As Integer, _
                                               ByRef szMaterial As String, ByRef nPackJobID As Integer, <Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByRef PackStylePicture() As Byte,  _
                                               <Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByRef FruitLabelPicture() As Byte, ByRef szFruitSize As String, ByRef nFore As Integer, ByRef nBack As Integer,  _
                                               ByRef szPalletBase As String, ByRef nPacksPerPallet As Integer, ByRef szMaterialDescription As String, ByRef szPackrun As String, ByRef szGrower As String, ByRef szOrchard As String,  _
                                               ByRef szDryMatter As String, ByRef szMaturityIndicator As String, ByRef szLoadoutPriority As String, ByRef nFruitPerPack As Integer, ByRef szPackJobStatus As String,  _
                                               ByRef szPalletNumber As String, ByRef nPalletPackCount As Integer, ByRef szErrorMessage As String) As Boolean
            ' Every ByRef parameter's current value is included in the request, including both
            ' picture arrays, so passing arrays left over from an earlier call makes the request
            ' larger.
            Dim results() As Object = Me.Invoke("GetMaterialFromPackJob", New Object() {nProductionFacilityID, nGraderID, nGraderDropID, szMaterial, nPackJobID, PackStylePicture, FruitLabelPicture, _
                        szFruitSize, nFore, nBack, szPalletBase, nPacksPerPallet, szMaterialDescription, szPackrun, szGrower, szOrchard, szDryMatter, szMaturityIndicator, szLoadoutPriority, nFruitPerPack, _
                        szPackJobStatus, szPalletNumber, nPalletPackCount, szErrorMessage})
            ' Each result index is the position of the parameter among the ByRef parameters only.
            ' For example, szMaterial is the fourth parameter but the first ByRef one, so it reads
            ' slot 1, while szErrorMessage is the twenty-first ByRef parameter and reads slot 21.
            ' The three input ids have no slot.
            szMaterial = CType(results(1), String)
            ' CType of Nothing to Integer gives 0, so any numeric element missing from the reply
            ' becomes 0 rather than raising an error.
            nPackJobID = CType(results(2), Integer)
            ' If the reply omits a picture, this becomes Nothing, so callers must check for
            ' Nothing before reading its bytes.
            PackStylePicture = CType(results(3), Byte())
            FruitLabelPicture = CType(results(4), Byte())
            szFruitSize = CType(results(5), String)
            nFore = CType(results(6), Integer)
            nBack = CType(results(7), Integer)
            szPalletBase = CType(results(8), String)
            nPacksPerPallet = CType(results(9), Integer)
            szMaterialDescription = CType(results(10), String)
            szPackrun = CType(results(11), String)
            szGrower = CType(results(12), String)
            szOrchard = CType(results(13), String)
            szDryMatter = CType(results(14), String)
            szMaturityIndicator = CType(results(15), String)
            szLoadoutPriority = CType(results(16), String)
            nFruitPerPack = CType(results(17), Integer)
            szPackJobStatus = CType(results(18), String)
            szPalletNumber = CType(results(19), String)
            nPalletPackCount = CType(results(20), Integer)
            szErrorMessage = CType(results(21), String)
            ' Adding or removing an output parameter means updating the Invoke array, every slot
            ' index after the change, and the matching Begin signature.
            Return CType(results(0), Boolean)
        End Function
        
        ''' <summary>
        ''' Every parameter is ByVal, including all those that are outputs in the blocking form, so
        ''' the values sent here are request content only.
        ''' </summary>
        Public Function BeginGetMaterialFromPackJob(ByVal nProductionFacilityID As Integer, ByVal nGraderID As Integer, ByVal nGraderDropID As Integer, ByVal szMaterial As String, ByVal nPackJobID As Integer, ByVal PackStylePicture() As Byte, ByVal FruitLabelPicture() As Byte, ByVal szFruitSize As String, ByVal nFore As Integer, ByVal nBack As Integer, ByVal szPalletBase As String, ByVal nPacksPerPallet As Integer, ByVal szMaterialDescription As String, ByVal szPackrun As String, ByVal szGrower As String, ByVal szOrchard As String, ByVal szDryMatter As String, ByVal szMaturityIndicator As String, ByVal szLoadoutPriority As String, ByVal nFruitPerPack As Integer, ByVal szPackJobStatus As String, ByVal szPalletNumber As String, ByVal nPalletPackCount As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' BeginInvoke resolves the operation by name, so the SOAP attributes on the blocking
            ' GetMaterialFromPackJob, including base64Binary on the pictures, govern how this
            ' array is serialized.
            Return Me.BeginInvoke("GetMaterialFromPackJob", New Object() {nProductionFacilityID, nGraderID, nGraderDropID, szMaterial, nPackJobID, PackStylePicture, FruitLabelPicture, szFruitSize, nFore, nBack, szPalletBase, nPacksPerPallet, szMaterialDescription, szPackrun, szGrower, szOrchard, szDryMatter, szMaturityIndicator, szLoadoutPriority, nFruitPerPack, szPackJobStatus, szPalletNumber, nPalletPackCount, szErrorMessage}, callback, asyncState)
        End Function
        
    End Class
    
End Namespace
