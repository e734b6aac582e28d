' Defines the SOAP message shapes for a second messaging service. There is a request and response
' pair for sending a text to several recipients, a request and response pair for a delivery
' lookup, and an extended send request that adds a filter id. Each message class is a wrapped
' message contract, so its public fields become child elements of one wrapper element in the order
' set by Order. Byte arrays are written as base64Binary. recId and status appear in both the send
' request and the send response, so a caller can send them and read them back. BaseBL gives
' derived types a shared property-change event.
Option Strict On
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace RenreNo.NegareshPayamak
    
    ''' <summary>
    ''' XmlInclude registers MessagesBL so the XML serializer can write and read that derived type
    ''' wherever a BaseBL is declared. Without it, such values fail to serialize.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlInclude(GetType(MessagesBL)),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class BaseBL
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raises PropertyChanged with the given name, and RaiseEvent does nothing when there are
        ''' no subscribers. The name is not checked against real properties, so a misspelled name
        ''' reaches listeners unchanged.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Wrapped request for the SendSms operation. The wrapper name and namespace must match what
    ''' the service expects, or the body will not be matched to its operation.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendSms", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SendSmsRequest
        
        ''' <summary>
        ''' Order values 0 to 8 fix the order of elements in the body, so renumbering or inserting a
        ''' field changes the wire layout.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public username As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public password As String
        
        ''' <summary>
        ''' Recipient numbers. The field name is bracketed because To is a Visual Basic keyword.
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
        ''' Sent with the request and also present in SendSmsResponse, so the same array type makes
        ''' the round trip.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=7)>  _
        Public recId() As Long
        
        ''' <summary>
        ''' The bytes are encoded as one base64 text value in the XML rather than as a list of
        ''' numbers.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=8),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public status() As Byte
        
        ''' <summary>
        ''' Parameterless constructor for deserialization. All fields start as Nothing, False or 0.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns each argument to its field. Arrays are stored by reference, so later changes to
        ''' the caller's arrays also show in the request.
        ''' </summary>
        Public Sub New(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean, ByVal udh As String, ByVal recId() As Long, ByVal status() As Byte)
            MyBase.New
            Me.username = username
            Me.password = password
            Me.to = [to]
            Me.from = from
            Me.text = text
            Me.isflash = isflash
            Me.udh = udh
            Me.recId = recId
            Me.status = status
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendSmsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SendSmsResponse
        
        ''' <summary>
        ''' Integer outcome of the send. The service decides its meaning.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public SendSmsResult As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public recId() As Long
        
        ''' <summary>
        ''' Status bytes returned as base64, typed the same as the request's status field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public status() As Byte
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal SendSmsResult As Integer, ByVal recId() As Long, ByVal status() As Byte)
            MyBase.New
            Me.SendSmsResult = SendSmsResult
            Me.recId = recId
            Me.status = status
        End Sub
    End Class
    
    ''' <summary>
    ''' Delivery lookup request. recId here is a single String, unlike the Long arrays the send
    ''' messages use.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetMultiDelivery", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetMultiDeliveryRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public recId As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal recId As String)
            MyBase.New
            Me.recId = recId
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetMultiDeliveryResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetMultiDeliveryResponse
        
        ''' <summary>
        ''' The whole lookup result arrives as one base64 byte array, and the caller must turn it
        ''' into records.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public GetMultiDeliveryResult() As Byte
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetMultiDeliveryResult() As Byte)
            MyBase.New
            Me.GetMultiDeliveryResult = GetMultiDeliveryResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Extended send request: the same nine fields in the same order as SendSmsRequest, followed by
    ''' filterId.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendSms2", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SendSms2Request
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=0)>  _
        Public username As String
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=1)>  _
        Public password As String
        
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
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=7)>  _
        Public recId() As Long
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=8),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public status() As Byte
        
        ''' <summary>
        ''' Integer filter id placed last, so fields 0 to 8 keep the same positions they have in
        ''' SendSmsRequest.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Order:=9)>  _
        Public filterId As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Same assignments as SendSmsRequest's full constructor, plus filterId. Arrays are again
        ''' kept by reference.
        ''' </summary>
        Public Sub New(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean, ByVal udh As String, ByVal recId() As Long, ByVal status() As Byte, ByVal filterId As Integer)
            MyBase.New
            Me.username = username
            Me.password = password
            Me.to = [to]
            Me.from = from
            Me.text = text
            Me.isflash = isflash
            Me.udh = udh
            Me.recId = recId
            Me.status = status
            Me.filterId = filterId
        End Sub
    End Class
End Namespace
