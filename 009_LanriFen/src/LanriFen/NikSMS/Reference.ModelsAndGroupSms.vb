' Defines the message shapes exchanged with an SMS web service through WCF. Four data contract
' classes carry send, receive and delivery data, and three message contract classes wrap a
' group-send request and its response. Each data contract keeps its values in private fields
' behind properties whose setters raise PropertyChanged only when the stored value changes, so
' bound listeners see edits. DataContractSerializer reads the DataMember attributes to decide
' element order, which elements must be present and which may be left out. A caller builds a
' GroupSmsRequestBody from an AuthenticationModel and a GroupSmsModel, places it in a
' GroupSmsRequest, and GroupSmsResponse holds the reply body.
Namespace LanriFen.NikSMS
    
    ''' <summary>
    ''' Carries a group send that names a pattern by MessagePatternId and has no message text
    ''' member. Element order on the wire is SenderNumber first, because a member with no Order
    ''' sorts before all ordered ones, then Numbers, SendOn, SendType, YourMessageId and
    ''' MessagePatternId by Order 1 through 5. The Serializable attribute also lets field-based
    ''' formatters persist the class, and they work from the private fields rather than the
    ''' properties.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GroupSmsWithPatternModel", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class GroupSmsWithPatternModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Holds XML elements the contract does not know, captured during deserialization, so they
        ''' are written back unchanged when the object is sent again. NonSerialized keeps it out of
        ''' field-based formatting, so only the data contract path carries it.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private ExtensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets field-based deserialization accept a stream that lacks this field,
        ''' leaving it Nothing. Fields without the attribute, such as SendOnField, must be present
        ''' in such a stream.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SenderNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumbersField As ArrayOfString
        
        Private SendOnField As Date
        
        Private SendTypeField As OperatorSmsSendType
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private YourMessageIdField As ArrayOfLong
        
        Private MessagePatternIdField As Integer
        
        ''' <summary>
        ''' Browsable(false) hides this from property grids. Unlike the data members, setting it
        ''' does no comparison and raises no PropertyChanged.
        ''' </summary>
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.ExtensionDataField
            End Get
            Set
                Me.ExtensionDataField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With EmitDefaultValue false, a Nothing sender is left out of the XML rather than sent as
        ''' a nil element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property SenderNumber() As String
            Get
                Return Me.SenderNumberField
            End Get
            Set
                ' The comparison is by reference. Assigning the same instance does nothing, but
                ' assigning a different String object with identical text still stores it and
                ' raises PropertyChanged.
                If (Object.ReferenceEquals(Me.SenderNumberField, value) <> true) Then
                    Me.SenderNumberField = value
                    Me.RaisePropertyChanged("SenderNumber")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Only replacing the whole collection raises PropertyChanged. Adding to or removing from
        ''' the current collection in place never reaches this setter, so listeners are not told.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property Numbers() As ArrayOfString
            Get
                Return Me.NumbersField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NumbersField, value) <> true) Then
                    Me.NumbersField = value
                    Me.RaisePropertyChanged("Numbers")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired makes deserialization throw when the element is missing. EmitDefaultValue is
        ''' left at its default, so the value is written even when it is the default Date with zero
        ''' ticks.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2, IsRequired:=true)>  _
        Public Property SendOn() As Date
            Get
                Return Me.SendOnField
            End Get
            Set
                ' Value-type members compare with Equals. For Date this compares ticks only, so
                ' assigning a value that differs only in Kind raises no event and keeps the old
                ' Kind.
                If (Me.SendOnField.Equals(value) <> true) Then
                    Me.SendOnField = value
                    Me.RaisePropertyChanged("SendOn")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required like SendOn, so the default value is still written, and a payload without this
        ''' element fails to deserialize.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3, IsRequired:=true)>  _
        Public Property SendType() As OperatorSmsSendType
            Get
                Return Me.SendTypeField
            End Get
            Set
                If (Me.SendTypeField.Equals(value) <> true) Then
                    Me.SendTypeField = value
                    Me.RaisePropertyChanged("SendType")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Omitted from the XML when Nothing, and compared by reference like Numbers.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Property YourMessageId() As ArrayOfLong
            Get
                Return Me.YourMessageIdField
            End Get
            Set
                If (Object.ReferenceEquals(Me.YourMessageIdField, value) <> true) Then
                    Me.YourMessageIdField = value
                    Me.RaisePropertyChanged("YourMessageId")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required, so a MessagePatternId of zero is sent explicitly rather than skipped.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=5, IsRequired:=true)>  _
        Public Property MessagePatternId() As Integer
            Get
                Return Me.MessagePatternIdField
            End Get
            Set
                If (Me.MessagePatternIdField.Equals(value) <> true) Then
                    Me.MessagePatternIdField = value
                    Me.RaisePropertyChanged("MessagePatternId")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Listeners get the property name as a plain string. Renaming a property means changing
        ''' the matching literal in its setter as well.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent does nothing when no handler is attached, so setters can call this
        ''' unconditionally. It is Protected so a derived class can raise notifications for its own
        ''' members.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Shares its first five members, and their order, with GroupSmsWithPatternModel. In place of a
    ''' pattern id it carries Message at Order 5 as a collection of strings, which is optional and
    ''' omitted when Nothing. Nothing in this class ties each message entry to an entry of Numbers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="PtpSmsModel", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class PtpSmsModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private ExtensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SenderNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumbersField As ArrayOfString
        
        Private SendOnField As Date
        
        Private SendTypeField As OperatorSmsSendType
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private YourMessageIdField As ArrayOfLong
        
        ''' <summary>
        ''' Optional for field-based formatting, like the other collection fields, so an older
        ''' stream without it deserializes with Message left as Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MessageField As ArrayOfString
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.ExtensionDataField
            End Get
            Set
                Me.ExtensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property SenderNumber() As String
            Get
                Return Me.SenderNumberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.SenderNumberField, value) <> true) Then
                    Me.SenderNumberField = value
                    Me.RaisePropertyChanged("SenderNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property Numbers() As ArrayOfString
            Get
                Return Me.NumbersField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NumbersField, value) <> true) Then
                    Me.NumbersField = value
                    Me.RaisePropertyChanged("Numbers")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2, IsRequired:=true)>  _
        Public Property SendOn() As Date
            Get
                Return Me.SendOnField
            End Get
            Set
                If (Me.SendOnField.Equals(value) <> true) Then
                    Me.SendOnField = value
                    Me.RaisePropertyChanged("SendOn")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3, IsRequired:=true)>  _
        Public Property SendType() As OperatorSmsSendType
            Get
                Return Me.SendTypeField
            End Get
            Set
                If (Me.SendTypeField.Equals(value) <> true) Then
                    Me.SendTypeField = value
                    Me.RaisePropertyChanged("SendType")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Property YourMessageId() As ArrayOfLong
            Get
                Return Me.YourMessageIdField
            End Get
            Set
                If (Object.ReferenceEquals(Me.YourMessageIdField, value) <> true) Then
                    Me.YourMessageIdField = value
                    Me.RaisePropertyChanged("YourMessageId")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
        Public Property Message() As ArrayOfString
            Get
                Return Me.MessageField
            End Get
            Set
                ' Same reference rule as Numbers: swapping in a new collection notifies, editing
                ' the existing one does not.
                If (Object.ReferenceEquals(Me.MessageField, value) <> true) Then
                    Me.MessageField = value
                    Me.RaisePropertyChanged("Message")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Describes one received message. Message and SenderNumber both lack an Order, so among
    ''' themselves they sort by name. The written order is therefore Message, SenderNumber,
    ''' ReceiveNumber (2), Id (3), ReceiveDate (4), IsRelayed (5). No member uses Order 1, which has
    ''' no effect because only relative order counts.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GetReceiveSmsModel", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class GetReceiveSmsModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private ExtensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MessageField As String
        
        ''' <summary>
        ''' Here the sender is a Long, while both send models hold SenderNumber as a String, so code
        ''' moving numbers between them must convert.
        ''' </summary>
        Private SenderNumberField As Long
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private ReceiveNumberField As String
        
        Private IdField As Integer
        
        Private ReceiveDateField As Date
        
        Private IsRelayedField As Boolean
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.ExtensionDataField
            End Get
            Set
                Me.ExtensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Message() As String
            Get
                Return Me.MessageField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MessageField, value) <> true) Then
                    Me.MessageField = value
                    Me.RaisePropertyChanged("Message")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required and written even when zero. Deserializing a reply without this element throws.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property SenderNumber() As Long
            Get
                Return Me.SenderNumberField
            End Get
            Set
                If (Me.SenderNumberField.Equals(value) <> true) Then
                    Me.SenderNumberField = value
                    Me.RaisePropertyChanged("SenderNumber")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Optional and skipped when Nothing, unlike the required numeric members around it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public Property ReceiveNumber() As String
            Get
                Return Me.ReceiveNumberField
            End Get
            Set
                If (Object.ReferenceEquals(Me.ReceiveNumberField, value) <> true) Then
                    Me.ReceiveNumberField = value
                    Me.RaisePropertyChanged("ReceiveNumber")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3, IsRequired:=true)>  _
        Public Property Id() As Integer
            Get
                Return Me.IdField
            End Get
            Set
                If (Me.IdField.Equals(value) <> true) Then
                    Me.IdField = value
                    Me.RaisePropertyChanged("Id")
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
                    Me.RaisePropertyChanged("ReceiveDate")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required, so False is written explicitly, and a reply lacking the element fails to
        ''' deserialize.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=5, IsRequired:=true)>  _
        Public Property IsRelayed() As Boolean
            Get
                Return Me.IsRelayedField
            End Get
            Set
                If (Me.IsRelayedField.Equals(value) <> true) Then
                    Me.IsRelayedField = value
                    Me.RaisePropertyChanged("IsRelayed")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Pairs a delivery status with an identifier. Both members are required and always written,
    ''' with SmsStatus first and NiksmsId second.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GetSmsDeliveryWithClientIdModel", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class GetSmsDeliveryWithClientIdModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private ExtensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        Private SmsStatusField As SmsStatus
        
        Private NiksmsIdField As Long
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.ExtensionDataField
            End Get
            Set
                Me.ExtensionDataField = value
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property SmsStatus() As SmsStatus
            Get
                Return Me.SmsStatusField
            End Get
            Set
                ' The status is compared with Equals, so assigning the status already held raises
                ' no event.
                If (Me.SmsStatusField.Equals(value) <> true) Then
                    Me.SmsStatusField = value
                    Me.RaisePropertyChanged("SmsStatus")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1, IsRequired:=true)>  _
        Public Property NiksmsId() As Long
            Get
                Return Me.NiksmsIdField
            End Get
            Set
                If (Me.NiksmsIdField.Equals(value) <> true) Then
                    Me.NiksmsIdField = value
                    Me.RaisePropertyChanged("NiksmsId")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' With IsWrapped false, WCF adds no wrapper element named after the message. The single body
    ''' member becomes the element named GroupSms in the given namespace, with security and model
    ''' nested inside it. EditorBrowsable Advanced hides the class from default IntelliSense lists.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GroupSmsRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GroupSms", Order:=0)>  _
        Public Body As GroupSmsRequestBody
        
        ''' <summary>
        ''' Leaves Body as Nothing for code that sets the public field afterwards. The other
        ''' constructor fills it in one step.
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
    ''' The contract has no explicit Name, so its name comes from the class. The namespace matches
    ''' the GroupSms element in GroupSmsRequest, and members are written security first (Order 0),
    ''' then model (Order 1).
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GroupSmsRequestBody
        
        ''' <summary>
        ''' EmitDefaultValue false means a request built with security left as Nothing goes out with
        ''' no security element at all rather than a nil one.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As AuthenticationModel
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public model As GroupSmsModel
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Both arguments are stored as given, with no validation or null check, so Nothing here
        ''' leads to the omitted elements described above.
        ''' </summary>
        Public Sub New(ByVal security As AuthenticationModel, ByVal model As GroupSmsModel)
            MyBase.New
            Me.security = security
            Me.model = model
        End Sub
    End Class
    
    ''' <summary>
    ''' Mirrors GroupSmsRequest: the reply is unwrapped, and its one body member is read from the
    ''' element named GroupSmsResponse.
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
        
        ''' <summary>
        ''' Sets Body directly. The parameterless constructor above leaves it Nothing until the
        ''' field is assigned.
        ''' </summary>
        Public Sub New(ByVal Body As GroupSmsResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
End Namespace
