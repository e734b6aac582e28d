' Defines the message types and the WCF client for a SOAP SMS service. BaseBL is a base type that
' raises property-change events, SendSms2Request and SendSms2Response describe the wrapped body of
' the SendSms2 call, and SendSoapClient relays each SendSoap operation to its channel. Most client
' methods pass their arguments straight to MyBase.Channel and return its result unchanged. The
' SendSms, GetMultiDelivery and SendSms2 convenience overloads work differently: they pack loose
' arguments into a request object, call the request-taking implementation through a cast to
' SendSoap, and unpack the response, copying ByRef outputs back to the caller. SendSoapClient
' declares no fields of its own, so any state it has is held by ClientBase.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace RenreNo.Razpayamak
    
    ''' <summary>
    ''' Base for XML-serialized types that raise property-change events. The XmlInclude attribute
    ''' registers MessagesBL with the XML serializer, so MessagesBL instances can be read or written
    ''' where BaseBL is the declared type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0")>  _
    <System.SerializableAttribute()>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.ComponentModel.DesignerCategoryAttribute("code")>  _
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(MessagesBL))>  _
    Public Class BaseBL
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' BaseBL declares no properties of its own, so this event fires only when a subclass calls
        ''' RaisePropertyChanged.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raises PropertyChanged with this instance as the sender. With no subscribers, RaiseEvent
        ''' does nothing. The name is not checked, so a misspelt name reaches listeners exactly as
        ''' written.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Wrapped message contract: the ten body members below are serialized as child elements of one
    ''' SendSms2 element, ordered by their Order values 0 through 9. Changing an Order value changes
    ''' the element order on the wire.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendSms2", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SendSms2Request
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public username As String
        
        ''' <summary>
        ''' The password is carried in the message body next to the user name and is sent exactly as
        ''' given, with no transformation here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public password As String
        
        ''' <summary>
        ''' Recipients are passed as an array here, while SendSimpleSMS2 and SendWithDomain on the
        ''' client take a single to string.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=2)>  _
        Public [to]() As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=3)>  _
        Public from As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=4)>  _
        Public text As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=5)>  _
        Public isflash As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=6)>  _
        Public udh As String
        
        ''' <summary>
        ''' This field is both sent and returned: SendSms2Response has its own recId, and the
        ''' client's SendSms2 overload forwards the caller's array here and then replaces it with
        ''' the returned one.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=7)>  _
        Public recId() As Long
        
        ''' <summary>
        ''' The base64Binary data type makes the serializer write the whole byte array as one base64
        ''' string, not as one element per byte.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=8)>  _
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public status() As Byte
        
        ''' <summary>
        ''' This is a plain Integer, so an unset value goes out as 0 rather than being left out of
        ''' the message.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=9)>  _
        Public filterId As Integer
        
        ''' <summary>
        ''' Leaves every field at its default value (Nothing, False or 0). SendSoapClient.SendSms2
        ''' uses this constructor and then sets the fields one at a time.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Each argument is assigned directly. The three arrays are kept by reference, so any later
        ''' change to the caller's to, recId or status array is still seen by this request when it
        ''' is serialized.
        ''' </summary>
        Public Sub New(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean, ByVal udh As String, ByVal recId() As Long, ByVal status() As Byte, ByVal filterId As Integer)
            MyBase.New
            Me.username = username
            Me.password = password
            Me.[to] = [to]
            Me.from = from
            Me.text = text
            Me.isflash = isflash
            Me.udh = udh
            Me.recId = recId
            Me.status = status
            Me.filterId = filterId
        End Sub
    End Class
    
    ''' <summary>
    ''' Wrapped response contract for SendSms2: SendSms2Result followed by recId, status and
    ''' filterId, in Order 0 to 3 inside one SendSms2Response element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendSms2Response", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SendSms2Response
        
        ''' <summary>
        ''' SendSoapClient.SendSms2 returns this value as its function result.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public SendSms2Result As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public recId() As Long
        
        ''' <summary>
        ''' Written as base64 on the wire, the same way as the request's status field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=2)>  _
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public status() As Byte
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=3)>  _
        Public filterId As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the arguments as given. The arrays are kept by reference, not copied.
        ''' </summary>
        Public Sub New(ByVal SendSms2Result As Integer, ByVal recId() As Long, ByVal status() As Byte, ByVal filterId As Integer)
            MyBase.New
            Me.SendSms2Result = SendSms2Result
            Me.recId = recId
            Me.status = status
            Me.filterId = filterId
        End Sub
    End Class
    
    ''' <summary>
    ''' WCF client for the SendSoap contract. The constructors only decide how ClientBase finds the
    ''' binding and address, and every operation runs through MyBase.Channel.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SendSoapClient
        Inherits System.ServiceModel.ClientBase(Of RenreNo.Razpayamak.SendSoap)
        Implements RenreNo.Razpayamak.SendSoap
        
        ''' <summary>
        ''' Uses the endpoint for the SendSoap contract from the application configuration.
        ''' ClientBase rejects this when no endpoint, or more than one, is configured for the
        ''' contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding from the named configuration entry but replaces its address with
        ''' remoteAddress.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client from an explicit binding and address, without reading any
        ''' configuration.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Sends one text to an array of recipients and returns the service's string array as
        ''' received.
        ''' </summary>
        Public Function SendSimpleSMS(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean) As String() Implements RenreNo.Razpayamak.SendSoap.SendSimpleSMS
            Return MyBase.Channel.SendSimpleSMS(username, password, [to], from, text, isflash)
        End Function
        
        ''' <summary>
        ''' Single-recipient form: to is one string, and the reply is one string instead of an
        ''' array.
        ''' </summary>
        Public Function SendSimpleSMS2(ByVal username As String, ByVal password As String, ByVal [to] As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean) As String Implements RenreNo.Razpayamak.SendSoap.SendSimpleSMS2
            Return MyBase.Channel.SendSimpleSMS2(username, password, [to], from, text, isflash)
        End Function
        
        ''' <summary>
        ''' Implements the message-contract form of SendSms. The loose-argument overload below
        ''' reaches this method through its interface cast.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendSms(ByVal request As RenreNo.Razpayamak.SendSmsRequest) As RenreNo.Razpayamak.SendSmsResponse Implements RenreNo.Razpayamak.SendSoap.SendSms
            Return MyBase.Channel.SendSms(request)
        End Function
        
        ''' <summary>
        ''' Fills a SendSmsRequest from the arguments, sends it, then copies the response's recId
        ''' and status into the caller's ByRef variables before returning SendSmsResult. These
        ''' copies happen after the call, so if the call throws, the caller's recId and status keep
        ''' their original values.
        ''' </summary>
        Public Function SendSms(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean, ByVal udh As String, ByRef recId() As Long, ByRef status() As Byte) As Integer
            Dim inValue As RenreNo.Razpayamak.SendSmsRequest = New RenreNo.Razpayamak.SendSmsRequest()
            inValue.username = username
            inValue.password = password
            inValue.[to] = [to]
            inValue.from = from
            inValue.text = text
            inValue.isflash = isflash
            inValue.udh = udh
            inValue.recId = recId
            inValue.status = status
            ' Casting to SendSoap selects the request-typed implementation above, not this
            ' same-named overload, so the call does not loop back here.
            Dim retVal As RenreNo.Razpayamak.SendSmsResponse = CType(Me,RenreNo.Razpayamak.SendSoap).SendSms(inValue)
            recId = retVal.recId
            status = retVal.status
            Return retVal.SendSmsResult
        End Function
        
        Public Function SendWithDomain(ByVal username As String, ByVal password As String, ByVal [to] As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean, ByVal domainName As String) As String Implements RenreNo.Razpayamak.SendSoap.SendWithDomain
            Return MyBase.Channel.SendWithDomain(username, password, [to], from, text, isflash, domainName)
        End Function
        
        ''' <summary>
        ''' Forwards the two count arguments, the sender and the text unchanged. The Double result
        ''' is whatever the service computes.
        ''' </summary>
        Public Function GetSmsPrice(ByVal username As String, ByVal password As String, ByVal irancellCount As Integer, ByVal mtnCount As Integer, ByVal from As String, ByVal text As String) As Double Implements RenreNo.Razpayamak.SendSoap.GetSmsPrice
            Return MyBase.Channel.GetSmsPrice(username, password, irancellCount, mtnCount, from, text)
        End Function
        
        Public Function GetCredit(ByVal username As String, ByVal password As String) As Double Implements RenreNo.Razpayamak.SendSoap.GetCredit
            Return MyBase.Channel.GetCredit(username, password)
        End Function
        
        ''' <summary>
        ''' Looks up a Long id, while GetDelivery2 takes the id as a String. Both return the
        ''' service's Integer code unchanged.
        ''' </summary>
        Public Function GetDelivery(ByVal recId As Long) As Integer Implements RenreNo.Razpayamak.SendSoap.GetDelivery
            Return MyBase.Channel.GetDelivery(recId)
        End Function
        
        Public Function GetDelivery2(ByVal recId As String) As Integer Implements RenreNo.Razpayamak.SendSoap.GetDelivery2
            Return MyBase.Channel.GetDelivery2(recId)
        End Function
        
        ''' <summary>
        ''' This method has a different name from the public GetMultiDelivery(String) so that
        ''' overload can return the bare byte array. Calls made through the SendSoap interface still
        ''' arrive here.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Razpayamak_SendSoap_GetMultiDelivery(ByVal request As RenreNo.Razpayamak.GetMultiDeliveryRequest) As RenreNo.Razpayamak.GetMultiDeliveryResponse Implements RenreNo.Razpayamak.SendSoap.GetMultiDelivery
            Return MyBase.Channel.GetMultiDelivery(request)
        End Function
        
        ''' <summary>
        ''' Wraps recId in a GetMultiDeliveryRequest, calls the interface method and returns only
        ''' GetMultiDeliveryResult.
        ''' </summary>
        Public Function GetMultiDelivery(ByVal recId As String) As Byte()
            Dim inValue As RenreNo.Razpayamak.GetMultiDeliveryRequest = New RenreNo.Razpayamak.GetMultiDeliveryRequest()
            inValue.recId = recId
            Dim retVal As RenreNo.Razpayamak.GetMultiDeliveryResponse = CType(Me,RenreNo.Razpayamak.SendSoap).GetMultiDelivery(inValue)
            Return retVal.GetMultiDeliveryResult
        End Function
        
        Public Function GetMultiDelivery2(ByVal recId As String) As String() Implements RenreNo.Razpayamak.SendSoap.GetMultiDelivery2
            Return MyBase.Channel.GetMultiDelivery2(recId)
        End Function
        
        ''' <summary>
        ''' Here the credentials come after the id array, unlike most operations in this client, so
        ''' check argument order when changing callers. GetDeliveries3 follows the same order with
        ''' string ids.
        ''' </summary>
        Public Function GetDeliveries(ByVal recIds() As Long, ByVal username As String, ByVal password As String) As Integer() Implements RenreNo.Razpayamak.SendSoap.GetDeliveries
            Return MyBase.Channel.GetDeliveries(recIds, username, password)
        End Function
        
        Public Function GetDeliveries2(ByVal recId As String) As Integer Implements RenreNo.Razpayamak.SendSoap.GetDeliveries2
            Return MyBase.Channel.GetDeliveries2(recId)
        End Function
        
        Public Function GetDeliveries3(ByVal recId() As String, ByVal username As String, ByVal password As String) As Integer() Implements RenreNo.Razpayamak.SendSoap.GetDeliveries3
            Return MyBase.Channel.GetDeliveries3(recId, username, password)
        End Function
        
        ''' <summary>
        ''' isRead is passed to the service unchanged. The count comes back as the service's
        ''' Integer.
        ''' </summary>
        Public Function GetInboxCount(ByVal username As String, ByVal password As String, ByVal isRead As Boolean) As Integer Implements RenreNo.Razpayamak.SendSoap.GetInboxCount
            Return MyBase.Channel.GetInboxCount(username, password, isRead)
        End Function
        
        ''' <summary>
        ''' Returns the MessagesBL array as deserialized. location, from, index and count are
        ''' forwarded without any range check here.
        ''' </summary>
        Public Function getMessages(ByVal username As String, ByVal password As String, ByVal location As Integer, ByVal from As String, ByVal index As Integer, ByVal count As Integer) As RenreNo.Razpayamak.MessagesBL() Implements RenreNo.Razpayamak.SendSoap.getMessages
            Return MyBase.Channel.getMessages(username, password, location, from, index, count)
        End Function
        
        ''' <summary>
        ''' Takes text as an array plus a bodyId. SendByBaseNumber2 takes a single text string, and
        ''' SendByBaseNumber3 also drops bodyId.
        ''' </summary>
        Public Function SendByBaseNumber(ByVal username As String, ByVal password As String, ByVal text() As String, ByVal [to] As String, ByVal bodyId As Integer) As String Implements RenreNo.Razpayamak.SendSoap.SendByBaseNumber
            Return MyBase.Channel.SendByBaseNumber(username, password, text, [to], bodyId)
        End Function
        
        Public Function SendByBaseNumber2(ByVal username As String, ByVal password As String, ByVal text As String, ByVal [to] As String, ByVal bodyId As Integer) As String Implements RenreNo.Razpayamak.SendSoap.SendByBaseNumber2
            Return MyBase.Channel.SendByBaseNumber2(username, password, text, [to], bodyId)
        End Function
        
        Public Function SendByBaseNumber3(ByVal username As String, ByVal password As String, ByVal text As String, ByVal [to] As String) As String Implements RenreNo.Razpayamak.SendSoap.SendByBaseNumber3
            Return MyBase.Channel.SendByBaseNumber3(username, password, text, [to])
        End Function
        
        ''' <summary>
        ''' Implements the message-contract form of SendSms2. The overload below calls it through
        ''' the interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendSms2(ByVal request As RenreNo.Razpayamak.SendSms2Request) As RenreNo.Razpayamak.SendSms2Response Implements RenreNo.Razpayamak.SendSoap.SendSms2
            Return MyBase.Channel.SendSms2(request)
        End Function
        
        ''' <summary>
        ''' Follows the same pattern as the SendSms overload, with filterId added as a third ByRef
        ''' value. For example, a caller that passes filterId 0 finds the response's filterId, say
        ''' 7, in the same variable afterwards, while the function returns SendSms2Result.
        ''' </summary>
        Public Function SendSms2(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean, ByVal udh As String, ByRef recId() As Long, ByRef status() As Byte, ByRef filterId As Integer) As Integer
            Dim inValue As RenreNo.Razpayamak.SendSms2Request = New RenreNo.Razpayamak.SendSms2Request()
            inValue.username = username
            inValue.password = password
            inValue.[to] = [to]
            inValue.from = from
            inValue.text = text
            inValue.isflash = isflash
            inValue.udh = udh
            inValue.recId = recId
            inValue.status = status
            inValue.filterId = filterId
            ' Going through SendSoap runs the request-typed SendSms2. The three ByRef copies below
            ' happen only after that call returns normally.
            Dim retVal As RenreNo.Razpayamak.SendSms2Response = CType(Me,RenreNo.Razpayamak.SendSoap).SendSms2(inValue)
            recId = retVal.recId
            status = retVal.status
            filterId = retVal.filterId
            Return retVal.SendSms2Result
        End Function
    End Class
End Namespace
