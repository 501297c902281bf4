' Client-side proxy methods that call operations of a SOAP web service over HTTP through the
' SoapHttpClientProtocol base class. Each operation has up to three entry points: a blocking
' method that calls Invoke, a Begin method that starts the same call with BeginInvoke, and an End
' method that finishes it with EndInvoke. Each call returns an object array in which element 0 is
' the operation's return value and the following elements are the ByRef parameters, in declaration
' order. The wrapper methods unpack that array by index into their ByRef arguments. An End method
' can only finish a call started by the matching Begin method on this same proxy instance.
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
        
        ''' <summary>
        ''' Completes an asynchronous pack-job material request and spreads the reply over
        ''' twenty-one ByRef outputs, taken from results(1) through results(21) in parameter order.
        ''' The Boolean result comes from results(0). The IAsyncResult must come from the
        ''' BeginInvoke call for this operation. If the service faulted, EndInvoke throws and none
        ''' of the ByRef arguments are assigned, so the caller keeps its old values.
        ''' </summary>
        Public Overloads Function EndGetMaterialFromPackJob(ByVal asyncResult As System.IAsyncResult, ByRef szMaterial As String, ByRef nPackJobID As Integer, ByRef PackStylePicture() As Byte, ByRef FruitLabelPicture() As Byte, ByRef szFruitSize As String, ByRef nFore As Integer, ByRef nBack As Integer, ByRef szPalletBase As String, ByRef nPacksPerPallet As Integer, ByRef szMaterialDescription As String, ByRef szPackrun As String, ByRef szGrower As String, ByRef szOrchard As String, ByRef szDryMatter As String, ByRef szMaturityIndicator As String, ByRef szLoadoutPriority As String, ByRef nFruitPerPack As Integer, ByRef szPackJobStatus As String, ByRef szPalletNumber As String, ByRef nPalletPackCount As Integer, ByRef szErrorMessage As String) As Boolean
            ' EndInvoke blocks until the reply has arrived if the call is still running, then
            ' returns the deserialized array of return value plus out values.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Each index matches one parameter's position among the ByRef parameters, counting
            ' from 1. Reordering the parameter list without changing these indexes would put
            ' values into the wrong variables, or make CType throw where the types differ.
            szMaterial = CType(results(1),String)
            nPackJobID = CType(results(2),Integer)
            ' The two byte arrays come back as whole arrays from the reply. A missing element
            ' leaves the argument as Nothing, not as an empty array.
            PackStylePicture = CType(results(3),Byte())
            FruitLabelPicture = CType(results(4),Byte())
            szFruitSize = CType(results(5),String)
            nFore = CType(results(6),Integer)
            nBack = CType(results(7),Integer)
            szPalletBase = CType(results(8),String)
            nPacksPerPallet = CType(results(9),Integer)
            szMaterialDescription = CType(results(10),String)
            szPackrun = CType(results(11),String)
            szGrower = CType(results(12),String)
            szOrchard = CType(results(13),String)
            szDryMatter = CType(results(14),String)
            szMaturityIndicator = CType(results(15),String)
            szLoadoutPriority = CType(results(16),String)
            nFruitPerPack = CType(results(17),Integer)
            szPackJobStatus = CType(results(18),String)
            szPalletNumber = CType(results(19),String)
            nPalletPackCount = CType(results(20),Integer)
            szErrorMessage = CType(results(21),String)
            ' The success flag is read last, so every out value above has already been assigned
            ' before the caller sees the Boolean.
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The attribute binds this method to the operation's SOAP action using document/literal
        ''' wrapped style. The parameters are serialized as child elements of a wrapper named after
        ''' the operation, and the element names come from the parameter names. Renaming a parameter
        ''' therefore changes what is sent over the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PrintFPLabel", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PrintFPLabel(ByVal nMaterialGroupID As Integer, ByVal szPackPalletID As String, ByVal eLabelType As LabelType, ByVal szIPAddress As String, ByVal nJobNumber As Integer, ByRef szErrorMessage As String) As Boolean
            ' The ByRef szErrorMessage is sent in the request along with the inputs. It is then
            ' replaced by the value in the reply, so whatever the caller put in only reaches the
            ' server.
            Dim results() As Object = Me.Invoke("PrintFPLabel", New Object() {nMaterialGroupID, szPackPalletID, eLabelType, szIPAddress, nJobNumber, szErrorMessage})
            ' Only the ByRef parameter comes back, so results has two elements: 0 is the Boolean
            ' and 1 is the message. The ByVal inputs such as nJobNumber get no slot.
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' ByRef parameters become ByVal here because nothing can be written back until the reply
        ''' arrives. The reply's values are delivered later by EndPrintFPLabel. The callback runs
        ''' when the call completes, and asyncState is handed back through the IAsyncResult.
        ''' </summary>
        Public Function BeginPrintFPLabel(ByVal nMaterialGroupID As Integer, ByVal szPackPalletID As String, ByVal eLabelType As LabelType, ByVal szIPAddress As String, ByVal nJobNumber As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The argument array must list the values in the same order as the blocking method's
            ' array, because the serializer maps array positions to parameters.
            Return Me.BeginInvoke("PrintFPLabel", New Object() {nMaterialGroupID, szPackPalletID, eLabelType, szIPAddress, nJobNumber, szErrorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Pass the IAsyncResult from BeginPrintFPLabel. The message lands in results(1) and the
        ''' flag in results(0), as in the blocking version.
        ''' </summary>
        Public Overloads Function EndPrintFPLabel(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Same signature and reply shape as PrintFPLabel but bound to a different SOAP action. The
        ''' second argument is named szPackID, so its request element is named differently too.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/PrintLabel", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PrintLabel(ByVal nMaterialGroupID As Integer, ByVal szPackID As String, ByVal eLabelType As LabelType, ByVal szIPAddress As String, ByVal nJobNumber As Integer, ByRef szErrorMessage As String) As Boolean
            ' As with PrintFPLabel, the caller's szErrorMessage is sent in the request and then
            ' overwritten from results(1).
            Dim results() As Object = Me.Invoke("PrintLabel", New Object() {nMaterialGroupID, szPackID, eLabelType, szIPAddress, nJobNumber, szErrorMessage})
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts the PrintLabel call without blocking. The error message is passed by value and
        ''' its real result is read in EndPrintLabel.
        ''' </summary>
        Public Function BeginPrintLabel(ByVal nMaterialGroupID As Integer, ByVal szPackID As String, ByVal eLabelType As LabelType, ByVal szIPAddress As String, ByVal nJobNumber As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("PrintLabel", New Object() {nMaterialGroupID, szPackID, eLabelType, szIPAddress, nJobNumber, szErrorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Unpacks the reply started by BeginPrintLabel. Calling it with an IAsyncResult from a
        ''' different operation's Begin method does not give PrintLabel's reply.
        ''' </summary>
        Public Overloads Function EndPrintLabel(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Unlike the other operations here, this one has no ByRef parameters, so the reply holds
        ''' only the String return value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetStarnetPrinters", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetStarnetPrinters(ByVal szIPAddress As String, ByVal nPort As Integer) As String
            ' results has a single element. If the service returns no value, CType leaves the
            ' result as Nothing.
            Dim results() As Object = Me.Invoke("GetStarnetPrinters", New Object() {szIPAddress, nPort})
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Only the address and port are sent. The callback and state follow the usual BeginInvoke
        ''' pattern.
        ''' </summary>
        Public Function BeginGetStarnetPrinters(ByVal szIPAddress As String, ByVal nPort As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetStarnetPrinters", New Object() {szIPAddress, nPort}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Gives the same String that GetStarnetPrinters would have returned for the call started
        ''' in BeginGetStarnetPrinters.
        ''' </summary>
        Public Function EndGetStarnetPrinters(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' The DataSet travels in both directions: the caller's palletData is serialized into the
        ''' request and then replaced by the DataSet from the reply. After the call the variable
        ''' refers to the deserialized reply object.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetFPMultiInventory", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFPMultiInventory(ByRef palletData As System.Data.DataSet, ByVal kiwiPlusPath As String, ByVal createdDateTime As Date, ByVal marketer As String, ByRef errorMessage As String) As Boolean
            ' createdDateTime and marketer are ByVal, so they occupy request positions but get no
            ' slot in results.
            Dim results() As Object = Me.Invoke("GetFPMultiInventory", New Object() {palletData, kiwiPlusPath, createdDateTime, marketer, errorMessage})
            ' results(1) is palletData and results(2) is errorMessage, because they are the first
            ' and second ByRef parameters. The three ByVal parameters between them do not shift
            ' the indexes.
            palletData = CType(results(1),System.Data.DataSet)
            errorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Serializes palletData as it stands when this is called. Changes made to that DataSet
        ''' afterwards do not reach the request.
        ''' </summary>
        Public Function BeginGetFPMultiInventory(ByVal palletData As System.Data.DataSet, ByVal kiwiPlusPath As String, ByVal createdDateTime As Date, ByVal marketer As String, ByVal errorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetFPMultiInventory", New Object() {palletData, kiwiPlusPath, createdDateTime, marketer, errorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Hands back the reply's DataSet and message from a call started by
        ''' BeginGetFPMultiInventory, at the same indexes as the blocking method.
        ''' </summary>
        Public Function EndGetFPMultiInventory(ByVal asyncResult As System.IAsyncResult, ByRef palletData As System.Data.DataSet, ByRef errorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            palletData = CType(results(1),System.Data.DataSet)
            errorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The user name and password are sent as request elements. On return, the error message
        ''' and nAppuserId are taken from the reply, and the Boolean is the operation's own result.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Login", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Login(ByVal szUser As String, ByVal szPassword As String, ByRef szErrorMessage As String, ByRef nAppuserId As Integer) As Boolean
            ' nAppuserId is ByRef, so the caller's current value is sent too. Its result arrives
            ' in results(2).
            Dim results() As Object = Me.Invoke("Login", New Object() {szUser, szPassword, szErrorMessage, nAppuserId})
            ' If the reply carries no message, CType gives Nothing rather than an empty string.
            szErrorMessage = CType(results(1),String)
            ' If the reply omits the id, CType of Nothing to Integer gives 0, so a zero id cannot
            ' be told apart from a missing one here.
            nAppuserId = CType(results(2),Integer)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts Login without blocking. The error message and id passed here only fill the
        ''' request, and EndLogin delivers their reply values.
        ''' </summary>
        Public Function BeginLogin(ByVal szUser As String, ByVal szPassword As String, ByVal szErrorMessage As String, ByVal nAppuserId As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Login", New Object() {szUser, szPassword, szErrorMessage, nAppuserId}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Reads the same three values as Login, from a call started by BeginLogin.
        ''' </summary>
        Public Function EndLogin(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String, ByRef nAppuserId As Integer) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            nAppuserId = CType(results(2),Integer)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' All three parameters are ByRef, so each one is both sent and read back. In the reply
        ''' array they sit at positions 1 to 3 in declaration order after the Boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetGlobalSettings", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetGlobalSettings(ByRef dst As System.Data.DataSet, ByRef szHash As String, ByRef szErrorMessage As String) As Boolean
            ' The caller's szHash goes out in the request, and whatever the service puts in its
            ' place comes back in results(2).
            Dim results() As Object = Me.Invoke("GetGlobalSettings", New Object() {dst, szHash, szErrorMessage})
            ' dst is replaced by the DataSet from the reply. Any DataSet the caller passed in is
            ' not filled in place.
            dst = CType(results(1),System.Data.DataSet)
            szHash = CType(results(2),String)
            szErrorMessage = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The DataSet, hash and message passed here are request content only. EndGetGlobalSettings
        ''' supplies the returned values.
        ''' </summary>
        Public Function BeginGetGlobalSettings(ByVal dst As System.Data.DataSet, ByVal szHash As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetGlobalSettings", New Object() {dst, szHash, szErrorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Mirrors GetGlobalSettings: dst from results(1), szHash from results(2), and
        ''' szErrorMessage from results(3).
        ''' </summary>
        Public Function EndGetGlobalSettings(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szHash As String, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szHash = CType(results(2),String)
            szErrorMessage = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Here the error message comes first in the parameter list, so it is results(1), with the
        ''' DataSet at results(2) and the hash at results(3). That order differs from
        ''' GetGlobalSettings, so the indexes cannot be copied between methods.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMaterialGroups", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMaterialGroups(ByRef szErrorMessage As String, ByRef dsReturn As System.Data.DataSet, ByRef szHash As String) As Boolean
            ' The three ByRef values are sent in the order message, DataSet, hash, which is the
            ' same order the reply uses.
            Dim results() As Object = Me.Invoke("GetMaterialGroups", New Object() {szErrorMessage, dsReturn, szHash})
            szErrorMessage = CType(results(1),String)
            dsReturn = CType(results(2),System.Data.DataSet)
            szHash = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts GetMaterialGroups asynchronously, with the three ByRef values passed by value as
        ''' request content.
        ''' </summary>
        Public Function BeginGetMaterialGroups(ByVal szErrorMessage As String, ByVal dsReturn As System.Data.DataSet, ByVal szHash As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetMaterialGroups", New Object() {szErrorMessage, dsReturn, szHash}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Same index layout as GetMaterialGroups: message, then DataSet, then hash.
        ''' </summary>
        Public Function EndGetMaterialGroups(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String, ByRef dsReturn As System.Data.DataSet, ByRef szHash As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            dsReturn = CType(results(2),System.Data.DataSet)
            szHash = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Same parameter layout and reply indexes as GetMaterialGroups, bound to a separate SOAP
        ''' action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMaterialGroupsForInternational", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMaterialGroupsForInternational(ByRef szErrorMessage As String, ByRef dsReturn As System.Data.DataSet, ByRef szHash As String) As Boolean
            ' The argument order must match the declaration so that the serializer writes each
            ' value under the right element.
            Dim results() As Object = Me.Invoke("GetMaterialGroupsForInternational", New Object() {szErrorMessage, dsReturn, szHash})
            szErrorMessage = CType(results(1),String)
            dsReturn = CType(results(2),System.Data.DataSet)
            szHash = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts the call with the same argument order as the blocking version.
        ''' </summary>
        Public Function BeginGetMaterialGroupsForInternational(ByVal szErrorMessage As String, ByVal dsReturn As System.Data.DataSet, ByVal szHash As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetMaterialGroupsForInternational", New Object() {szErrorMessage, dsReturn, szHash}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Unpacks message, DataSet and hash from results(1) to results(3) for a call started by
        ''' BeginGetMaterialGroupsForInternational.
        ''' </summary>
        Public Function EndGetMaterialGroupsForInternational(ByVal asyncResult As System.IAsyncResult, ByRef szErrorMessage As String, ByRef dsReturn As System.Data.DataSet, ByRef szHash As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            szErrorMessage = CType(results(1),String)
            dsReturn = CType(results(2),System.Data.DataSet)
            szHash = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' ByRef and ByVal parameters are mixed here. errmsg, dsReturn and szHash come back, while
        ''' objMasterDataType and nSiteID are only sent.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMasterData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMasterData(ByRef errmsg As String, ByRef dsReturn As System.Data.DataSet, ByVal objMasterDataType As MasterDataType, ByVal nSiteID As Integer, ByRef szHash As String) As Boolean
            ' The request carries all five values in declaration order. The reply holds the
            ' Boolean plus the three ByRef values.
            Dim results() As Object = Me.Invoke("GetMasterData", New Object() {errmsg, dsReturn, objMasterDataType, nSiteID, szHash})
            ' Example: the ByRef parameters are the 1st, 2nd and 5th declared, so they map to
            ' results(1), results(2) and results(3). The ByVal type and site id in between do not
            ' count.
            errmsg = CType(results(1),String)
            dsReturn = CType(results(2),System.Data.DataSet)
            szHash = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The enum and site id are serialized by the XmlSerializer along with the ByRef values
        ''' passed here by value.
        ''' </summary>
        Public Function BeginGetMasterData(ByVal errmsg As String, ByVal dsReturn As System.Data.DataSet, ByVal objMasterDataType As MasterDataType, ByVal nSiteID As Integer, ByVal szHash As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetMasterData", New Object() {errmsg, dsReturn, objMasterDataType, nSiteID, szHash}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Only the three returned values are parameters here. The master data type and site id
        ''' were fixed when the call began.
        ''' </summary>
        Public Function EndGetMasterData(ByVal asyncResult As System.IAsyncResult, ByRef errmsg As String, ByRef dsReturn As System.Data.DataSet, ByRef szHash As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            errmsg = CType(results(1),String)
            dsReturn = CType(results(2),System.Data.DataSet)
            szHash = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Extends GetMasterData with a trailing sub-type parameter. Because nSubType is ByVal and
        ''' comes last, the reply indexes are the same as GetMasterData's.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetMasterDataWithSubType", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMasterDataWithSubType(ByRef errmsg As String, ByRef dsReturn As System.Data.DataSet, ByVal objMasterDataType As MasterDataType, ByVal nSiteID As Integer, ByRef szHash As String, ByVal nSubType As MasterdataSubType) As Boolean
            ' Six values are sent, but the reply still holds only the Boolean and the three ByRef
            ' values.
            Dim results() As Object = Me.Invoke("GetMasterDataWithSubType", New Object() {errmsg, dsReturn, objMasterDataType, nSiteID, szHash, nSubType})
            ' results(1..3) are errmsg, dsReturn and szHash, exactly as in GetMasterData.
            errmsg = CType(results(1),String)
            dsReturn = CType(results(2),System.Data.DataSet)
            szHash = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' nSubType is placed last in the array to match its position in the blocking method's
        ''' request.
        ''' </summary>
        Public Function BeginGetMasterDataWithSubType(ByVal errmsg As String, ByVal dsReturn As System.Data.DataSet, ByVal objMasterDataType As MasterDataType, ByVal nSiteID As Integer, ByVal szHash As String, ByVal nSubType As MasterdataSubType, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetMasterDataWithSubType", New Object() {errmsg, dsReturn, objMasterDataType, nSiteID, szHash, nSubType}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Reads the same three outputs as EndGetMasterData from a call begun by
        ''' BeginGetMasterDataWithSubType.
        ''' </summary>
        Public Function EndGetMasterDataWithSubType(ByVal asyncResult As System.IAsyncResult, ByRef errmsg As String, ByRef dsReturn As System.Data.DataSet, ByRef szHash As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            errmsg = CType(results(1),String)
            dsReturn = CType(results(2),System.Data.DataSet)
            szHash = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The pallet number is only sent. The DataSet, material group id and error message are
        ''' sent and then replaced from the reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetPalletLOData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetPalletLOData(ByVal szPalletNumber As String, ByRef dst As System.Data.DataSet, ByRef nMaterialGroupID As Integer, ByRef szErrorMessage As String) As Boolean
            ' nMaterialGroupID is ByRef, so the caller's value is also part of the request.
            Dim results() As Object = Me.Invoke("GetPalletLOData", New Object() {szPalletNumber, dst, nMaterialGroupID, szErrorMessage})
            dst = CType(results(1),System.Data.DataSet)
            ' If the reply carries no group id, this gives 0.
            nMaterialGroupID = CType(results(2),Integer)
            szErrorMessage = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Begins the pallet lookup. The DataSet, group id and message supplied here only shape the
        ''' request.
        ''' </summary>
        Public Function BeginGetPalletLOData(ByVal szPalletNumber As String, ByVal dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetPalletLOData", New Object() {szPalletNumber, dst, nMaterialGroupID, szErrorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Unpacks results(1) to results(3) in the order DataSet, group id, message, the same order
        ''' as their declaration.
        ''' </summary>
        Public Function EndGetPalletLOData(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef nMaterialGroupID As Integer, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            nMaterialGroupID = CType(results(2),Integer)
            szErrorMessage = CType(results(3),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Only dst and szErrorMessage are ByRef. The site, material group and market hold inputs
        ''' are sent but not returned, so the reply has just three elements.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetConditionCheckPalletData", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetConditionCheckPalletData(ByVal szPalletNumber As String, ByRef dst As System.Data.DataSet, ByVal nSiteID As Integer, ByVal nMaterialGroupID As Integer, ByVal szMarketHold As String, ByRef szErrorMessage As String) As Boolean
            ' The material group id is ByVal here, unlike in GetPalletLOData, so it is not written
            ' back.
            Dim results() As Object = Me.Invoke("GetConditionCheckPalletData", New Object() {szPalletNumber, dst, nSiteID, nMaterialGroupID, szMarketHold, szErrorMessage})
            ' The ByRef parameters are the 2nd and 6th declared, which puts them at results(1) and
            ' results(2).
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Starts the condition-check lookup with all six request values in declaration order.
        ''' </summary>
        Public Function BeginGetConditionCheckPalletData(ByVal szPalletNumber As String, ByVal dst As System.Data.DataSet, ByVal nSiteID As Integer, ByVal nMaterialGroupID As Integer, ByVal szMarketHold As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetConditionCheckPalletData", New Object() {szPalletNumber, dst, nSiteID, nMaterialGroupID, szMarketHold, szErrorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Returns the DataSet and message for a call begun by BeginGetConditionCheckPalletData.
        ''' </summary>
        Public Function EndGetConditionCheckPalletData(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Two Booleans come back: the function result from results(0) and bNeedDonor from
        ''' results(1). They are separate reply values and must not be used in place of each other.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DoINeedADonor", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DoINeedADonor(ByVal szDefects As String, ByVal bIsZespri As Boolean, ByRef bNeedDonor As Boolean, ByRef szErrorMessage As String) As Boolean
            ' The caller's current bNeedDonor is sent with the defects string and flag before
            ' being overwritten by the reply.
            Dim results() As Object = Me.Invoke("DoINeedADonor", New Object() {szDefects, bIsZespri, bNeedDonor, szErrorMessage})
            ' A missing element converts to False through CType, the same as an explicit false
            ' answer.
            bNeedDonor = CType(results(1),Boolean)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The bNeedDonor given here only fills the request. EndDoINeedADonor returns the reply's
        ''' value.
        ''' </summary>
        Public Function BeginDoINeedADonor(ByVal szDefects As String, ByVal bIsZespri As Boolean, ByVal bNeedDonor As Boolean, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DoINeedADonor", New Object() {szDefects, bIsZespri, bNeedDonor, szErrorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Uses the same index layout as DoINeedADonor: flag at 1, message at 2, result at 0.
        ''' </summary>
        Public Function EndDoINeedADonor(ByVal asyncResult As System.IAsyncResult, ByRef bNeedDonor As Boolean, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            bNeedDonor = CType(results(1),Boolean)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
    End Class
    
End Namespace
