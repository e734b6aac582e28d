' Describes, as WCF data and message contracts, the XML shapes exchanged with a remote message
' service: one send operation (SendAdvance) and three queries that return message records. Each
' request and response class is a message contract with one unwrapped Body member, whose type is a
' data-contract body class, so the body's element name (for example SendAdvance or
' SelectByApikeyResponse) is the outermost element inside the SOAP body. ApiSelect and ApiReceive
' are the record types, and ApiSelect arrays come back in every query response. The attributes
' alone drive serialization: Order fixes element sequence, IsRequired makes deserialization fail
' when an element is missing, and EmitDefaultValue:=False drops null strings and arrays from the
' output.
Imports System.Runtime.Serialization

Namespace RenreNo.KaveNegar
<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/", Name:="ApiSelect"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>
  Partial Public Class ApiSelect
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' NonSerialized keeps binary serialization from writing this field. The data contract
    ''' serializer instead fills it through ExtensionData with any incoming elements this class does
    ''' not declare, so they survive a read-then-write round trip.
    ''' </summary>
    <System.NonSerializedAttribute()>
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

    ''' <summary>
    ''' None of the value-type fields carry OptionalField. Their DataMember properties are all
    ''' IsRequired, so the serializer rejects input that lacks messageid, status, date or cost
    ''' instead of leaving them at zero.
    ''' </summary>
    Private messageidField As Long

    ''' <summary>
    ''' OptionalField lets binary deserialization accept a payload that lacks this field, leaving it
    ''' Nothing. The same applies to statustext, sender and receptor below.
    ''' </summary>
    <System.Runtime.Serialization.OptionalFieldAttribute()>
    Private messageField As String

    Private statusField As Integer

    <System.Runtime.Serialization.OptionalFieldAttribute()>
    Private statustextField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()>
    Private senderField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()>
    Private receptorField As String

    Private dateField As Long

    Private costField As Integer

    ''' <summary>
    ''' Hidden from property browsers. This property raises no PropertyChanged and does no change
    ''' check, because it is the serializer's slot for unknown elements rather than a data value.
    ''' </summary>
    <Global.System.ComponentModel.BrowsableAttribute(False)>
    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
            Me.extensionDataField = value
        End Set
    End Property

    ''' <summary>
    ''' No Order is given, so this member takes the default order and is written before every member
    ''' with an explicit Order. IsRequired turns a missing messageid element into a deserialization
    ''' error rather than a silent 0.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)>
    Public Property messageid() As Long
        Get
            Return Me.messageidField
        End Get
        Set(ByVal value As Long)
            ' Long.Equals compares values, so assigning the current value again raises no
            ' PropertyChanged. The status, date and cost setters follow the same rule.
            If (Me.messageidField.Equals(value) <> True) Then
                Me.messageidField = value
                Me.RaisePropertyChanged("messageid")
            End If
        End Set
    End Property

    ''' <summary>
    ''' EmitDefaultValue:=False leaves the element out when message is Nothing. An empty string is
    ''' not Nothing, so it is still written as an empty element.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)>
    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set(ByVal value As String)
            ' ReferenceEquals compares instances, not text. A different String object with
            ' identical characters still counts as a change and raises the event, while assigning
            ' the same instance, or Nothing over Nothing, does not.
            If (Object.ReferenceEquals(Me.messageField, value) <> True) Then
                Me.messageField = value
                Me.RaisePropertyChanged("message")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required and always written, even when 0, because EmitDefaultValue keeps its default of
    ''' True.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=2, IsRequired:=True)>
    Public Property status() As Integer
        Get
            Return Me.statusField
        End Get
        Set(ByVal value As Integer)
            If (Me.statusField.Equals(value) <> True) Then
                Me.statusField = value
                Me.RaisePropertyChanged("status")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional: it is omitted when Nothing and left Nothing when absent on read.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=3)>
    Public Property statustext() As String
        Get
            Return Me.statustextField
        End Get
        Set(ByVal value As String)
            If (Object.ReferenceEquals(Me.statustextField, value) <> True) Then
                Me.statustextField = value
                Me.RaisePropertyChanged("statustext")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=4)>
    Public Property sender() As String
        Get
            Return Me.senderField
        End Get
        Set(ByVal value As String)
            If (Object.ReferenceEquals(Me.senderField, value) <> True) Then
                Me.senderField = value
                Me.RaisePropertyChanged("sender")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=5)>
    Public Property receptor() As String
        Get
            Return Me.receptorField
        End Get
        Set(ByVal value As String)
            If (Object.ReferenceEquals(Me.receptorField, value) <> True) Then
                Me.receptorField = value
                Me.RaisePropertyChanged("receptor")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Brackets are needed because Date is a Visual Basic keyword; the data member name stays date.
    ''' Order 6 places it after receptor and before cost.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=6, IsRequired:=True)>
    Public Property [date]() As Long
        Get
            Return Me.dateField
        End Get
        Set(ByVal value As Long)
            If (Me.dateField.Equals(value) <> True) Then
                Me.dateField = value
                Me.RaisePropertyChanged("date")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Order 7 makes cost the last element of an ApiSelect record. IsRequired means every record in
    ''' a query response must include it.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=7, IsRequired:=True)>
    Public Property cost() As Integer
        Get
            Return Me.costField
        End Get
        Set(ByVal value As Integer)
            If (Me.costField.Equals(value) <> True) Then
                Me.costField = value
                Me.RaisePropertyChanged("cost")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raised only through RaisePropertyChanged, which each data setter calls after storing its new
    ''' value, so a handler reading the property sees the updated value.
    ''' </summary>
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Every data setter calls this. RaiseEvent does nothing when no handler is attached, so the
    ''' setters can call it with no subscriber check. The passed name matches the property name,
    ''' including date without brackets.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/", Name:="ApiReceive"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0")>
        Partial Public Class ApiReceive
    Inherits Object
    Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Same role as in ApiSelect: unknown incoming elements are kept here for the data contract
    ''' serializer and skipped by binary serialization.
    ''' </summary>
    <System.NonSerializedAttribute()>
    Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject

    ''' <summary>
    ''' ApiReceive keeps only messageid and date as required value types. It has no status,
    ''' statustext or cost, so a record carrying those elements puts them into ExtensionData instead
    ''' of failing.
    ''' </summary>
    Private messageidField As Long

    <System.Runtime.Serialization.OptionalFieldAttribute()>
    Private messageField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()>
    Private senderField As String

    <System.Runtime.Serialization.OptionalFieldAttribute()>
    Private receptorField As String

    Private dateField As Long

    ''' <summary>
    ''' Hidden from property browsers and raises no change notification, matching ApiSelect.
    ''' </summary>
    <Global.System.ComponentModel.BrowsableAttribute(False)>
    Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set(ByVal value As System.Runtime.Serialization.ExtensionDataObject)
            Me.extensionDataField = value
        End Set
    End Property

    ''' <summary>
    ''' Default order makes messageid the first element, and IsRequired makes its absence a
    ''' deserialization error.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)>
    Public Property messageid() As Long
        Get
            Return Me.messageidField
        End Get
        Set(ByVal value As Long)
            If (Me.messageidField.Equals(value) <> True) Then
                Me.messageidField = value
                Me.RaisePropertyChanged("messageid")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Omitted when Nothing, and written as an empty element when it is an empty string.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)>
    Public Property message() As String
        Get
            Return Me.messageField
        End Get
        Set(ByVal value As String)
            ' Instance comparison, so an equal but separate String object still raises
            ' PropertyChanged.
            If (Object.ReferenceEquals(Me.messageField, value) <> True) Then
                Me.messageField = value
                Me.RaisePropertyChanged("message")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Order 2 here but 4 in ApiSelect, because ApiReceive has no status or statustext before it.
    ''' The two record types expect sender at different positions in their element sequences.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=2)>
    Public Property sender() As String
        Get
            Return Me.senderField
        End Get
        Set(ByVal value As String)
            If (Object.ReferenceEquals(Me.senderField, value) <> True) Then
                Me.senderField = value
                Me.RaisePropertyChanged("sender")
            End If
        End Set
    End Property

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=3)>
    Public Property receptor() As String
        Get
            Return Me.receptorField
        End Get
        Set(ByVal value As String)
            If (Object.ReferenceEquals(Me.receptorField, value) <> True) Then
                Me.receptorField = value
                Me.RaisePropertyChanged("receptor")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Order 4 makes date the last ApiReceive element, and IsRequired rejects records without it.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=4, IsRequired:=True)>
    Public Property [date]() As Long
        Get
            Return Me.dateField
        End Get
        Set(ByVal value As Long)
            If (Me.dateField.Equals(value) <> True) Then
                Me.dateField = value
                Me.RaisePropertyChanged("date")
            End If
        End Set
    End Property

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Shared by every ApiReceive setter. It is safe to call with no handlers attached, as in
    ''' ApiSelect.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

<System.ServiceModel.MessageContractAttribute(IsWrapped:=False),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Public Class SendAdvanceRequest
    ''' <summary>
    ''' Leaves Body Nothing until it is assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Stores the given body as is, with no check for Nothing.
    ''' </summary>
    Public Sub New(ByVal Body As SendAdvanceRequestBody)
        MyBase.New()
        Me.Body = Body
    End Sub

    ''' <summary>
    ''' Because the class is IsWrapped:=False, no wrapper element is added around this member. It
    ''' alone forms the message body, written under the element name SendAdvance in the service
    ''' namespace.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.kavenegar.com/", Name:="SendAdvance", Order:=0)>
    Public Body As SendAdvanceRequestBody
