' Data contracts exchanged with a second SMS web service. They cover a credential pair, a group
' send with free text, a group send by pattern id, and the result returned for a send. Each model
' keeps its values in private fields, exposes them through properties marked as data members, and
' raises PropertyChanged from a setter only when the incoming value differs from the stored one.
' Every model also implements IExtensibleDataObject, so elements these classes do not declare are
' held in ExtensionData and written back when the same object is serialized again.
Namespace RenreNo.NikSMS
    
    ''' <summary>
    ''' Credential pair: Username has no explicit Order, so it is written before Password (Order 1).
    ''' Because EmitDefaultValue is false, either member is left out of the message entirely when it
    ''' is Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="AuthenticationModel", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class AuthenticationModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' NonSerialized keeps the unknown-element store out of binary serialization; only the data
        ''' contract serializer fills and reads it, through ExtensionData.
        ''' </summary>
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' OptionalField lets binary deserialization of a payload without this field succeed,
        ''' leaving it Nothing.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private UsernameField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private PasswordField As String
        
        ''' <summary>
        ''' Hidden from property grids. On read, the data contract serializer stores any
        ''' unrecognized elements here and writes them out again on the next write, so a round trip
        ''' keeps fields this class does not declare.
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
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false)>  _
        Public Property Username() As String
            Get
                Return Me.UsernameField
            End Get
            Set
                ' This tests reference identity, not string equality. A different String instance
                ' with the same text is still stored and still raises PropertyChanged; only the
                ' very same instance is ignored.
                If (Object.ReferenceEquals(Me.UsernameField, value) <> true) Then
                    Me.UsernameField = value
                    ' Raised after the field is updated, so a handler that reads Username sees the
                    ' new value.
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1124))
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property Password() As String
            Get
                Return Me.PasswordField
            End Get
            Set
                If (Object.ReferenceEquals(Me.PasswordField, value) <> true) Then
                    Me.PasswordField = value
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1141))
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so only this class and derived classes can raise the event.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent with no handlers attached does nothing, so the setters need no Nothing
            ' check. Handlers run synchronously on the setter's thread.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Group send request. Members are written in order: SenderNumber (no explicit Order, so it
    ''' sorts first), then Numbers, SendOn, SendType, YourMessageId and Message at Orders 1 to 5.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GroupSmsModel", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class GroupSmsModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SenderNumberField As String
        
        ''' <summary>
        ''' Recipients are held as ArrayOfString, so each number is written as a string item inside
        ''' one Numbers element.
        ''' </summary>
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumbersField As ArrayOfString
        
        ''' <summary>
        ''' The value-type fields have no OptionalField marker and back IsRequired members, so an
        ''' incoming payload missing SendOn or SendType fails to deserialize.
        ''' </summary>
        Private SendOnField As Date
        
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
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1158))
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
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1183))
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' IsRequired with the default EmitDefaultValue means SendOn is always written. An instance
        ''' whose SendOn was never set sends Date.MinValue rather than omitting the element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2, IsRequired:=true)>  _
        Public Property SendOn() As Date
            Get
                Return Me.SendOnField
            End Get
            Set
                ' Date.Equals compares ticks and ignores Kind. Assigning a value with the same
                ' ticks but a different Kind therefore counts as equal: it is not stored and no
                ' event is raised.
                If (Me.SendOnField.Equals(value) <> true) Then
                    Me.SendOnField = value
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1198))
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Required enum member; if SendType is never assigned, it is sent as the enum's zero
        ''' value.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3, IsRequired:=true)>  _
        Public Property SendType() As OperatorSmsSendType
            Get
                Return Me.SendTypeField
            End Get
            Set
                If (Me.SendTypeField.Equals(value) <> true) Then
                    Me.SendTypeField = value
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1211))
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Omitted only when Nothing. An empty ArrayOfLong is not the default value, so it is still
        ''' written as an empty element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Property YourMessageId() As ArrayOfLong
            Get
                Return Me.YourMessageIdField
            End Get
            Set
                If (Object.ReferenceEquals(Me.YourMessageIdField, value) <> true) Then
                    Me.YourMessageIdField = value
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1228))
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Last member in order; setting Message to Nothing drops its element from the request.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
        Public Property Message() As String
            Get
                Return Me.MessageField
            End Get
            Set
                If (Object.ReferenceEquals(Me.MessageField, value) <> true) Then
                    Me.MessageField = value
                    ' The argument here differs from the pattern shared by this class's other
                    ' setters, so a handler matching on property names must allow for it.
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(419))
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' A List(Of String) that adds no members; the attribute only names the collection and its
    ''' items for serialization, so ordinary List calls such as Add work directly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.CollectionDataContractAttribute(Name:="ArrayOfString", [Namespace]:="http://tempuri.org/", ItemName:="string"),  _
     System.SerializableAttribute()>  _
    Public Class ArrayOfString
        Inherits System.Collections.Generic.List(Of String)
    End Class
    
    ''' <summary>
    ''' Same arrangement as ArrayOfString, but each Long is written as an item named long.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.CollectionDataContractAttribute(Name:="ArrayOfLong", [Namespace]:="http://tempuri.org/", ItemName:="long"),  _
     System.SerializableAttribute()>  _
    Public Class ArrayOfLong
        Inherits System.Collections.Generic.List(Of Long)
    End Class
    
    ''' <summary>
    ''' Reply model. Status is required and has no explicit Order, so it is read first. Id,
    ''' WarningMessage and NikIds follow; each may be absent, and an absent one stays Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="ReturnSmsResult", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class ReturnSmsResult
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        ''' <summary>
        ''' No OptionalField marker, because Status is a required value-type member.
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
        
        <System.Runtime.Serialization.DataMemberAttribute(IsRequired:=true)>  _
        Public Property Status() As SmsReturn
            Get
                Return Me.StatusField
            End Get
            Set
                ' Enum Equals compares underlying values, so reassigning the current status raises
                ' no event.
                If (Me.StatusField.Equals(value) <> true) Then
                    Me.StatusField = value
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(321))
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public Property Id() As String
            Get
                Return Me.IdField
            End Get
            Set
                If (Object.ReferenceEquals(Me.IdField, value) <> true) Then
                    Me.IdField = value
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1255))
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
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1260))
                End If
            End Set
        End Property
        
        ''' <summary>
        ''' Read the Long ids only after checking for Nothing, since an absent element leaves this
        ''' property unset.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Property NikIds() As ArrayOfLong
            Get
                Return Me.NikIdsField
            End Get
            Set
                If (Object.ReferenceEquals(Me.NikIdsField, value) <> true) Then
                    Me.NikIdsField = value
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1289))
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Same synchronous, no-handler-safe raise as in the other models.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Matches GroupSmsModel in its first five members and their order. Message is replaced by a
    ''' required Integer MessagePatternId at Order 5, so a pattern send carries no free-text
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Name:="GroupSmsWithPatternModel", [Namespace]:="http://tempuri.org/"),  _
     System.SerializableAttribute()>  _
    Public Class GroupSmsWithPatternModel
        Inherits Object
        Implements System.Runtime.Serialization.IExtensibleDataObject, System.ComponentModel.INotifyPropertyChanged
        
        <System.NonSerializedAttribute()>  _
        Private extensionDataField As System.Runtime.Serialization.ExtensionDataObject
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private SenderNumberField As String
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private NumbersField As ArrayOfString
        
        Private SendOnField As Date
        
        Private SendTypeField As OperatorSmsSendType
        
        <System.Runtime.Serialization.OptionalFieldAttribute()>  _
        Private YourMessageIdField As ArrayOfLong
        
        ''' <summary>
        ''' Integer backing field for an IsRequired member, so it is always written, as 0 if never
        ''' set.
        ''' </summary>
        Private MessagePatternIdField As Integer
        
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
                    ' The setters shared with GroupSmsModel pass the same property-change
                    ' arguments as their counterparts there, so one handler can serve both
                    ' classes.
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1158))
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
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1183))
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
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1198))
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
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1211))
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
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1228))
                End If
            End Set
        End Property
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=5, IsRequired:=true)>  _
        Public Property MessagePatternId() As Integer
            Get
                Return Me.MessagePatternIdField
            End Get
            Set
                ' Setting the current pattern id again does nothing; any other value, including 0,
                ' replaces it and raises PropertyChanged.
                If (Me.MessagePatternIdField.Equals(value) <> true) Then
                    Me.MessagePatternIdField = value
                    Me.RaisePropertyChanged(A.c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(1302))
                End If
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The sender passed to handlers is this instance, and the event fires before the
            ' setter returns.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
