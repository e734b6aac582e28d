' Defines the WCF wire types a client uses with an SMS service: three data contracts for a
' point-to-point send request, a received message and a delivery status, plus message contracts
' and bodies for the group and asynchronous group send operations. Each message class here wraps a
' single Body object. That body carries data members that the serializer writes in the order set
' by their Order values. The three model classes keep state in private backing fields and raise
' PropertyChanged from a setter only when the stored value changes. They also keep unrecognized
' incoming XML in ExtensionData, so it survives a read-modify-write round trip. All types share
' one contract namespace, so changing any Name or namespace string breaks matching against the
' service's XML.
Option Strict On
Option Explicit On


Namespace RenreNo.NikSMS
    
    ''' <summary>
    ''' Data contract for a send request: sender, recipient numbers, send time, send type,
    ''' caller-side message ids and message texts. SerializableAttribute also allows binary
    ''' serialization, which works on the private fields rather than the DataMember properties. That
    ''' is why the fields, not the properties, carry OptionalField and NonSerialized.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PtpSmsModel", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class PtpSmsModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds elements that the data-contract serializer read but could not map to a member, so
        ''' they are written back out later. NonSerialized keeps this object out of binary
        ''' serialization, so the extra data is lost on that path.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets binary deserialization accept a stream that lacks this field, leaving
        ''' it Nothing instead of failing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SenderNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumbersField As ArrayOfString
        
        Private SendOnField As Date
        
        Private SendTypeField As OperatorSmsSendType
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private YourMessageIdField As ArrayOfLong
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MessageField As ArrayOfString
        
        ''' <summary>
        ''' Browsable(false) keeps this plumbing member out of property grids. Callers should not
        ''' need to set it; the serializer fills it during reads.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' EmitDefaultValue false omits the element when the value is Nothing, instead of writing a
        ''' nil element. With no Order, this member is written before every member that has one.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property SenderNumber() As String
            Get
                Return Me.SenderNumberField
            End Get
            Set
                ' ReferenceEquals compares instances, not text. Assigning a different String
                ' object with the same characters counts as a change and raises the event.
                ' Assigning Nothing over Nothing raises nothing.
                If (Object.ReferenceEquals(Me.SenderNumberField, value) <> true) Then
                    Me.SenderNumberField = value
                    ' The property name sent to listeners comes from the decoder by index rather
                    ' than a literal. GetReceiveSmsModel.SenderNumber passes the same index 1158.
                    Me.RaisePropertyChanged(StringProtection.Decoder.GetString(1158))
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property Numbers() As ArrayOfString
            Get
                Return Me.NumbersField
            End Get
            Set
                ' Only a new array instance counts as a change here. Editing the existing
                ' ArrayOfString in place raises no PropertyChanged, while replacing it with a copy
                ' of equal content does.
                If (Object.ReferenceEquals(Me.NumbersField, value) <> true) Then
                    Me.NumbersField = value
                    Me.RaisePropertyChanged(StringProtection.Decoder.GetString(1183))
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired makes deserialization fail when this element is absent. Because Date is a
        ''' value type it is always written, as Date.MinValue if never set.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2, IsRequired:=true)>  _
        Public Property SendOn() As Date
            Get
                Return Me.SendOnField
            End Get
            Set
                ' Date.Equals compares ticks only. A value with the same ticks but a different
                ' Kind is treated as unchanged and is not stored.
                If (Me.SendOnField.Equals(value) <> true) Then
                    Me.SendOnField = value
                    Me.RaisePropertyChanged(StringProtection.Decoder.GetString(1198))
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired: an incoming message without this element is rejected rather than left at a
        ''' default.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3, IsRequired:=true)>  _
        Public Property SendType() As OperatorSmsSendType
            Get
                Return Me.SendTypeField
            End Get
            Set
                If (Me.SendTypeField.Equals(value) <> true) Then
                    Me.SendTypeField = value
                    Me.RaisePropertyChanged(StringProtection.Decoder.GetString(1211))
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Orders run 1 to 5 after the unordered SenderNumber. Inserting a member means choosing an
        ''' Order that keeps the element sequence the service expects.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Property YourMessageId() As ArrayOfLong
            Get
                Return Me.YourMessageIdField
            End Get
            Set
                If (Object.ReferenceEquals(Me.YourMessageIdField, value) <> true) Then
                    Me.YourMessageIdField = value
                    Me.RaisePropertyChanged(StringProtection.Decoder.GetString(1228))
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
        Public Property Message() As ArrayOfString
            Get
                Return Me.MessageField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MessageField, value) <> true) Then
                    Me.MessageField = value
                    ' Index 419 is the same one GetReceiveSmsModel.Message passes for its own
                    ' notification.
                    Me.RaisePropertyChanged(StringProtection.Decoder.GetString(419))
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Handlers run synchronously inside the setter, on the setter's thread, before the
        ''' assignment returns to the caller.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so setters work without
        ''' subscribers. Protected lets a derived class notify for its own properties.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Data contract for one received message. SenderNumber is a Long while ReceiveNumber is a
    ''' String, so code moving a number between them has to convert it.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="GetReceiveSmsModel", [Namespace]:="http://tempuri.org/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute()>  _
    Public Class GetReceiveSmsModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Same role as in PtpSmsModel: unmapped incoming elements are kept here, and it is skipped
        ''' by binary serialization.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MessageField As String
        
        Private SenderNumberField As Long
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReceiveNumberField As String
        
        Private IdField As Integer
        
        Private ReceiveDateField As Date
        
        Private IsRelayedField As Boolean
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Message and SenderNumber both lack Order, so the serializer writes them first in
        ''' alphabetical order: Message, then SenderNumber. ReceiveNumber follows at Order 2, then
        ''' Id, ReceiveDate and IsRelayed at 3, 4 and 5.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Message() As String
            Get
                Return Me.MessageField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MessageField, value) <> true) Then
                    Me.MessageField = value
                    Me.RaisePropertyChanged(StringProtection.Decoder.GetString(419))
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' As a required Long, this is always written, as 0 if never set. Incoming XML without it
        ''' fails to deserialize.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property SenderNumber() As Long
            Get
                Return Me.SenderNumberField
            End Get
            Set
                If (Me.SenderNumberField.Equals(value) <> true) Then
                    Me.SenderNumberField = value
                    Me.RaisePropertyChanged(StringProtection.Decoder.GetString(1158))
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public Property ReceiveNumber() As String
            Get
                Return Me.ReceiveNumberField
            End Get
            Set
                ' A new String instance with identical text still raises PropertyChanged, because
                ' only references are compared.
                If (Object.ReferenceEquals(Me.ReceiveNumberField, value) <> true) Then
                    Me.ReceiveNumberField = value
                    Me.RaisePropertyChanged(StringProtection.Decoder.GetString(1335))
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3, IsRequired:=true)>  _
        Public Property Id() As Integer
            Get
                Return Me.IdField
            End Get
            Set
                ' Integer equality: reassigning the current Id is a no-op and raises nothing.
                If (Me.IdField.Equals(value) <> true) Then
                    Me.IdField = value
                    Me.RaisePropertyChanged(StringProtection.Decoder.GetString(1255))
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=4, IsRequired:=true)>  _
        Public Property ReceiveDate() As Date
            Get
                Return Me.ReceiveDateField
            End Get
            Set
                If (Me.ReceiveDateField.Equals(value) <> true) Then
                    Me.ReceiveDateField = value
                    Me.RaisePropertyChanged(StringProtection.Decoder.GetString(1362))
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=5, IsRequired:=true)>  _
        Public Property IsRelayed() As Boolean
            Get
                Return Me.IsRelayedField
            End Get
            Set
                ' Only a real flip between True and False stores the value and notifies. Setting
                ' False on a fresh instance does neither, since False is already the default.
                If (Me.IsRelayedField.Equals(value) <> true) Then
                    Me.IsRelayedField = value
                    Me.RaisePropertyChanged(StringProtection.Decoder.GetString(1385))
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Pairs a delivery status with the NiksmsId it belongs to. Both members are required, so every
    ''' serialized instance carries both elements, with NiksmsId written as 0 if never set.
    ''' </summary>
    <System.Runtime.Serialization.DataContractAttribute(Name:="GetSmsDeliveryWithClientIdModel", [Namespace]:="http://tempuri.org/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.SerializableAttribute()>  _
    Public Class GetSmsDeliveryWithClientIdModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private SmsStatusField As SmsStatus
        
        Private NiksmsIdField As Long
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property SmsStatus() As SmsStatus
            Get
                Return Me.SmsStatusField
            End Get
            Set
                ' The comparison uses SmsStatus's own Equals, called on the stored field.
                If (Me.SmsStatusField.Equals(value) <> true) Then
                    Me.SmsStatusField = value
                    Me.RaisePropertyChanged(StringProtection.Decoder.GetString(1404))
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1, IsRequired:=true)>  _
        Public Property NiksmsId() As Long
            Get
                Return Me.NiksmsIdField
            End Get
            Set
                ' SmsStatus has no Order and is written first; NiksmsId at Order 1 follows.
                If (Me.NiksmsIdField.Equals(value) <> true) Then
                    Me.NiksmsIdField = value
                    Me.RaisePropertyChanged(StringProtection.Decoder.GetString(1423))
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Message contract for the group send call. IsWrapped false adds no wrapper element: the Body
    ''' object becomes the direct child of the SOAP body, under the element name given in
    ''' MessageBodyMember.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GroupSmsRequest
        
        ''' <summary>
        ''' This name must match the element the service expects as the operation's request body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GroupSms", Order:=0)>  _
        Public Body As GroupSmsRequestBody
        
        ''' <summary>
        ''' Leaves Body as Nothing; the second constructor sets it in one step.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As GroupSmsRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Response counterpart of GroupSmsRequest. The reply's body element is read into Body, named
    ''' as in MessageBodyMember.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GroupSmsResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GroupSmsResponse", Order:=0)>  _
        Public Body As GroupSmsResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As GroupSmsResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds the group send result. With EmitDefaultValue false, a Nothing result is left out of
    ''' the XML. A response lacking the element leaves GroupSmsResult Nothing, so readers must
    ''' handle that case.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GroupSmsResponseBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GroupSmsResult As ReturnSmsResult
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GroupSmsResult As ReturnSmsResult)
            MyBase.New
            Me.GroupSmsResult = GroupSmsResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Message contract for the asynchronous group send. It is unwrapped like GroupSmsRequest, so
    ''' AsyncGroupSmsRequestBody is placed directly in the SOAP body.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class AsyncGroupSmsRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="AsyncGroupSms", Order:=0)>  _
        Public Body As AsyncGroupSmsRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As AsyncGroupSmsRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Parameters of an asynchronous group send, written as elements in the order security, model,
    ''' callBackId, callBackUrl, matching their Order values 0 to 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class AsyncGroupSmsRequestBody
        
        ''' <summary>
        ''' With EmitDefaultValue false, a Nothing security or model is simply omitted, not sent as
        ''' nil.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As AuthenticationModel
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public model As GroupSmsModel
        
        ''' <summary>
        ''' Unlike the other members, this one keeps the default EmitDefaultValue. A null value is
        ''' still written, as an explicitly nil element, rather than left out.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public callBackId As System.Nullable(Of Long)
        
        ''' <summary>
        ''' A Nothing URL is omitted from the message entirely.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public callBackUrl As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the four arguments as given, with no checks, so Nothing or null values pass
        ''' straight into the serialized body.
        ''' </summary>
        Public Sub New(ByVal security As AuthenticationModel, ByVal model As GroupSmsModel, ByVal callBackId As System.Nullable(Of Long), ByVal callBackUrl As String)
            MyBase.New
            Me.security = security
            Me.model = model
            Me.callBackId = callBackId
            Me.callBackUrl = callBackUrl
        End Sub
    End Class
    
    ''' <summary>
    ''' Response counterpart for the asynchronous group send; its single body element is read into
    ''' Body.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class AsyncGroupSmsResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="AsyncGroupSmsResponse", Order:=0)>  _
        Public Body As AsyncGroupSmsResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As AsyncGroupSmsResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class AsyncGroupSmsResponseBody
        
        ''' <summary>
        ''' No EmitDefaultValue flag, so this Long is always written. A default-constructed body
        ''' holds 0, which is also what a reader sees if the service returns 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public AsyncGroupSmsResult As Long
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AsyncGroupSmsResult As Long)
            MyBase.New
            Me.AsyncGroupSmsResult = AsyncGroupSmsResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Same layout as AsyncGroupSmsRequestBody except that model is a GroupSmsWithPatternModel. The
    ''' two bodies share element names and order and differ only in the model's contract.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class AsyncGroupSmsWithPatternRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As AuthenticationModel
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public model As GroupSmsWithPatternModel
        
        ''' <summary>
        ''' Nullable and written even when null, as a nil element, like callBackId in
        ''' AsyncGroupSmsRequestBody.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public callBackId As System.Nullable(Of Long)
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public callBackUrl As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal security As AuthenticationModel, ByVal model As GroupSmsWithPatternModel, ByVal callBackId As System.Nullable(Of Long), ByVal callBackUrl As String)
            MyBase.New
            Me.security = security
            Me.model = model
            Me.callBackId = callBackId
            Me.callBackUrl = callBackUrl
        End Sub
    End Class
    
    ''' <summary>
    ''' Unwrapped response message for the pattern variant of the asynchronous group send. Body is
    ''' read from the element named in MessageBodyMember.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class AsyncGroupSmsWithPatternResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="AsyncGroupSmsWithPatternResponse", Order:=0)>  _
        Public Body As AsyncGroupSmsWithPatternResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As AsyncGroupSmsWithPatternResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class AsyncGroupSmsWithPatternResponseBody
        
        ''' <summary>
        ''' Always written, since it has no EmitDefaultValue flag; it defaults to 0 until set by the
        ''' constructor or deserialization.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public AsyncGroupSmsWithPatternResult As Long
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal AsyncGroupSmsWithPatternResult As Long)
            MyBase.New
            Me.AsyncGroupSmsWithPatternResult = AsyncGroupSmsWithPatternResult
        End Sub
    End Class
End Namespace
