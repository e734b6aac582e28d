' Holds the SOAP and data-contract types used to talk to two SMS web services. SmsQueueList is an
' XmlSerializer record of one queued message, returned by GetSmartSMSDetails. SmartSmsSoapClient
' is a WCF ClientBase proxy whose methods, synchronous or Task-based, hand their arguments
' straight to the channel for the SmartSmsSoap contract. In the Nornemex namespace,
' singleSMS_FULL_Request is a data contract that keeps unknown members for round trips, while
' singleSMSRequest is an unwrapped message contract whose only body part is a
' singleSMSRequestBody. None of these types checks its values; whatever is set is serialized as
' is.
Namespace RenreNo.FaraPayamak
''' <summary>
''' Serialized by XmlSerializer under the namespace given in XmlType; the Serializable attribute
''' also lets field-based formatters copy the nine backing fields directly, bypassing the setters
''' and their notifications.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"), _
 Global.System.SerializableAttribute(), _
 Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"), _
 Global.System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://tempuri.org/")> _
Public Class SmsQueueList
    Inherits Object
    Implements Global.System.ComponentModel.INotifyPropertyChanged

    Private idField As Long

    Private senderField As Integer

    Private bodyField As String

    Private receiverField As String

    Private insertDateField As Date

    ''' <summary>
    ''' The nullable fields hold Nothing until a value is assigned or deserialized; a plain Date or
    ''' Long could not express an absent value.
    ''' </summary>
    Private fetchDateField As Global.System.Nullable(Of Date)

    Private statusField As Byte

    Private recIDField As Global.System.Nullable(Of Long)

    Private deliveryStatusField As Global.System.Nullable(Of Integer)

    ''' <summary>
    ''' XmlSerializer writes and expects the elements in Order sequence 0 to 8; once one member
    ''' carries an Order every member must, so a new property needs its own number, such as 9.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlElementAttribute(Order:=0)> _
    Public Property ID() As Long
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Long)
            ' Unlike the Nornemex contracts, every setter here raises PropertyChanged even when the
            ' new value equals the old one.
            Me.idField = value
            Me.RaisePropertyChanged("ID")
        End Set
    End Property

    <Global.System.Xml.Serialization.XmlElementAttribute(Order:=1)> _
    Public Property Sender() As Integer
        Get
            Return Me.senderField
        End Get
        Set(ByVal value As Integer)
            Me.senderField = value
            Me.RaisePropertyChanged("Sender")
        End Set
    End Property

    <Global.System.Xml.Serialization.XmlElementAttribute(Order:=2)> _
    Public Property Body() As String
        Get
            Return Me.bodyField
        End Get
        Set(ByVal value As String)
            Me.bodyField = value
            Me.RaisePropertyChanged("Body")
        End Set
    End Property

    <Global.System.Xml.Serialization.XmlElementAttribute(Order:=3)> _
    Public Property Receiver() As String
        Get
            Return Me.receiverField
        End Get
        Set(ByVal value As String)
            Me.receiverField = value
            Me.RaisePropertyChanged("Receiver")
        End Set
    End Property

    <Global.System.Xml.Serialization.XmlElementAttribute(Order:=4)> _
    Public Property InsertDate() As Date
        Get
            Return Me.insertDateField
        End Get
        Set(ByVal value As Date)
            Me.insertDateField = value
            Me.RaisePropertyChanged("InsertDate")
        End Set
    End Property

    ''' <summary>
    ''' IsNullable makes a Nothing value go out as an empty element marked xsi:nil="true" instead of
    ''' being omitted, and reading one back yields Nothing.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=5)> _
    Public Property FetchDate() As Global.System.Nullable(Of Date)
        Get
            Return Me.fetchDateField
        End Get
        Set(ByVal value As Global.System.Nullable(Of Date))
            Me.fetchDateField = value
            Me.RaisePropertyChanged("FetchDate")
        End Set
    End Property

    ''' <summary>
    ''' Byte holds 0 to 255; an incoming value outside that range fails deserialization rather than
    ''' wrapping.
    ''' </summary>
    <Global.System.Xml.Serialization.XmlElementAttribute(Order:=6)> _
    Public Property Status() As Byte
        Get
            Return Me.statusField
        End Get
        Set(ByVal value As Byte)
            Me.statusField = value
            Me.RaisePropertyChanged("Status")
        End Set
    End Property

    <Global.System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=7)> _
    Public Property RecID() As Global.System.Nullable(Of Long)
        Get
            Return Me.recIDField
        End Get
        Set(ByVal value As Global.System.Nullable(Of Long))
            Me.recIDField = value
            Me.RaisePropertyChanged("RecID")
        End Set
    End Property

    <Global.System.Xml.Serialization.XmlElementAttribute(IsNullable:=True, Order:=8)> _
    Public Property DeliveryStatus() As Global.System.Nullable(Of Integer)
        Get
            Return Me.deliveryStatusField
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            Me.deliveryStatusField = value
            Me.RaisePropertyChanged("DeliveryStatus")
        End Set
    End Property

    ''' <summary>
    ''' Raised by every setter through RaisePropertyChanged with the property name as written in the
    ''' setter; renaming a property without changing that string leaves listeners watching the old
    ''' name.
    ''' </summary>
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Protected so derived types can report their own properties; RaiseEvent does nothing when no
    ''' handler is attached, so no null check is needed.
    ''' </summary>
    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class

''' <summary>
''' Each operation is a one-line forward to MyBase.Channel, the proxy ClientBase builds for
''' SmartSmsSoap, so faults and timeouts from the service surface as exceptions from these calls
''' unchanged. Closing or aborting the client is left to the caller.
''' </summary>
<Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")> _
Public Class SmartSmsSoapClient
    Inherits Global.System.ServiceModel.ClientBase(Of RenreNo.FaraPayamak.SmartSmsSoap)
    Implements RenreNo.FaraPayamak.SmartSmsSoap


    ''' <summary>
    ''' Takes binding and address from the application configuration for the SmartSmsSoap contract;
    ''' construction fails unless exactly one matching endpoint is found.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The name selects one endpoint element when the configuration holds more than one for this
    ''' contract.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String)
        MyBase.New(endpointConfigurationName)
    End Sub

    ''' <summary>
    ''' Keeps the named endpoint's binding but sends to remoteAddress instead of the configured
    ''' address.
    ''' </summary>
    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub

    Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As Global.System.ServiceModel.EndpointAddress)
        MyBase.New(endpointConfigurationName, remoteAddress)
    End Sub

    ''' <summary>
    ''' Needs no configuration file; binding and address come entirely from the caller.
    ''' </summary>
    Public Sub New(ByVal binding As Global.System.ServiceModel.Channels.Binding, ByVal remoteAddress As Global.System.ServiceModel.EndpointAddress)
        MyBase.New(binding, remoteAddress)
    End Sub

    ''' <summary>
    ''' All seven parameters are strings, so arguments passed in the wrong order still compile;
    ''' their order must match the contract.
    ''' </summary>
    Public Function SendSmartSMS(ByVal username As String, ByVal password As String, ByVal [to] As String, ByVal text As String, ByVal from As String, ByVal fromSupportOne As String, ByVal fromSupportTwo As String) As String Implements RenreNo.FaraPayamak.SmartSmsSoap.SendSmartSMS
        Return MyBase.Channel.SendSmartSMS(username, password, [to], text, from, fromSupportOne, fromSupportTwo)
    End Function

    ''' <summary>
    ''' Returns a Task; service faults appear when it is awaited.
    ''' </summary>
    Public Function SendSmartSMSAsync(ByVal username As String, ByVal password As String, ByVal [to] As String, ByVal text As String, ByVal from As String, ByVal fromSupportOne As String, ByVal fromSupportTwo As String) As Global.System.Threading.Tasks.Task(Of String) Implements RenreNo.FaraPayamak.SmartSmsSoap.SendSmartSMSAsync
        Return MyBase.Channel.SendSmartSMSAsync(username, password, [to], text, from, fromSupportOne, fromSupportTwo)
    End Function

    ''' <summary>
    ''' Takes parallel arrays of receivers and texts; the proxy passes them on without checking that
    ''' their lengths match.
    ''' </summary>
    Public Function SendMultipleSmartSMS(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal text() As String, ByVal from As String, ByVal fromSupportOne As String, ByVal fromSupportTwo As String) As Long() Implements RenreNo.FaraPayamak.SmartSmsSoap.SendMultipleSmartSMS
        Return MyBase.Channel.SendMultipleSmartSMS(username, password, [to], text, from, fromSupportOne, fromSupportTwo)
    End Function

    Public Function SendMultipleSmartSMSAsync(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal text() As String, ByVal from As String, ByVal fromSupportOne As String, ByVal fromSupportTwo As String) As Global.System.Threading.Tasks.Task(Of Long()) Implements RenreNo.FaraPayamak.SmartSmsSoap.SendMultipleSmartSMSAsync
        Return MyBase.Channel.SendMultipleSmartSMSAsync(username, password, [to], text, from, fromSupportOne, fromSupportTwo)
    End Function

    ''' <summary>
    ''' Takes an array of ids and returns one integer array; any pairing of results with ids is up
    ''' to the service, not this proxy.
    ''' </summary>
    Public Function GetSmartSMSDeliveries(ByVal Id() As Long, ByVal username As String, ByVal password As String) As Integer() Implements RenreNo.FaraPayamak.SmartSmsSoap.GetSmartSMSDeliveries
        Return MyBase.Channel.GetSmartSMSDeliveries(Id, username, password)
    End Function

    Public Function GetSmartSMSDeliveriesAsync(ByVal Id() As Long, ByVal username As String, ByVal password As String) As Global.System.Threading.Tasks.Task(Of Integer()) Implements RenreNo.FaraPayamak.SmartSmsSoap.GetSmartSMSDeliveriesAsync
        Return MyBase.Channel.GetSmartSMSDeliveriesAsync(Id, username, password)
    End Function

    ''' <summary>
    ''' The id comes last here, while GetSmartSMSDeliveries takes its id array first, so call sites
    ''' must follow each signature. The reply is deserialized into an SmsQueueList.
    ''' </summary>
    Public Function GetSmartSMSDetails(ByVal username As String, ByVal password As String, ByVal Id As Long) As RenreNo.FaraPayamak.SmsQueueList Implements RenreNo.FaraPayamak.SmartSmsSoap.GetSmartSMSDetails
        Return MyBase.Channel.GetSmartSMSDetails(username, password, Id)
    End Function

    Public Function GetSmartSMSDetailsAsync(ByVal username As String, ByVal password As String, ByVal Id As Long) As Global.System.Threading.Tasks.Task(Of RenreNo.FaraPayamak.SmsQueueList) Implements RenreNo.FaraPayamak.SmartSmsSoap.GetSmartSMSDetailsAsync
        Return MyBase.Channel.GetSmartSMSDetailsAsync(username, password, Id)
    End Function
