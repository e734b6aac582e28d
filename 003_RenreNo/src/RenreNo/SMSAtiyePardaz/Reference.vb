' Provides the data types and the WCF client for a SOAP SMS API whose types share one SOAP-encoded
' namespace. MultipleSendResult, DeliveryResult, ReceiveResult and SendResult only hold strings:
' each property setter stores the value and then raises PropertyChanged with that property's own
' name. SMSAPIPortTypeClient exposes each operation twice, as a blocking method and as an Async
' method that returns a Task, and both forms simply forward their arguments to the ClientBase
' channel. Every operation takes organization, username and password as its first three arguments,
' and the client neither checks nor converts any result.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace RenreNo.SMSAtiyePardaz
    
    ''' <summary>
    ''' Result item that SendMultiple and SendMultipleAsync return in arrays. It carries only an ID
    ''' string and raises PropertyChanged when that ID is set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:SMSAPIwsdl")>  _
    Public Class MultipleSendResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field for ID. Code should change it only through the property, so that every
        ''' change is announced.
        ''' </summary>
        Private idField As String
        
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                ' The value is stored before the event is raised, so a handler that reads ID sees
                ' the new value. The event fires on every set, even when the value is unchanged.
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property
        
        ''' <summary>
        ''' The property setters in this class are the only code that raises this event.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Raises PropertyChanged with this instance as the sender. RaiseEvent does nothing when no
        ''' handler is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Entry type returned by getStatuses and getStatuses_OriginalID and their Async forms. ID,
    ''' CheckID and Status are all strings, so any numeric meaning is for the caller to parse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:SMSAPIwsdl")>  _
    Public Class DeliveryResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private idField As String
        
        Private checkIDField As String
        
        Private statusField As String
        
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property
        
        Public Property CheckID() As String
            Get
                Return Me.checkIDField
            End Get
            Set
                Me.checkIDField = value
                ' The literal must match the property name, because listeners use it to tell which
                ' value changed. Renaming CheckID means changing this string too.
                Me.RaisePropertyChanged("CheckID")
            End Set
        End Property
        
        Public Property Status() As String
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
                ' Status is kept and announced as text exactly as the service returned it.
                Me.RaisePropertyChanged("Status")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Record type returned in arrays by ViewReceive and ViewReceiveAsync. All five fields are
    ''' strings as sent by the service, including Date, which is never parsed to a DateTime here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:SMSAPIwsdl")>  _
    Public Class ReceiveResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private idField As String
        
        Private fromField As String
        
        Private toField As String
        
        Private dateField As String
        
        Private bodyField As String
        
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property
        
        Public Property From() As String
            Get
                Return Me.fromField
            End Get
            Set
                Me.fromField = value
                Me.RaisePropertyChanged("From")
            End Set
        End Property
        
        ''' <summary>
        ''' To is a Visual Basic keyword, so the property name is bracketed, but the name raised in
        ''' the event is still the plain string "To".
        ''' </summary>
        Public Property [To]() As String
            Get
                Return Me.toField
            End Get
            Set
                Me.toField = value
                Me.RaisePropertyChanged("To")
            End Set
        End Property
        
        ''' <summary>
        ''' Date is also a keyword and is bracketed for the same reason. The value stays a string.
        ''' </summary>
        Public Property [Date]() As String
            Get
                Return Me.dateField
            End Get
            Set
                Me.dateField = value
                Me.RaisePropertyChanged("Date")
            End Set
        End Property
        
        Public Property Body() As String
            Get
                Return Me.bodyField
            End Get
            Set
                Me.bodyField = value
                Me.RaisePropertyChanged("Body")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Result item of Send and SendAsync: pairs an ID with the Mobile string it belongs to.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.SoapTypeAttribute([Namespace]:="urn:SMSAPIwsdl")>  _
    Public Class SendResult
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private idField As String
        
        Private mobileField As String
        
        Public Property ID() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("ID")
            End Set
        End Property
        
        Public Property Mobile() As String
            Get
                Return Me.mobileField
            End Get
            Set
                Me.mobileField = value
                Me.RaisePropertyChanged("Mobile")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' WCF client for SMSAPIPortType. It declares no fields of its own, and each method returns the
    ''' channel's result or Task as received.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SMSAPIPortTypeClient
        Inherits System.ServiceModel.ClientBase(Of RenreNo.SMSAtiyePardaz.SMSAPIPortType)
        Implements RenreNo.SMSAtiyePardaz.SMSAPIPortType
        
        ''' <summary>
        ''' Uses the configured endpoint for the SMSAPIPortType contract. ClientBase rejects this
        ''' when no endpoint, or more than one, is configured for the contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding from the named configuration entry but uses remoteAddress as the
        ''' address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client from an explicit binding and address, without reading any
        ''' configuration.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' srcNumbers, bodys, destNos and checkingMessageIds are sent as four separate arrays. The
        ''' client does not compare their lengths, so keeping them lined up is up to the caller.
        ''' </summary>
        Public Function SendMultiple(ByVal organization As String, ByVal username As String, ByVal password As String, ByVal srcNumbers() As String, ByVal bodys() As String, ByVal destNos() As String, ByVal checkingMessageIds() As Long) As RenreNo.SMSAtiyePardaz.MultipleSendResult() Implements RenreNo.SMSAtiyePardaz.SMSAPIPortType.SendMultiple
            Return MyBase.Channel.SendMultiple(organization, username, password, srcNumbers, bodys, destNos, checkingMessageIds)
        End Function
        
        ''' <summary>
        ''' Returns the channel's Task directly without awaiting it. The caller must await it to get
        ''' the MultipleSendResult array.
        ''' </summary>
        Public Function SendMultipleAsync(ByVal organization As String, ByVal username As String, ByVal password As String, ByVal srcNumbers() As String, ByVal bodys() As String, ByVal destNos() As String, ByVal checkingMessageIds() As Long) As System.Threading.Tasks.Task(Of RenreNo.SMSAtiyePardaz.MultipleSendResult()) Implements RenreNo.SMSAtiyePardaz.SMSAPIPortType.SendMultipleAsync
            Return MyBase.Channel.SendMultipleAsync(organization, username, password, srcNumbers, bodys, destNos, checkingMessageIds)
        End Function
        
        ''' <summary>
        ''' Sends one body from one srcNumber to every number in destNo, unlike SendMultiple, which
        ''' takes a source and body per message.
        ''' </summary>
        Public Function Send(ByVal organization As String, ByVal username As String, ByVal password As String, ByVal srcNumber As String, ByVal body As String, ByVal destNo() As String) As RenreNo.SMSAtiyePardaz.SendResult() Implements RenreNo.SMSAtiyePardaz.SMSAPIPortType.Send
            Return MyBase.Channel.Send(organization, username, password, srcNumber, body, destNo)
        End Function
        
        Public Function SendAsync(ByVal organization As String, ByVal username As String, ByVal password As String, ByVal srcNumber As String, ByVal body As String, ByVal destNo() As String) As System.Threading.Tasks.Task(Of RenreNo.SMSAtiyePardaz.SendResult()) Implements RenreNo.SMSAtiyePardaz.SMSAPIPortType.SendAsync
            Return MyBase.Channel.SendAsync(organization, username, password, srcNumber, body, destNo)
        End Function
        
        ''' <summary>
        ''' Passes number and id through as strings and returns the ReceiveResult array the service
        ''' sends back.
        ''' </summary>
        Public Function ViewReceive(ByVal organization As String, ByVal username As String, ByVal password As String, ByVal number As String, ByVal id As String) As RenreNo.SMSAtiyePardaz.ReceiveResult() Implements RenreNo.SMSAtiyePardaz.SMSAPIPortType.ViewReceive
            Return MyBase.Channel.ViewReceive(organization, username, password, number, id)
        End Function
        
        Public Function ViewReceiveAsync(ByVal organization As String, ByVal username As String, ByVal password As String, ByVal number As String, ByVal id As String) As System.Threading.Tasks.Task(Of RenreNo.SMSAtiyePardaz.ReceiveResult()) Implements RenreNo.SMSAtiyePardaz.SMSAPIPortType.ViewReceiveAsync
            Return MyBase.Channel.ViewReceiveAsync(organization, username, password, number, id)
        End Function
        
        ''' <summary>
        ''' Takes an array of Long ids as checkingIds. getStatuses_OriginalID below has the same
        ''' shape but sends its array under the name Ids.
        ''' </summary>
        Public Function getStatuses(ByVal organization As String, ByVal username As String, ByVal password As String, ByVal checkingIds() As Long) As RenreNo.SMSAtiyePardaz.DeliveryResult() Implements RenreNo.SMSAtiyePardaz.SMSAPIPortType.getStatuses
            Return MyBase.Channel.getStatuses(organization, username, password, checkingIds)
        End Function
        
        Public Function getStatusesAsync(ByVal organization As String, ByVal username As String, ByVal password As String, ByVal checkingIds() As Long) As System.Threading.Tasks.Task(Of RenreNo.SMSAtiyePardaz.DeliveryResult()) Implements RenreNo.SMSAtiyePardaz.SMSAPIPortType.getStatusesAsync
            Return MyBase.Channel.getStatusesAsync(organization, username, password, checkingIds)
        End Function
        
        ''' <summary>
        ''' Takes the same checkingIds shape as getStatuses but returns plain strings instead of
        ''' DeliveryResult objects.
        ''' </summary>
        Public Function Acknowledge(ByVal organization As String, ByVal username As String, ByVal password As String, ByVal checkingIds() As Long) As String() Implements RenreNo.SMSAtiyePardaz.SMSAPIPortType.Acknowledge
            Return MyBase.Channel.Acknowledge(organization, username, password, checkingIds)
        End Function
        
        Public Function AcknowledgeAsync(ByVal organization As String, ByVal username As String, ByVal password As String, ByVal checkingIds() As Long) As System.Threading.Tasks.Task(Of String()) Implements RenreNo.SMSAtiyePardaz.SMSAPIPortType.AcknowledgeAsync
            Return MyBase.Channel.AcknowledgeAsync(organization, username, password, checkingIds)
        End Function
        
        Public Function getStatuses_OriginalID(ByVal organization As String, ByVal username As String, ByVal password As String, ByVal Ids() As Long) As RenreNo.SMSAtiyePardaz.DeliveryResult() Implements RenreNo.SMSAtiyePardaz.SMSAPIPortType.getStatuses_OriginalID
            Return MyBase.Channel.getStatuses_OriginalID(organization, username, password, Ids)
        End Function
        
        Public Function getStatuses_OriginalIDAsync(ByVal organization As String, ByVal username As String, ByVal password As String, ByVal Ids() As Long) As System.Threading.Tasks.Task(Of RenreNo.SMSAtiyePardaz.DeliveryResult()) Implements RenreNo.SMSAtiyePardaz.SMSAPIPortType.getStatuses_OriginalIDAsync
            Return MyBase.Channel.getStatuses_OriginalIDAsync(organization, username, password, Ids)
        End Function
        
        ''' <summary>
        ''' Balance comes back as a String, not a number, so any numeric conversion is left to the
        ''' caller.
        ''' </summary>
        Public Function Balance(ByVal organization As String, ByVal username As String, ByVal password As String) As String Implements RenreNo.SMSAtiyePardaz.SMSAPIPortType.Balance
            Return MyBase.Channel.Balance(organization, username, password)
        End Function
        
        ''' <summary>
        ''' Async form of Balance. The Task is returned without being awaited.
        ''' </summary>
        Public Function BalanceAsync(ByVal organization As String, ByVal username As String, ByVal password As String) As System.Threading.Tasks.Task(Of String) Implements RenreNo.SMSAtiyePardaz.SMSAPIPortType.BalanceAsync
            Return MyBase.Channel.BalanceAsync(organization, username, password)
        End Function
    End Class
End Namespace