End Class

<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Public Class SendAdvanceRequestBody
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns each argument to the public field of the same name, with no validation or
    ''' conversion. Any 0, empty or Nothing value is sent exactly as given, except that Nothing
    ''' strings are dropped from the XML.
    ''' </summary>
    Public Sub New(ByVal apikey As String, ByVal sender As String, ByVal message As String, ByVal encoding As Integer, ByVal receptor As String, ByVal unixdate As Long, ByVal messagemode As Integer, ByVal fallbackurl As String, ByVal clientmessageid As String, ByVal status As Integer, ByVal statusmessage As String)
        MyBase.New()
        Me.apikey = apikey
        Me.sender = sender
        Me.message = message
        Me.encoding = encoding
        Me.receptor = receptor
        Me.unixdate = unixdate
        Me.messagemode = messagemode
        Me.fallbackurl = fallbackurl
        Me.clientmessageid = clientmessageid
        Me.status = status
        Me.statusmessage = statusmessage
    End Sub

    ''' <summary>
    ''' Order 0 makes apikey the first element of the send request. It is omitted entirely when
    ''' Nothing.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)>
    Public apikey As String

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)>
    Public sender As String

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=2)>
    Public message As String

    ''' <summary>
    ''' encoding has no EmitDefaultValue override, so it is always written; leaving it unset sends
    ''' 0.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>
    Public encoding As Integer

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=4)>
    Public receptor As String

    ''' <summary>
    ''' A Long written even when 0, because only the string fields here use EmitDefaultValue:=False.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=5)>
    Public unixdate As Long

    ''' <summary>
    ''' Always written, so an unset messagemode goes out as 0.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=6)>
    Public messagemode As Integer

    ''' <summary>
    ''' Omitted from the request when Nothing, like clientmessageid below.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=7)>
    Public fallbackurl As String

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=8)>
    Public clientmessageid As String

    ''' <summary>
    ''' status and statusmessage appear in this request body as well as in the response. status is
    ''' always serialized, while statusmessage is written only when not Nothing.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=9)>
    Public status As Integer

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=10)>
    Public statusmessage As String