End Class
End Namespace

Namespace RenreNo.Nornemex
''' <summary>
''' DataContractSerializer writes members with no Order first, alphabetically (PortalCode, then
''' Token), then Mobile through Flash by Order 2 to 7.
''' </summary>
<Global.System.Serializable(), _
 Global.System.Runtime.Serialization.DataContractAttribute([Namespace]:="Http://services.shahrenovin.com", Name:="singleSMS_FULL_Request"), _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"), _
 Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
Public Class singleSMS_FULL_Request
    Inherits Object
    Implements Global.System.Runtime.Serialization.IExtensibleDataObject, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' NonSerialized keeps unknown data out of field-based formatting; the data contract serializer
    ''' fills it through ExtensionData instead.
    ''' </summary>
    <Global.System.NonSerializedAttribute()> _
    Private extensionDataField As Global.System.Runtime.Serialization.ExtensionDataObject

    Private PortalCodeField As Integer

    ''' <summary>
    ''' OptionalField lets field-based formatters read older streams that lack this field without
    ''' throwing.
    ''' </summary>
    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private TokenField As String

    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private MobileField As String

    <Global.System.Runtime.Serialization.OptionalFieldAttribute()> _
    Private MessageField As String

    Private ServerTypeField As Integer

    Private ReferenceIDField As Long

    Private NoDeliveryField As Boolean

    Private FlashField As Boolean

    ''' <summary>
    ''' Holds members the serializer did not recognize so they are written back when the object is
    ''' sent again; Browsable(False) hides it from property grids.
    ''' </summary>
    <Global.System.ComponentModel.BrowsableAttribute(False)> _
    Public Property ExtensionData() As Global.System.Runtime.Serialization.ExtensionDataObject Implements Global.System.Runtime.Serialization.IExtensibleDataObject.ExtensionData
        Get
            Return Me.extensionDataField
        End Get
        Set(ByVal value As Global.System.Runtime.Serialization.ExtensionDataObject)
            Me.extensionDataField = value
        End Set
    End Property

    <Global.System.Runtime.Serialization.DataMemberAttribute(IsRequired:=True)> _
    Public Property PortalCode() As Integer
        Get
            Return Me.PortalCodeField
        End Get
        Set(ByVal value As Integer)
            ' Value types compare by value, so assigning the current value raises no
            ' PropertyChanged.
            If (Me.PortalCodeField.Equals(value) <> True) Then
                Me.PortalCodeField = value
                Me.RaisePropertyChanged("PortalCode")
            End If
        End Set
    End Property

    <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False)> _
    Public Property Token() As String
        Get
            Return Me.TokenField
        End Get
        Set(ByVal value As String)
            ' Strings compare by reference here: an equal string from another instance still
            ' raises PropertyChanged, while the same instance does not.
            If (Object.ReferenceEquals(Me.TokenField, value) <> True) Then
                Me.TokenField = value
                Me.RaisePropertyChanged("Token")
            End If
        End Set
    End Property

    ''' <summary>
    ''' EmitDefaultValue False leaves Mobile out of the message while it is Nothing; an empty string
    ''' is still written.
    ''' </summary>
    <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=2)> _
    Public Property Mobile() As String
        Get
            Return Me.MobileField
        End Get
        Set(ByVal value As String)
            If (Object.ReferenceEquals(Me.MobileField, value) <> True) Then
                Me.MobileField = value
                Me.RaisePropertyChanged("Mobile")
            End If
        End Set
    End Property

    <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=3)> _
    Public Property Message() As String
        Get
            Return Me.MessageField
        End Get
        Set(ByVal value As String)
            If (Object.ReferenceEquals(Me.MessageField, value) <> True) Then
                Me.MessageField = value
                Me.RaisePropertyChanged("Message")
            End If
        End Set
    End Property

    ''' <summary>
    ''' IsRequired makes deserialization fail when ServerType is missing from incoming XML, and the
    ''' member is always written, even as 0.
    ''' </summary>
    <Global.System.Runtime.Serialization.DataMemberAttribute(Order:=4, IsRequired:=True)> _
    Public Property ServerType() As Integer
        Get
            Return Me.ServerTypeField
        End Get
        Set(ByVal value As Integer)
            If (Me.ServerTypeField.Equals(value) <> True) Then
                Me.ServerTypeField = value
                Me.RaisePropertyChanged("ServerType")
            End If
        End Set
    End Property

    <Global.System.Runtime.Serialization.DataMemberAttribute(Order:=5, IsRequired:=True)> _
    Public Property ReferenceID() As Long
        Get
            Return Me.ReferenceIDField
        End Get
        Set(ByVal value As Long)
            If (Me.ReferenceIDField.Equals(value) <> True) Then
                Me.ReferenceIDField = value
                Me.RaisePropertyChanged("ReferenceID")
            End If
        End Set
    End Property

    <Global.System.Runtime.Serialization.DataMemberAttribute(Order:=6, IsRequired:=True)> _
    Public Property NoDelivery() As Boolean
        Get
            Return Me.NoDeliveryField
        End Get
        Set(ByVal value As Boolean)
            If (Me.NoDeliveryField.Equals(value) <> True) Then
                Me.NoDeliveryField = value
                Me.RaisePropertyChanged("NoDelivery")
            End If
        End Set
    End Property

    <Global.System.Runtime.Serialization.DataMemberAttribute(Order:=7, IsRequired:=True)> _
    Public Property Flash() As Boolean
        Get
            Return Me.FlashField
        End Get
        Set(ByVal value As Boolean)
            If (Me.FlashField.Equals(value) <> True) Then
                Me.FlashField = value
                Me.RaisePropertyChanged("Flash")
            End If
        End Set
    End Property

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Sub RaisePropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub
End Class
End Namespace

