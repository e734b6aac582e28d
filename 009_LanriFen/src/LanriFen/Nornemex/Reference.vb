' Client side of a SOAP SMS operation named singleSMS. The simple overload packs six arguments
' into a singleSMSRequestBody and wraps it in a singleSMSRequest. It then sends the request
' through the ClientBase channel and unpacks the Long result from the singleSMSResponse body. The
' request and response pairs use unwrapped message contracts, so each Body element forms the SOAP
' body directly.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.ServiceModel


Namespace LanriFen.Nornemex
    
    ''' <summary>
    ''' IsWrapped false means no extra wrapper element is added; Body itself becomes the SOAP body
    ''' under the element name singleSMS.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Class singleSMSRequest
        
        ''' <summary>
        ''' Left as Nothing by the parameterless constructor, so Body must be set before the request
        ''' is sent.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="Http://services.shahrenovin.com", Name:="singleSMS", Order:=0)>  _
        Public Body As singleSMSRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As singleSMSRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Runtime.Serialization.DataContractAttribute([Namespace]:="Http://services.shahrenovin.com"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
    Public Class singleSMSRequestBody
        
        ''' <summary>
        ''' Lacks EmitDefaultValue false, so a PortalCode of 0 is still written; the string members
        ''' after it are omitted when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public PortalCode As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public UserName As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public PassWord As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Mobile As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Message As String
        
        ''' <summary>
        ''' Like PortalCode, ServerType is always written, including the default 0, and it comes
        ''' last in the body (Order 5).
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=5)>  _
        Public ServerType As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies each argument into the same-named field; the argument order matches the
        ''' DataMember Order of the fields.
        ''' </summary>
        Public Sub New(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobile As String, ByVal Message As String, ByVal ServerType As Integer)
            MyBase.New
            Me.PortalCode = PortalCode
            Me.UserName = UserName
            Me.PassWord = PassWord
            Me.Mobile = Mobile
            Me.Message = Message
            Me.ServerType = ServerType
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class singleSMSResponse
        
        ''' <summary>
        ''' The reply body is read from an element named singleSMSResponse in the same namespace as
        ''' the request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="Http://services.shahrenovin.com", Name:="singleSMSResponse", Order:=0)>  _
        Public Body As singleSMSResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As singleSMSResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="Http://services.shahrenovin.com"),  _
     System.ComponentModel.EditorBrowsableAttribute(EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class singleSMSResponseBody
        
        ''' <summary>
        ''' Always serialized, so a reply lacking this element leaves the value at 0 only if the
        ''' serializer tolerates its absence.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public singleSMSResult As Long
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal singleSMSResult As Long)
            MyBase.New
            Me.singleSMSResult = singleSMSResult
        End Sub
    End Class
    
    ''' <summary>
    ''' ClientBase creates and owns the channel; the constructors differ only in how the endpoint is
    ''' chosen: from configuration by name, from configuration plus an overriding address, or from
    ''' an explicit binding and address.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class services_smsSoapClient
        Inherits System.ServiceModel.ClientBase(Of services_smsSoap)
        Implements services_smsSoap
        
        ''' <summary>
        ''' With no arguments, ClientBase looks up the endpoint configured for this contract, and
        ''' construction fails if it cannot pick exactly one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        <System.ComponentModel.EditorBrowsableAttribute(EditorBrowsableState.Advanced)>  _
        Public Function singleSMS(ByVal request As singleSMSRequest) As singleSMSResponse Implements services_smsSoap.singleSMS
            ' MyBase.Channel hands the request to the underlying channel, which opens on first use
            ' if it has not been opened explicitly.
            Return MyBase.Channel.singleSMS(request)
        End Function
        
        ''' <summary>
        ''' Convenience overload that hides the message-contract types and returns only the Long
        ''' result.
        ''' </summary>
        Public Function singleSMS(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobile As String, ByVal Message As String, ByVal ServerType As Integer) As Long
            Dim inValue As singleSMSRequest = New singleSMSRequest()
            inValue.Body = New singleSMSRequestBody()
            inValue.Body.PortalCode = PortalCode
            inValue.Body.UserName = UserName
            inValue.Body.PassWord = PassWord
            inValue.Body.Mobile = Mobile
            inValue.Body.Message = Message
            inValue.Body.ServerType = ServerType
            ' Calling through the interface ensures the request-object implementation above is the
            ' one invoked, rather than this overload.
            Dim retVal As singleSMSResponse = CType(Me, services_smsSoap).singleSMS(inValue)
            ' If the reply arrives without a body, retVal.Body is Nothing and this line throws
            ' NullReferenceException.
            Return retVal.Body.singleSMSResult
        End Function
    End Class
    
End Namespace