End Class

<System.ServiceModel.MessageContractAttribute(IsWrapped:=False),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Public Class SendAdvanceResponse
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Body As SendAdvanceResponseBody)
        MyBase.New()
        Me.Body = Body
    End Sub

    ''' <summary>
    ''' The unwrapped response body is expected under the element name SendAdvanceResponse. A body
    ''' with another name does not bind to this member.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.kavenegar.com/", Name:="SendAdvanceResponse", Order:=0)>
    Public Body As SendAdvanceResponseBody
End Class

<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Public Class SendAdvanceResponseBody
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Copies the three values into the public fields unchanged.
    ''' </summary>
    Public Sub New(ByVal SendAdvanceResult As Long, ByVal status As Integer, ByVal statusmessage As String)
        MyBase.New()
        Me.SendAdvanceResult = SendAdvanceResult
        Me.status = status
        Me.statusmessage = statusmessage
    End Sub

    ''' <summary>
    ''' Neither IsRequired nor EmitDefaultValue:=False is set, so this field is written even when 0.
    ''' When the element is absent on read, it stays at 0.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>
    Public SendAdvanceResult As Long

    <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>
    Public status As Integer

    ''' <summary>
    ''' Omitted when Nothing. On read, a missing element leaves statusmessage Nothing rather than an
    ''' empty string.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=2)>
    Public statusmessage As String