Namespace RenreNo.Nornemex
''' <summary>
''' IsWrapped False puts the body member directly in the SOAP body, with no wrapper element named
''' after this class.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced), _
 Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
 Global.System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
Public Class singleSMSRequest

    ''' <summary>
    ''' Appears in the SOAP body as an element named singleSMS in the service namespace.
    ''' </summary>
    <Global.System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="Http://services.shahrenovin.com", Name:="singleSMS", Order:=0)> _
    Public Body As RenreNo.Nornemex.singleSMSRequestBody

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Stores the reference given, so later changes to that body object show in this request.
    ''' </summary>
    Public Sub New(ByVal Body As RenreNo.Nornemex.singleSMSRequestBody)
        MyBase.New()
        Me.Body = Body
    End Sub
End Class
End Namespace

Namespace RenreNo.Nornemex
''' <summary>
''' Plain public fields with no change notification, written in Order 0 to 5.
''' </summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced), _
 Global.System.Diagnostics.DebuggerStepThroughAttribute(), _
 Global.System.Runtime.Serialization.DataContractAttribute([Namespace]:="Http://services.shahrenovin.com")> _
Public Class singleSMSRequestBody

    ''' <summary>
    ''' Without EmitDefaultValue, 0 is still written, unlike the string fields, which are left out
    ''' when Nothing.
    ''' </summary>
    <Global.System.Runtime.Serialization.DataMemberAttribute(Order:=0)> _
    Public PortalCode As Integer

    <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)> _
    Public UserName As String

    <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=2)> _
    Public PassWord As String

    <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=3)> _
    Public Mobile As String

    <Global.System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=4)> _
    Public Message As String

    <Global.System.Runtime.Serialization.DataMemberAttribute(Order:=5)> _
    Public ServerType As Integer

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Assigns all six fields without checking them, so any string passed as Nothing is simply left
    ''' out when serialized.
    ''' </summary>
    Public Sub New(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobile As String, ByVal Message As String, ByVal ServerType As Integer)
        MyBase.New()
        Me.PortalCode = PortalCode
        Me.UserName = UserName
        Me.PassWord = PassWord
        Me.Mobile = Mobile
        Me.Message = Message
        Me.ServerType = ServerType
    End Sub
End Class
End Namespace
