' Defines the SOAP message and data contracts used to talk to an SMS web service: a
' received-message record, plus request/response pairs for querying remaining credit and for
' sending messages, each authenticated either by an API key or by user name and password. Every
' operation is split into an outer message contract whose single Body member becomes the SOAP
' body, and a body data contract whose fields become ordered child elements. The serializer fills
' these classes from the wire through their parameterless constructors, and callers build them
' through the parameterized ones. Request and response bodies alike carry a status code and status
' message alongside the payload.
Option Strict On
Option Explicit On


Namespace RenreNo.KaveNegar
    
    ''' <summary>
    ''' One received message as the service describes it. It serializes through data-contract rules
    ''' (element names from the properties, ordered by Order) and also supports classic Serializable
    ''' formatting through its backing fields. Property setters raise PropertyChanged only when the
    ''' stored value actually changes, so bound views refresh without redundant notifications.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ApiRecive", [Namespace]:="http://api.kavenegar.com/")>  _
    Public Class ApiRecive
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds XML elements that the contract does not declare, so they survive a
        ''' read-modify-write round trip. It is excluded from Serializable formatting because that
        ''' path has no use for the data-contract extension buffer.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private messageidField As Integer
        
        ''' <summary>
        ''' Marked optional so a Serializable stream written without this field still deserializes,
        ''' leaving it Nothing instead of failing. The two value-type fields carry no such mark.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private messageField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private senderField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private receptorField As String
        
        Private dateField As Long
        
        ''' <summary>
        ''' Hidden from property grids; only the data-contract serializer is expected to read and
        ''' write it.
        ''' </summary>
        <Global.System.ComponentModel.Browsable(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired makes deserialization throw when the element is absent. With no Order it
        ''' falls into the default group, which the serializer writes before the explicitly ordered
        ''' members, so the element sequence is messageid, message, sender, receptor, date.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property messageid() As Integer
            Get
                Return Me.messageidField
            End Get
            Set
                ' Value comparison: setting 5 when 5 is already stored raises no event, while
                ' setting 6 raises one naming "messageid".
                If (Me.messageidField.Equals(value) <> true) Then
                    Me.messageidField = value
                    Me.RaisePropertyChanged("messageid")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' With EmitDefaultValue off, a Nothing message is left out of the XML entirely rather than
        ''' written as a nil element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set
                ' Strings are compared by reference, not content: reassigning the same instance or
                ' Nothing over Nothing is silent, but a different string instance with equal text
                ' still raises the event.
                If (Object.ReferenceEquals(Me.messageField, value) <> true) Then
                    Me.messageField = value
                    Me.RaisePropertyChanged("message")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public Property sender() As String
            Get
                Return Me.senderField
            End Get
            Set
                If (Object.ReferenceEquals(Me.senderField, value) <> true) Then
                    Me.senderField = value
                    Me.RaisePropertyChanged("sender")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Property receptor() As String
            Get
                Return Me.receptorField
            End Get
            Set
                If (Object.ReferenceEquals(Me.receptorField, value) <> true) Then
                    Me.receptorField = value
                    Me.RaisePropertyChanged("receptor")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A required Long, so a missing element fails deserialization; a zero value is still
        ''' written because EmitDefaultValue is left at its default. The property name is bracketed
        ''' because "date" is a reserved word in Visual Basic.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=4, IsRequired:=true)>  _
        Public Property [date]() As Long
            Get
                Return Me.dateField
            End Get
            Set
                If (Me.dateField.Equals(value) <> true) Then
                    Me.dateField = value
                    Me.RaisePropertyChanged("date")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Raised by RaisePropertyChanged from each data property setter except ExtensionData.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so setters may call this
        ''' unconditionally. Derived classes can use it to notify for their own properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for reading remaining credit with an API key. IsWrapped false means no extra
    ''' wrapper element is added: the Body member itself is written as the SOAP body element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class RemainCreditByApiKeyRequest
        
        ''' <summary>
        ''' Serialized as the "RemainCreditByApiKey" element in the service namespace; the operation
        ''' is identified by this element name, so it must match the service exactly.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="RemainCreditByApiKey", [Namespace]:="http://api.kavenegar.com/", Order:=0)>  _
        Public Body As RenreNo.KaveNegar.RemainCreditByApiKeyRequestBody
        
        ''' <summary>
        ''' Needed by the serializer, which creates the instance first and then assigns Body.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.KaveNegar.RemainCreditByApiKeyRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Payload of the API-key credit query. The fields are public and unvalidated, so whatever the
    ''' caller sets is sent as is.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/")>  _
    Public Class RemainCreditByApiKeyRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public apikey As String
        
        ''' <summary>
        ''' Written even when zero, since EmitDefaultValue is not turned off for this field.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public status As Integer
        
        ''' <summary>
        ''' Omitted from the request when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal apikey As String, ByVal status As Integer, ByVal statusmessage As String)
            MyBase.New
            Me.apikey = apikey
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to the API-key credit query; the body arrives as the "RemainCreditByApiKeyResponse"
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class RemainCreditByApiKeyResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="RemainCreditByApiKeyResponse", [Namespace]:="http://api.kavenegar.com/", Order:=0)>  _
        Public Body As RenreNo.KaveNegar.RemainCreditByApiKeyResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.KaveNegar.RemainCreditByApiKeyResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/")>  _
    Public Class RemainCreditByApiKeyResponseBody
        
        ''' <summary>
        ''' Remaining credit as a 64-bit value, always present in the body as the first element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public RemainCreditByApiKeyResult As Long
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal RemainCreditByApiKeyResult As Long, ByVal status As Integer, ByVal statusmessage As String)
            MyBase.New
            Me.RemainCreditByApiKeyResult = RemainCreditByApiKeyResult
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for reading remaining credit with user name and password rather than an API
    ''' key; otherwise shaped like the API-key variant.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class RemainCreditByLoginInfoRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="RemainCreditByLoginInfo", [Namespace]:="http://api.kavenegar.com/", Order:=0)>  _
        Public Body As RenreNo.KaveNegar.RemainCreditByLoginInfoRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.KaveNegar.RemainCreditByLoginInfoRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/")>  _
    Public Class RemainCreditByLoginInfoRequestBody
        
        ''' <summary>
        ''' userName and password are each omitted from the XML when Nothing, so the service sees a
        ''' missing element rather than an empty one.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public userName As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public password As String
        
        ''' <summary>
        ''' Always emitted, even at its default of 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns every field in declaration order, so a caller can build a complete body in one
        ''' expression.
        ''' </summary>
        Public Sub New(ByVal userName As String, ByVal password As String, ByVal status As Integer, ByVal statusmessage As String)
            MyBase.New
            Me.userName = userName
            Me.password = password
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to the login-based credit query, carried as the "RemainCreditByLoginInfoResponse"
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class RemainCreditByLoginInfoResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="RemainCreditByLoginInfoResponse", [Namespace]:="http://api.kavenegar.com/", Order:=0)>  _
        Public Body As RenreNo.KaveNegar.RemainCreditByLoginInfoResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.KaveNegar.RemainCreditByLoginInfoResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/")>  _
    Public Class RemainCreditByLoginInfoResponseBody
        
        ''' <summary>
        ''' Remaining credit for the login-based query, always emitted first in the body.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public RemainCreditByLoginInfoResult As Long
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal RemainCreditByLoginInfoResult As Long, ByVal status As Integer, ByVal statusmessage As String)
            MyBase.New
            Me.RemainCreditByLoginInfoResult = RemainCreditByLoginInfoResult
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for sending one text to a list of recipients with an API key; its body
    ''' element is "SendSimpleByApikey".
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SendSimpleByApikeyRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SendSimpleByApikey", [Namespace]:="http://api.kavenegar.com/", Order:=0)>  _
        Public Body As RenreNo.KaveNegar.SendSimpleByApikeyRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.KaveNegar.SendSimpleByApikeyRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/")>  _
    Public Class SendSimpleByApikeyRequestBody
        
        ''' <summary>
        ''' apikey, sender and message are dropped from the XML when Nothing; the remaining members
        ''' are written regardless.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public apikey As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public sender As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public message As String
        
        ''' <summary>
        ''' Recipient list. EmitDefaultValue is not turned off here, so a Nothing list is written as
        ''' a nil element rather than omitted.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>  _
        Public receptor As RenreNo.KaveNegar.ArrayOfString
        
        ''' <summary>
        ''' Send time as a Unix timestamp in a 64-bit field; 0 is still written because the value is
        ''' always emitted.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=4)>  _
        Public unixdate As Long
        
        ''' <summary>
        ''' Integer mode flag sent with every request, including its default of 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=5)>  _
        Public msgmode As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=6)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=7)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameter order matches the element Order values 0 through 7, which keeps positional
        ''' calls aligned with the wire layout.
        ''' </summary>
        Public Sub New(ByVal apikey As String, ByVal sender As String, ByVal message As String, ByVal receptor As RenreNo.KaveNegar.ArrayOfString, ByVal unixdate As Long, ByVal msgmode As Integer, ByVal status As Integer, ByVal statusmessage As String)
            MyBase.New
            Me.apikey = apikey
            Me.sender = sender
            Me.message = message
            Me.receptor = receptor
            Me.unixdate = unixdate
            Me.msgmode = msgmode
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SendSimpleByApikeyResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SendSimpleByApikeyResponse", [Namespace]:="http://api.kavenegar.com/", Order:=0)>  _
        Public Body As RenreNo.KaveNegar.SendSimpleByApikeyResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.KaveNegar.SendSimpleByApikeyResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/")>  _
    Public Class SendSimpleByApikeyResponseBody
        
        ''' <summary>
        ''' One 64-bit value per entry returned by the service, as the first element of the response
        ''' body.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public SendSimpleByApikeyResult As RenreNo.KaveNegar.ArrayOfLong
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal SendSimpleByApikeyResult As RenreNo.KaveNegar.ArrayOfLong, ByVal status As Integer, ByVal statusmessage As String)
            MyBase.New
            Me.SendSimpleByApikeyResult = SendSimpleByApikeyResult
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for the login-based simple send; its body element is
    ''' "SendSimpleByLoginInfo".
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SendSimpleByLoginInfoRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SendSimpleByLoginInfo", [Namespace]:="http://api.kavenegar.com/", Order:=0)>  _
        Public Body As RenreNo.KaveNegar.SendSimpleByLoginInfoRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.KaveNegar.SendSimpleByLoginInfoRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply to the login-based simple send, carried as the "SendSimpleByLoginInfoResponse"
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SendSimpleByLoginInfoResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SendSimpleByLoginInfoResponse", [Namespace]:="http://api.kavenegar.com/", Order:=0)>  _
        Public Body As RenreNo.KaveNegar.SendSimpleByLoginInfoResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.KaveNegar.SendSimpleByLoginInfoResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/")>  _
    Public Class SendSimpleByLoginInfoResponseBody
        
        ''' <summary>
        ''' Result list of 64-bit values, same shape as the API-key send result.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public SendSimpleByLoginInfoResult As RenreNo.KaveNegar.ArrayOfLong
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal SendSimpleByLoginInfoResult As RenreNo.KaveNegar.ArrayOfLong, ByVal status As Integer, ByVal statusmessage As String)
            MyBase.New
            Me.SendSimpleByLoginInfoResult = SendSimpleByLoginInfoResult
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for the login-based array send; its body element is "SendArrayByLoginInfo".
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SendArrayByLoginInfoRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Name:="SendArrayByLoginInfo", [Namespace]:="http://api.kavenegar.com/", Order:=0)>  _
        Public Body As RenreNo.KaveNegar.SendArrayByLoginInfoRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.KaveNegar.SendArrayByLoginInfoRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
End Namespace
