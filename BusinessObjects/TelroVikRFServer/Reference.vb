' SOAP client proxy built on SoapHttpClientProtocol, together with the XML-serializable data class
' and enums it exchanges with the service. Every synchronous method packs its arguments, in the
' service's parameter order, into an object array for Invoke and unpacks the reply array: element
' 0 is the Boolean result, and elements 1 and 2 are the ByRef DataSet and error message. Each
' Begin method sends the same array through BeginInvoke. The matching End method must be called
' with the IAsyncResult that Begin returned, and it unpacks the reply the same way. Option Strict
' Off permits implicit late-bound conversions in this file, though every unpacking step here uses
' an explicit CType.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace TelroVikRFServer
    
    Partial Public Class TelroVikRF
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Starts the call without blocking; dst and szErrorMessage are ByVal here because only
        ''' their outgoing values are sent, and the replies come back through the End method.
        ''' BeginInvoke uses the operation name string to find the SOAP metadata, so it must match a
        ''' method on this class that carries the SOAP attribute.
        ''' </summary>
        Public Function BeginGetRollingRepalMaterials(ByVal nMaterialGroupID As Integer, ByVal szSourceMaterial As String, ByVal dst As System.Data.DataSet, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetRollingRepalMaterials", New Object() {nMaterialGroupID, szSourceMaterial, dst, szErrorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Pass the IAsyncResult from the matching Begin call. EndInvoke waits for the reply and
        ''' raises any fault from the call here, so wrap this call, not Begin, when handling service
        ''' errors.
        ''' </summary>
        Public Function EndGetRollingRepalMaterials(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' The reply array holds the return value first, then the ByRef parameters in their
            ' declared order, which is what fixes indexes 0, 1 and 2 below.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Document/literal wrapped binding: the request is one element named after the operation,
        ''' with children named after these parameters. Renaming a parameter or reordering the
        ''' argument array therefore changes the message the service receives. The SOAP action and
        ''' namespaces in the attribute must match the service description.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetChangePackTypeValidMaterials", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetChangePackTypeValidMaterials(ByVal szMaterial As String, ByVal nMaterialGroupID As Integer, ByRef dst As System.Data.DataSet, ByVal szSite As String, ByRef szErrorMessage As String) As Boolean
            ' For a call with szMaterial "M1", group 5, dst ds, szSite "S1" and message msg, the
            ' request carries those five values in exactly this order. Because dst and
            ' szErrorMessage are ByRef, their incoming contents are serialized and sent as well as
            ' returned.
            Dim results() As Object = Me.Invoke("GetChangePackTypeValidMaterials", New Object() {szMaterial, nMaterialGroupID, dst, szSite, szErrorMessage})
            ' For a reply of (True, dsOut, msgOut), the caller's dst variable now refers to dsOut
            ' rather than the DataSet passed in, szErrorMessage becomes msgOut, and True is
            ' returned.
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Asynchronous start of the call above, with the same five values in the same order,
        ''' followed by the callback and state that BeginInvoke hands back through the IAsyncResult.
        ''' </summary>
        Public Function BeginGetChangePackTypeValidMaterials(ByVal szMaterial As String, ByVal nMaterialGroupID As Integer, ByVal dst As System.Data.DataSet, ByVal szSite As String, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetChangePackTypeValidMaterials", New Object() {szMaterial, nMaterialGroupID, dst, szSite, szErrorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Ends the call above; the reply layout is identical to the synchronous form, so the same
        ''' index mapping applies.
        ''' </summary>
        Public Function EndGetChangePackTypeValidMaterials(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' szSite comes before dst here, unlike the neighbouring methods, so the array below must
        ''' keep that order. Only dst and szErrorMessage are ByRef, which is why the reply still has
        ''' just indexes 0 to 2.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRepalPallet", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRepalPallet(ByVal szPallet As String, ByVal nMaterialGroupID As Integer, ByVal szSite As String, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' For example, pallet "P1", group 3 and site "S" are sent as {"P1", 3, "S", dst,
            ' szErrorMessage}. A reply of (False, dsOut, "msg") hands back dsOut and "msg" and
            ' returns False.
            Dim results() As Object = Me.Invoke("GetRepalPallet", New Object() {szPallet, nMaterialGroupID, szSite, dst, szErrorMessage})
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The argument array mirrors GetRepalPallet exactly, including szSite ahead of dst.
        ''' </summary>
        Public Function BeginGetRepalPallet(ByVal szPallet As String, ByVal nMaterialGroupID As Integer, ByVal szSite As String, ByVal dst As System.Data.DataSet, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetRepalPallet", New Object() {szPallet, nMaterialGroupID, szSite, dst, szErrorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes BeginGetRepalPallet; the caller's dst and szErrorMessage are replaced from
        ''' reply slots 1 and 2.
        ''' </summary>
        Public Function EndGetRepalPallet(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' dst is both the data sent up and a result: its contents are serialized into the request,
        ''' and the reference is replaced by the DataSet in the reply. szAppUserName follows
        ''' szErrorMessage in the parameter order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendRepalDataToKiwi", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendRepalDataToKiwi(ByRef dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByRef szErrorMessage As String, ByVal szAppUserName As String) As Boolean
            ' The array order dst, group, message, user name matches the declared parameters and
            ' so the element order of the wrapped request.
            Dim results() As Object = Me.Invoke("SendRepalDataToKiwi", New Object() {dst, nMaterialGroupID, szErrorMessage, szAppUserName})
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Asynchronous start of the send above; dst is sent by value, so the caller's reference is
        ''' unchanged until the End method assigns the returned DataSet.
        ''' </summary>
        Public Function BeginSendRepalDataToKiwi(ByVal dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal szAppUserName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SendRepalDataToKiwi", New Object() {dst, nMaterialGroupID, szErrorMessage, szAppUserName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes the send started above and unpacks the reply like the synchronous form.
        ''' </summary>
        Public Function EndSendRepalDataToKiwi(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' The source material comes first and the group ID second, the reverse of
        ''' GetRollingRepalMaterials, so the two calls are not interchangeable.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetRepalMaterials", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetRepalMaterials(ByVal szSourceMaterial As String, ByVal nMaterialGroupID As Integer, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' Replies follow the common layout: Boolean result, then the DataSet, then the error
            ' message.
            Dim results() As Object = Me.Invoke("GetRepalMaterials", New Object() {szSourceMaterial, nMaterialGroupID, dst, szErrorMessage})
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Same operation name and argument order as GetRepalMaterials, followed by the callback
        ''' and state.
        ''' </summary>
        Public Function BeginGetRepalMaterials(ByVal szSourceMaterial As String, ByVal nMaterialGroupID As Integer, ByVal dst As System.Data.DataSet, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetRepalMaterials", New Object() {szSourceMaterial, nMaterialGroupID, dst, szErrorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes BeginGetRepalMaterials with the same reply mapping as the synchronous call.
        ''' </summary>
        Public Function EndGetRepalMaterials(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Eighteen parameters, of which only dst and szErrorMessage are ByRef, so despite the long
        ''' request the reply still fills just indexes 0 to 2. The order of the remaining strings
        ''' defines the element order of the request, so insert or move one only in step with the
        ''' service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SendChangePackTypeDataToKiwi", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SendChangePackTypeDataToKiwi(ByRef dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByRef szErrorMessage As String, ByVal szNewMaterial As String, ByVal szNewPackType As String, ByVal szPlant As String, ByVal szPackIndicator As String, ByVal szPackLabel As String, ByVal szCustomerLabel As String, ByVal szSubBrand As String, ByVal szConditioningIndicator As String, ByVal szTrialPackagingIndicator As String, ByVal szTemperatureIndicator As String, ByVal szPCReference As String, ByVal szPCNote As String, ByVal szPCNote2 As String, ByVal szLabelIndicator As String, ByVal szAppUserName As String) As Boolean
            ' Each value is placed in the position of its declared parameter; swapping two
            ' adjacent strings would send each value under the other's element name without any
            ' compile-time error.
            Dim results() As Object = Me.Invoke("SendChangePackTypeDataToKiwi", New Object() {dst, nMaterialGroupID, szErrorMessage, szNewMaterial, szNewPackType, szPlant, szPackIndicator, szPackLabel, szCustomerLabel, szSubBrand, szConditioningIndicator, szTrialPackagingIndicator, szTemperatureIndicator, szPCReference, szPCNote, szPCNote2, szLabelIndicator, szAppUserName})
            ' The returned DataSet replaces the caller's reference, just as in the shorter send
            ' call.
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Twenty arguments: the eighteen service values in the same order as the synchronous call,
        ''' then callback and asyncState, which stay out of the SOAP message.
        ''' </summary>
        Public Function BeginSendChangePackTypeDataToKiwi(ByVal dst As System.Data.DataSet, ByVal nMaterialGroupID As Integer, ByVal szErrorMessage As String, ByVal szNewMaterial As String, ByVal szNewPackType As String, ByVal szPlant As String, ByVal szPackIndicator As String, ByVal szPackLabel As String, ByVal szCustomerLabel As String, ByVal szSubBrand As String, ByVal szConditioningIndicator As String, ByVal szTrialPackagingIndicator As String, ByVal szTemperatureIndicator As String, ByVal szPCReference As String, ByVal szPCNote As String, ByVal szPCNote2 As String, ByVal szLabelIndicator As String, ByVal szAppUserName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("SendChangePackTypeDataToKiwi", New Object() {dst, nMaterialGroupID, szErrorMessage, szNewMaterial, szNewPackType, szPlant, szPackIndicator, szPackLabel, szCustomerLabel, szSubBrand, szConditioningIndicator, szTrialPackagingIndicator, szTemperatureIndicator, szPCReference, szPCNote, szPCNote2, szLabelIndicator, szAppUserName}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes the pack-type send; the caller receives the DataSet and message from the
        ''' reply, not the ones passed to Begin.
        ''' </summary>
        Public Function EndSendChangePackTypeDataToKiwi(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Site comes first and the group ID second here, while GetChangePackTypeValidMaterials
        ''' puts szSite after dst, so take care when copying argument lists between calls.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/GetCoolstoreRooms", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCoolstoreRooms(ByVal szSite As String, ByVal nMaterialGroupID As Integer, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            ' Both dst and szErrorMessage are sent in the request as well as read back from the
            ' reply.
            Dim results() As Object = Me.Invoke("GetCoolstoreRooms", New Object() {szSite, nMaterialGroupID, dst, szErrorMessage})
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
        
        ''' <summary>
        ''' Asynchronous start of the coolstore rooms call, with arguments in the same order as
        ''' GetCoolstoreRooms.
        ''' </summary>
        Public Function BeginGetCoolstoreRooms(ByVal szSite As String, ByVal nMaterialGroupID As Integer, ByVal dst As System.Data.DataSet, ByVal szErrorMessage As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetCoolstoreRooms", New Object() {szSite, nMaterialGroupID, dst, szErrorMessage}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes BeginGetCoolstoreRooms; the reply layout matches all the other End methods.
        ''' </summary>
        Public Function EndGetCoolstoreRooms(ByVal asyncResult As System.IAsyncResult, ByRef dst As System.Data.DataSet, ByRef szErrorMessage As String) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            dst = CType(results(1),System.Data.DataSet)
            szErrorMessage = CType(results(2),String)
            Return CType(results(0),Boolean)
        End Function
    End Class
    
    ''' <summary>
    ''' Abstract type with no members, so it cannot be created directly and contributes only its XML
    ''' type name and namespace. Inside this namespace, an unqualified TimeZone resolves to this
    ''' class rather than System.TimeZone.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public MustInherit Class TimeZone
    End Class
    
    ''' <summary>
    ''' Property bag exchanged with the service; XmlSerializer writes each public read/write
    ''' property as an element named after the property, so renaming a property changes the wire
    ''' format. DebuggerStepThrough makes the debugger step over these accessors.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ShiftAnalysisArgs
        
        ''' <summary>
        ''' Backing fields start at their type defaults until set: strings Nothing, Booleans False,
        ''' Integers 0 and Dates Date.MinValue.
        ''' </summary>
        Private productionAreaCodeField As String
        
        Private varietyCodeField As String
        
        Private growingMethodCodeField As String
        
        Private fruitClassCodeField As String
        
        Private kiwiConnectionStringField As String
        
        ''' <summary>
        ''' Defaults to False when the caller never sets IsCCK.
        ''' </summary>
        Private isCCKField As Boolean
        
        ''' <summary>
        ''' An unset start or end date serializes as Date.MinValue rather than being left out.
        ''' </summary>
        Private startDateField As Date
        
        Private endDateField As Date
        
        ''' <summary>
        ''' The three Return flags are independent Booleans, all False by default, and nothing in
        ''' this class links them to the quantity or table fields.
        ''' </summary>
        Private returnInwardsQtyField As Boolean
        
        Private returnProductionQtyField As Boolean
        
        Private returnRejectQtyField As Boolean
        
        ''' <summary>
        ''' Held as a string, separately from the two Date fields; nothing here derives one from the
        ''' others.
        ''' </summary>
        Private isoDateField As String
        
        Private includeNonZespriPacksField As Boolean
        
        ''' <summary>
        ''' Quantities are plain Integers that read 0 until assigned, so 0 cannot be told apart from
        ''' a value that was never set.
        ''' </summary>
        Private inwardsQuantityField As Integer
        
        Private rejectQuantityField As Integer
        
        Private productionQuantityField As Integer
        
        ''' <summary>
        ''' These DataTable fields hold references; setting one stores the caller's table itself.
        ''' </summary>
        Private productionDsField As System.Data.DataTable
        
        Private inwardDsField As System.Data.DataTable
        
        Private rejectDsField As System.Data.DataTable
        
        ''' <summary>
        ''' An error text field kept alongside the other values; it stays Nothing until assigned.
        ''' </summary>
        Private errMsgField As String
        
        ''' <summary>
        ''' Each accessor reads or writes its backing field directly, with no validation or change
        ''' notification.
        ''' </summary>
        Public Property ProductionAreaCode() As String
            Get
                Return Me.productionAreaCodeField
            End Get
            Set
                Me.productionAreaCodeField = value
            End Set
        End Property
        
        Public Property VarietyCode() As String
            Get
                Return Me.varietyCodeField
            End Get
            Set
                Me.varietyCodeField = value
            End Set
        End Property
        
        Public Property GrowingMethodCode() As String
            Get
                Return Me.growingMethodCodeField
            End Get
            Set
                Me.growingMethodCodeField = value
            End Set
        End Property
        
        Public Property FruitClassCode() As String
            Get
                Return Me.fruitClassCodeField
            End Get
            Set
                Me.fruitClassCodeField = value
            End Set
        End Property
        
        Public Property KiwiConnectionString() As String
            Get
                Return Me.kiwiConnectionStringField
            End Get
            Set
                Me.kiwiConnectionStringField = value
            End Set
        End Property
        
        Public Property IsCCK() As Boolean
            Get
                Return Me.isCCKField
            End Get
            Set
                Me.isCCKField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored as given; the class does not compare StartDate with EndDate.
        ''' </summary>
        Public Property StartDate() As Date
            Get
                Return Me.startDateField
            End Get
            Set
                Me.startDateField = value
            End Set
        End Property
        
        Public Property EndDate() As Date
            Get
                Return Me.endDateField
            End Get
            Set
                Me.endDateField = value
            End Set
        End Property
        
        Public Property ReturnInwardsQty() As Boolean
            Get
                Return Me.returnInwardsQtyField
            End Get
            Set
                Me.returnInwardsQtyField = value
            End Set
        End Property
        
        Public Property ReturnProductionQty() As Boolean
            Get
                Return Me.returnProductionQtyField
            End Get
            Set
                Me.returnProductionQtyField = value
            End Set
        End Property
        
        Public Property ReturnRejectQty() As Boolean
            Get
                Return Me.returnRejectQtyField
            End Get
            Set
                Me.returnRejectQtyField = value
            End Set
        End Property
        
        Public Property IsoDate() As String
            Get
                Return Me.isoDateField
            End Get
            Set
                Me.isoDateField = value
            End Set
        End Property
        
        Public Property IncludeNonZespriPacks() As Boolean
            Get
                Return Me.includeNonZespriPacksField
            End Get
            Set
                Me.includeNonZespriPacksField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setters accept any Integer, including negative values.
        ''' </summary>
        Public Property InwardsQuantity() As Integer
            Get
                Return Me.inwardsQuantityField
            End Get
            Set
                Me.inwardsQuantityField = value
            End Set
        End Property
        
        Public Property RejectQuantity() As Integer
            Get
                Return Me.rejectQuantityField
            End Get
            Set
                Me.rejectQuantityField = value
            End Set
        End Property
        
        Public Property ProductionQuantity() As Integer
            Get
                Return Me.productionQuantityField
            End Get
            Set
                Me.productionQuantityField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter returns the stored reference, so changes made through it are visible to every
        ''' holder of the same table.
        ''' </summary>
        Public Property ProductionDs() As System.Data.DataTable
            Get
                Return Me.productionDsField
            End Get
            Set
                Me.productionDsField = value
            End Set
        End Property
        
        Public Property InwardDs() As System.Data.DataTable
            Get
                Return Me.inwardDsField
            End Get
            Set
                Me.inwardDsField = value
            End Set
        End Property
        
        Public Property RejectDs() As System.Data.DataTable
            Get
                Return Me.rejectDsField
            End Get
            Set
                Me.rejectDsField = value
            End Set
        End Property
        
        Public Property ErrMsg() As String
            Get
                Return Me.errMsgField
            End Get
            Set
                Me.errMsgField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' XmlSerializer writes enum members by name, so renaming a member changes the value sent. A
    ''' name that is not in the enum fails deserialization.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum BinTransferType
        
        ''' <summary>
        ''' First member, so an unset BinTransferType field reads as Standard.
        ''' </summary>
        Standard
        
        NSSTransfer
        
        NSSLoadout
    End Enum
    
    ''' <summary>
    ''' Like the other enums here, it travels by member name, not by number.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum LabelType
        
        ''' <summary>
        ''' Value 0, so an unassigned LabelType reads as PackLabel.
        ''' </summary>
        PackLabel
        
        BaseLabel
        
        GrowerSummary
    End Enum
    
    ''' <summary>
    ''' Numbers follow declaration position starting at 0, but only the names go over the wire.
    ''' Reordering the members changes the integers used in process without changing the messages
    ''' sent.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum MasterDataType
        
        ''' <summary>
        ''' BinReceipts is 0, the value of an unassigned MasterDataType.
        ''' </summary>
        BinReceipts
        
        BinTipping
        
        Locations
        
        Site
        
        BinTransfer
        
        ConditionChecking
        
        EmptyBinTransfer
        
        LoadoutValidation
        
        BinLotsProductionAreas
        
        Rework
        
        HiCube
        
        AppUsers
        
        PalletValidation
        
        ConditionCheckingLite
        
        PrintOnline
        
        ConditionCheckingFreshTouch
        
        SiteMasterdata
        
        SiteLocations
        
        SiteMD
        
        GrowerMD
        
        RoomMD
    End Enum
    
    ''' <summary>
    ''' Serialized by name like the other enums; adding a member requires a matching name on the
    ''' other end before it can be exchanged.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum MasterdataSubType
        
        ''' <summary>
        ''' None is 0, so an unassigned subtype reads as None.
        ''' </summary>
        None
        
        BinReceiptLocations
        
        AllLocations
        
        WarmReworkLocations
        
        CoolstoreRooms
    End Enum
    
    ''' <summary>
    ''' Members are transmitted by their exact names, underscores included.
    ''' </summary>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Enum PVIFormat
        
        ''' <summary>
        ''' FORMAT_ONE is 0 and is the default for an unassigned PVIFormat.
        ''' </summary>
        FORMAT_ONE
        
        FORMAT_TWO
        
        FORMAT_THREE
        
        FORMAT_FOUR
    End Enum
    
End Namespace