End Class

<System.ServiceModel.MessageContractAttribute(IsWrapped:=False),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Public Class SelectByApikeyRequest
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Body As SelectByApikeyRequestBody)
        MyBase.New()
        Me.Body = Body
    End Sub

    ''' <summary>
    ''' Serialized without a wrapper under the element name SelectByApikey, which is the only
    ''' content of the request body.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.kavenegar.com/", Name:="SelectByApikey", Order:=0)>
    Public Body As SelectByApikeyRequestBody
End Class

<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Public Class SelectByApikeyRequestBody
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Stores the messageid list object by reference, as given, next to the key and status values.
    ''' </summary>
    Public Sub New(ByVal apikey As String, ByVal messageid As ArrayOfLong, ByVal status As Integer, ByVal statusmessage As String)
        MyBase.New()
        Me.apikey = apikey
        Me.messageid = messageid
        Me.status = status
        Me.statusmessage = statusmessage
    End Sub

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)>
    Public apikey As String

    ''' <summary>
    ''' Omitted from the request entirely when Nothing; otherwise it is written as the second
    ''' element after apikey.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)>
    Public messageid As ArrayOfLong

    ''' <summary>
    ''' Always written, so an unset status is sent as 0.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>
    Public status As Integer

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=3)>
    Public statusmessage As String
End Class

<System.ServiceModel.MessageContractAttribute(IsWrapped:=False),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Public Class SelectByApikeyResponse
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Body As SelectByApikeyResponseBody)
        MyBase.New()
        Me.Body = Body
    End Sub

    ''' <summary>
    ''' The response is read from an unwrapped body element named SelectByApikeyResponse.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.kavenegar.com/", Name:="SelectByApikeyResponse", Order:=0)>
    Public Body As SelectByApikeyResponseBody
End Class

<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Public Class SelectByApikeyResponseBody
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Keeps the caller's array instance as is, without copying it.
    ''' </summary>
    Public Sub New(ByVal SelectByApikeyResult() As ApiSelect, ByVal status As Integer, ByVal statusmessage As String)
        MyBase.New()
        Me.SelectByApikeyResult = SelectByApikeyResult
        Me.status = status
        Me.statusmessage = statusmessage
    End Sub

    ''' <summary>
    ''' Omitted when Nothing. A reader must therefore handle SelectByApikeyResult being Nothing as
    ''' well as being an empty array, which is written as an empty element.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)>
    Public SelectByApikeyResult() As ApiSelect

    ''' <summary>
    ''' Always present in serialized output; on read it defaults to 0 when the element is missing.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>
    Public status As Integer

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=2)>
    Public statusmessage As String
End Class

<System.ServiceModel.MessageContractAttribute(IsWrapped:=False),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Public Class SelectByLoginInfoRequest
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Body As SelectByLoginInfoRequestBody)
        MyBase.New()
        Me.Body = Body
    End Sub

    ''' <summary>
    ''' Serialized unwrapped under the element name SelectByLoginInfo.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.kavenegar.com/", Name:="SelectByLoginInfo", Order:=0)>
    Public Body As SelectByLoginInfoRequestBody
End Class

<System.ServiceModel.MessageContractAttribute(IsWrapped:=False),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Public Class SelectByLoginInfoResponse
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Body As SelectByLoginInfoResponseBody)
        MyBase.New()
        Me.Body = Body
    End Sub

    ''' <summary>
    ''' Read from an unwrapped body element named SelectByLoginInfoResponse.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.kavenegar.com/", Name:="SelectByLoginInfoResponse", Order:=0)>
    Public Body As SelectByLoginInfoResponseBody
End Class

<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Public Class SelectByLoginInfoResponseBody
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Stores the array reference and both status values unchanged.
    ''' </summary>
    Public Sub New(ByVal SelectByLoginInfoResult() As ApiSelect, ByVal status As Integer, ByVal statusmessage As String)
        MyBase.New()
        Me.SelectByLoginInfoResult = SelectByLoginInfoResult
        Me.status = status
        Me.statusmessage = statusmessage
    End Sub

    ''' <summary>
    ''' Uses the same ApiSelect record type as the other two queries, so each record must carry
    ''' messageid, status, date and cost to deserialize. The array is omitted when Nothing.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)>
    Public SelectByLoginInfoResult() As ApiSelect

    ''' <summary>
    ''' Written even when 0.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>
    Public status As Integer

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=2)>
    Public statusmessage As String
End Class

<System.ServiceModel.MessageContractAttribute(IsWrapped:=False),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Public Class SelectoutboxByApikeyRequest
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Body As SelectoutboxByApikeyRequestBody)
        MyBase.New()
        Me.Body = Body
    End Sub

    ''' <summary>
    ''' Serialized unwrapped under the element name SelectoutboxByApikey.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.kavenegar.com/", Name:="SelectoutboxByApikey", Order:=0)>
    Public Body As SelectoutboxByApikeyRequestBody
End Class

<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Public Class SelectoutboxByApikeyRequestBody
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Copies the key, both bounds and the status values into fields with no range check. A
    ''' startUnixdate greater than endUnixdate is sent as given.
    ''' </summary>
    Public Sub New(ByVal apikey As String, ByVal startUnixdate As Long, ByVal endUnixdate As Long, ByVal status As Integer, ByVal statusmessage As String)
        MyBase.New()
        Me.apikey = apikey
        Me.startUnixdate = startUnixdate
        Me.endUnixdate = endUnixdate
        Me.status = status
        Me.statusmessage = statusmessage
    End Sub

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)>
    Public apikey As String

    ''' <summary>
    ''' Both bounds are Long values that are always written, so a bound left unset is sent as 0.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>
    Public startUnixdate As Long

    <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>
    Public endUnixdate As Long

    ''' <summary>
    ''' Always written, like status in the other request bodies.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>
    Public status As Integer

    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=4)>
    Public statusmessage As String
End Class

<System.ServiceModel.MessageContractAttribute(IsWrapped:=False),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Public Class SelectoutboxByApikeyResponse
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal Body As SelectoutboxByApikeyResponseBody)
        MyBase.New()
        Me.Body = Body
    End Sub

    ''' <summary>
    ''' Read from an unwrapped body element named SelectoutboxByApikeyResponse.
    ''' </summary>
    <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.kavenegar.com/", Name:="SelectoutboxByApikeyResponse", Order:=0)>
    Public Body As SelectoutboxByApikeyResponseBody
End Class

<System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
 System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>
Partial Public Class SelectoutboxByApikeyResponseBody
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Keeps the given ApiSelect array by reference.
    ''' </summary>
    Public Sub New(ByVal SelectoutboxByApikeyResult() As ApiSelect, ByVal status As Integer, ByVal statusmessage As String)
        MyBase.New()
        Me.SelectoutboxByApikeyResult = SelectoutboxByApikeyResult
        Me.status = status
        Me.statusmessage = statusmessage
    End Sub

    ''' <summary>
    ''' Omitted when Nothing, so the result may be Nothing after deserialization when the service
    ''' sends no element for it.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)>
    Public SelectoutboxByApikeyResult() As ApiSelect

    <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>
    Public status As Integer

    ''' <summary>
    ''' Omitted when Nothing, and left Nothing when absent on read.
    ''' </summary>
    <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=2)>
    Public statusmessage As String
End Class
End Namespace
