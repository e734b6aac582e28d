' Defines the data contracts for an SMS web service: login credentials, a request to send one
' message to several numbers, two list types, and the result of a send. Each class keeps its
' values in private backing fields. The public properties carry DataMember attributes, and their
' Order values fix the element sequence that DataContractSerializer reads and writes. Every setter
' raises PropertyChanged only when the incoming value differs from the stored one. ExtensionData
' receives elements the contract does not declare during deserialization, so they are written back
' out when the same object is serialized again.
Option Strict On
Option Explicit On

Imports System.Runtime.Serialization
Imports System.ComponentModel

Namespace LanriFen.NikSMS
    
    ''' <summary>
    ''' Carries the credential pair; both members are optional on the wire, and a property left as
    ''' Nothing produces no element at all.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AuthenticationModel", [Namespace]:="http://tempuri.org/")>  _
    Public Class AuthenticationModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps this field out of the legacy Serializable formatters;
        ''' DataContractSerializer fills it through the IExtensibleDataObject property below
        ''' instead.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets Serializable-style deserialization accept a stream that lacks this
        ''' field rather than failing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UsernameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PasswordField As String
        
        ''' <summary>
        ''' Browsable(false) hides the unknown-element store from property grids and designers,
        ''' since it is not meant to be edited by hand.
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
        ''' No Order is given, so this member is serialized before Password (Order 1); with
        ''' EmitDefaultValue false a Nothing username writes no element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Username() As String
            Get
                Return Me.UsernameField
            End Get
            Set
                ' The comparison is by reference, not by text: assigning an equal string held in a
                ' different instance still stores it and raises the event, while assigning Nothing
                ' over Nothing raises nothing.
                If (Object.ReferenceEquals(Me.UsernameField, value) <> true) Then
                    Me.UsernameField = value
                    Me.RaisePropertyChanged("Username")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property Password() As String
            Get
                Return Me.PasswordField
            End Get
            Set
                ' Same reference test as Username, so changing the password to another string
                ' instance always notifies listeners, even if the characters match.
                If (Object.ReferenceEquals(Me.PasswordField, value) <> true) Then
                    Me.PasswordField = value
                    Me.RaisePropertyChanged("Password")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' RaiseEvent is a no-op when no handler is attached, so setters can call this
        ''' unconditionally; the sender is always this instance.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Describes one send to several recipients; the members are written in Order 0 through 5:
    ''' sender, numbers, SendOn, SendType, YourMessageId, message.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GroupSmsModel", [Namespace]:="http://tempuri.org/")>  _
    Public Class GroupSmsModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SenderNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumbersField As ArrayOfString
        
        ''' <summary>
        ''' Has no OptionalField because the property marks it IsRequired, so a stream missing
        ''' SendOn fails deserialization instead of defaulting.
        ''' </summary>
        Private SendOnField As Date
        
        ''' <summary>
        ''' Required in the same way as SendOnField, so every serialized request carries a SendType
        ''' element even when it was never set.
        ''' </summary>
        Private SendTypeField As OperatorSmsSendType
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private YourMessageIdField As ArrayOfLong
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private MessageField As String
        
        <Global.System.ComponentModel.BrowsableAttribute(false)>  _
        Public Property ExtensionData() As System.Runtime.Serialization.ExtensionDataObject Implements System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
            Get
                Return Me.extensionDataField
            End Get
            Set
                Me.extensionDataField = value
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
                ' Only replacing the list object raises Numbers; adding to or removing from the
                ' existing ArrayOfString keeps the same reference and notifies nobody.
                If (Object.ReferenceEquals(Me.NumbersField, value) <> true) Then
                    Me.NumbersField = value
                    Me.RaisePropertyChanged("Numbers")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired means the element is always written, so an unset SendOn still goes out with
        ''' the default Date value rather than being omitted.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=2)>  _
        Public Property SendOn() As Date
            Get
                Return Me.SendOnField
            End Get
            Set
                ' A Date is compared by value, so assigning the same moment again, for example a
                ' copy of the current value, raises no event.
                If (Me.SendOnField.Equals(value) <> true) Then
                    Me.SendOnField = value
                    Me.RaisePropertyChanged("SendOn")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true, Order:=3)>  _
        Public Property SendType() As OperatorSmsSendType
            Get
                Return Me.SendTypeField
            End Get
            Set
                ' Compared with Equals rather than by reference, so re-assigning the current
                ' SendType leaves listeners untouched.
                If (Me.SendTypeField.Equals(value) <> true) Then
                    Me.SendTypeField = value
                    Me.RaisePropertyChanged("SendType")
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' A list of Long values, compared by reference like Numbers, so in-place edits to the list
        ''' raise no event; left as Nothing, no element is emitted.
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
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
        Public Property Message() As String
            Get
                Return Me.MessageField
            End Get
            Set
                ' Message is serialized last (Order 5); a Nothing message writes no element, which
                ' the receiver sees as absent rather than empty.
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
    ''' A List(Of String) that serializes as a collection whose entries are each written as an
    ''' element named string, so it keeps all List members such as Add and Count.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Runtime.Serialization.CollectionDataContractAttribute(Name:="ArrayOfString", [Namespace]:="http://tempuri.org/", ItemName:="string"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ArrayOfString
        Inherits System.Collections.Generic.List(Of String)
        
    End Class
    
    ''' <summary>
    ''' Same pattern as ArrayOfString but for Long values, with each entry written as an element
    ''' named long; it is used both for outgoing YourMessageId values and for returned NikIds.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Runtime.Serialization.CollectionDataContractAttribute(Name:="ArrayOfLong", [Namespace]:="http://tempuri.org/", ItemName:="long"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ArrayOfLong
        Inherits System.Collections.Generic.List(Of Long)
        
    End Class
    
    ''' <summary>
    ''' Holds the outcome of a send: a required Status plus optional Id, WarningMessage and NikIds,
    ''' serialized in that order.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ReturnSmsResult", [Namespace]:="http://tempuri.org/"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ReturnSmsResult
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' Has no OptionalField because Status is marked IsRequired, so a reply missing it fails
        ''' deserialization.
        ''' </summary>
        Private StatusField As SmsReturn
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private IdField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private WarningMessageField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NikIdsField As ArrayOfLong
        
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
        ''' Without an Order, Status is serialized ahead of the Order 1 to 3 members; IsRequired
        ''' makes its absence in a reply a deserialization error.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property Status() As SmsReturn
            Get
                Return Me.StatusField
            End Get
            Set
                ' Compared with Equals, so assigning the current status again raises no event.
                If (Me.StatusField.Equals(value) <> true) Then
                    Me.StatusField = value
                    Me.RaisePropertyChanged("Status")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property Id() As String
            Get
                Return Me.IdField
            End Get
            Set
                ' Reference comparison: assigning a different string instance with the same text
                ' still raises Id.
                If (Object.ReferenceEquals(Me.IdField, value) <> true) Then
                    Me.IdField = value
                    Me.RaisePropertyChanged("Id")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public Property WarningMessage() As String
            Get
                Return Me.WarningMessageField
            End Get
            Set
                If (Object.ReferenceEquals(Me.WarningMessageField, value) <> true) Then
                    Me.WarningMessageField = value
                    Me.RaisePropertyChanged("WarningMessage")
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Property NikIds() As ArrayOfLong
            Get
                Return Me.NikIdsField
            End Get
            Set
                ' Replacing NikIds raises the event, but edits made inside the existing
                ' ArrayOfLong do not.
                If (Object.ReferenceEquals(Me.NikIdsField, value) <> true) Then
                    Me.NikIdsField = value
                    Me.RaisePropertyChanged("NikIds")
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
