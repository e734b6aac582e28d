' Message and data contracts that let a WCF client exchange SOAP messages with an SMS web service.
' Each operation uses a message contract class marked IsWrapped false, whose single Body field is
' written directly as the SOAP body element. A paired data contract class holds the operation's
' parameters or result. Body classes list their members with explicit Order values, which fix the
' XML element sequence. Every member uses the same service namespace string, and value-type
' members are always emitted while string and object members marked EmitDefaultValue false are
' left out when Nothing.
Option Strict On
Option Explicit On


Namespace RenreNo.Nornemex
    
    ''' <summary>
    ''' Because IsWrapped is false, no extra operation wrapper element is added, and the Body field
    ''' alone forms the SOAP body.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    <System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class singleSMSResponse
        
        ''' <summary>
        ''' The element is matched by this exact Name and Namespace. XML namespaces compare as
        ''' case-sensitive strings, so the leading upper-case "Http" must stay identical to what the
        ''' service sends.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="Http://services.shahrenovin.com", Name:="singleSMSResponse", Order:=0)>  _
        Public Body As singleSMSResponseBody
        
        ''' <summary>
        ''' Leaves Body as Nothing until a caller or the serializer assigns it.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As singleSMSResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="Http://services.shahrenovin.com")>  _
    Public Class singleSMSResponseBody
        
        ''' <summary>
        ''' As a Long without EmitDefaultValue false, the result is always serialised, even when it
        ''' is 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public singleSMSResult As Long
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the result value directly, so a body can be built without going through the
        ''' serializer.
        ''' </summary>
        Public Sub New(ByVal singleSMSResult As Long)
            MyBase.New
            Me.singleSMSResult = singleSMSResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps the full single-message request, and its body element is named singleSMS_FULL.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class singleSMS_FULLRequest
        
        ''' <summary>
        ''' The element name singleSMS_FULL, together with the namespace, is what the service
        ''' matches the request body on.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="Http://services.shahrenovin.com", Name:="singleSMS_FULL", Order:=0)>  _
        Public Body As singleSMS_FULLRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As singleSMS_FULLRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="Http://services.shahrenovin.com")>  _
    Public Class singleSMS_FULLRequestBody
        
        ''' <summary>
        ''' With EmitDefaultValue false, a Nothing req is left out of the message rather than sent
        ''' as a nil element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public req As singleSMS_FULL_Request
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal req As singleSMS_FULL_Request)
            MyBase.New
            Me.req = req
        End Sub
    End Class
    
    ''' <summary>
    ''' Message contract for the status query; its Body is written as the getStatus element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class getStatusRequest
        
        ''' <summary>
        ''' Order 0 is the only body part, so it alone forms the SOAP body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="Http://services.shahrenovin.com", Name:="getStatus", Order:=0)>  _
        Public Body As getStatusRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As getStatusRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Response to the status query; its Body is read from the getStatusResponse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class getStatusResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="Http://services.shahrenovin.com", Name:="getStatusResponse", Order:=0)>  _
        Public Body As getStatusResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As getStatusResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="Http://services.shahrenovin.com")>  _
    Public Class getStatusResponseBody
        
        ''' <summary>
        ''' A Long that is always serialised, so a status of 0 still appears on the wire.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public getStatusResult As Long
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getStatusResult As Long)
            MyBase.New
            Me.getStatusResult = getStatusResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps an inbox query; the body element is getInbox.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class getInboxRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="Http://services.shahrenovin.com", Name:="getInbox", Order:=0)>  _
        Public Body As getInboxRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As getInboxRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Carries the inbox query parameters in a fixed element order from PortalCode (0) to
    ''' resultCode (5).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="Http://services.shahrenovin.com")>  _
    Public Class getInboxRequestBody
        
        ''' <summary>
        ''' Integer and Long members here have no EmitDefaultValue setting, so they are always sent,
        ''' zeros included.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public PortalCode As Integer
        
        ''' <summary>
        ''' UserName and PassWord are omitted from the message when Nothing, not sent empty.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public UserName As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public PassWord As String
        
        ''' <summary>
        ''' Sent as plain numbers in Order 3 to 5 after the credentials. Reordering the Order values
        ''' changes the element sequence the service receives.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>  _
        Public lastItems As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=4)>  _
        Public indexID As Long
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=5)>  _
        Public resultCode As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fills all six members in the same order as their Order values.
        ''' </summary>
        Public Sub New(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal lastItems As Integer, ByVal indexID As Long, ByVal resultCode As Integer)
            MyBase.New
            Me.PortalCode = PortalCode
            Me.UserName = UserName
            Me.PassWord = PassWord
            Me.lastItems = lastItems
            Me.indexID = indexID
            Me.resultCode = resultCode
        End Sub
    End Class
    
    ''' <summary>
    ''' Response wrapper for the inbox query, read from the getInboxResponse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class getInboxResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="Http://services.shahrenovin.com", Name:="getInboxResponse", Order:=0)>  _
        Public Body As getInboxResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As getInboxResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="Http://services.shahrenovin.com")>  _
    Public Class getInboxResponseBody
        
        ''' <summary>
        ''' A string result with EmitDefaultValue false; if the element is absent the field stays
        ''' Nothing, so readers should check for Nothing before parsing it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public getInboxResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getInboxResult As String)
            MyBase.New
            Me.getInboxResult = getInboxResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Wraps a delivery-status query whose body element is getDeliveryStatus.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class getDeliveryStatusRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="Http://services.shahrenovin.com", Name:="getDeliveryStatus", Order:=0)>  _
        Public Body As getDeliveryStatusRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As getDeliveryStatusRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds the delivery-status result as an Integer, unlike the Long results of the send and
    ''' status operations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="Http://services.shahrenovin.com")>  _
    Public Class getDeliveryStatusResponseBody
        
        ''' <summary>
        ''' Always serialised because it is a value type without EmitDefaultValue false.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public getDeliveryStatusResult As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getDeliveryStatusResult As Integer)
            MyBase.New
            Me.getDeliveryStatusResult = getDeliveryStatusResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Parameters for generating a one-time password, sent in Order 0 to 5.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="Http://services.shahrenovin.com")>  _
    Public Class OTPGenerateRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public PortalCode As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public UserName As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public PassWord As String
        
        ''' <summary>
        ''' Mobile and Key, like the credentials, are dropped from the message when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Mobile As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Key As String
        
        ''' <summary>
        ''' ServerType is always sent, even when it is 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=5)>  _
        Public ServerType As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns each argument to the member of the same name, with no checking of the values.
        ''' </summary>
        Public Sub New(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobile As String, ByVal Key As String, ByVal ServerType As Integer)
            MyBase.New
            Me.PortalCode = PortalCode
            Me.UserName = UserName
            Me.PassWord = PassWord
            Me.Mobile = Mobile
            Me.Key = Key
            Me.ServerType = ServerType
        End Sub
    End Class
    
    ''' <summary>
    ''' Result of the one-time-password call, held as a string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="Http://services.shahrenovin.com")>  _
    Public Class OTPGenerateResponseBody
        
        ''' <summary>
        ''' Stays Nothing when the response has no result element, because EmitDefaultValue is
        ''' false.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public OTPGenerateResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal OTPGenerateResult As String)
            MyBase.New
            Me.OTPGenerateResult = OTPGenerateResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Request body for fetching reference numbers, identified by a PortalCode and a Token instead
    ''' of a user name and password.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="Http://services.shahrenovin.com")>  _
    Public Class getReferenceNumbersRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public PortalCode As Integer
        
        ''' <summary>
        ''' Token is omitted when Nothing, while PortalCode is always written first at Order 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Token As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal PortalCode As Integer, ByVal Token As String)
            MyBase.New
            Me.PortalCode = PortalCode
            Me.Token = Token
        End Sub
    End Class
    
    ''' <summary>
    ''' Response body whose only member carries the reference numbers as one string.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="Http://services.shahrenovin.com")>  _
    Public Class getReferenceNumbersResponseBody
        
        ''' <summary>
        ''' The result arrives as a single string, so any splitting into separate numbers is left to
        ''' the caller.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public getReferenceNumbersResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal getReferenceNumbersResult As String)
            MyBase.New
            Me.getReferenceNumbersResult = getReferenceNumbersResult
        End Sub
    End Class
    
End Namespace
