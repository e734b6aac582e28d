' Gives a client access to a SOAP messaging service: a proxy class that forwards SMS sending,
' price, credit, delivery-status and inbox calls over a WCF channel, plus one response message
' type and a base class for returned records. Most proxy methods pass their arguments straight to
' MyBase.Channel and return the result unchanged. SendSms and GetMultiDelivery are each exposed
' twice. The advanced form takes and returns whole message-contract objects. The simpler overload
' builds the request, calls the advanced form through the SendSoap interface, and unpacks the
' response. No method catches exceptions, so any channel or service failure reaches the caller.
Option Strict On
Option Explicit On


Namespace LanriFen.Razpayamak
    
    ''' <summary>
    ''' Response contract for GetMultiDelivery. IsWrapped:=true with WrapperName means the result
    ''' element is read from inside a wrapper element of that name, so the wrapper name and
    ''' namespace must match what the service sends.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(WrapperNamespace:="http://tempuri.org/", WrapperName:="GetMultiDeliveryResponse", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetMultiDeliveryResponse
        
        ''' <summary>
        ''' Order 0 makes this the first and only body member. DataType base64Binary makes the bytes
        ''' travel as base64 text, which the serializer decodes back into this array.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public GetMultiDeliveryResult() As Byte
        
        ''' <summary>
        ''' Parameterless constructor for the serializer. GetMultiDeliveryResult stays Nothing until
        ''' a message is read into it.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the caller's array reference itself. Arrays are reference types, so later changes
        ''' to that array show through here.
        ''' </summary>
        Public Sub New(ByVal GetMultiDeliveryResult() As Byte)
            MyBase.New
            Me.GetMultiDeliveryResult = GetMultiDeliveryResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Base for records the service returns. The XmlInclude of MessagesBL lets XmlSerializer
    ''' recognise and write that derived type wherever BaseBL is declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://tempuri.org/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(MessagesBL))>  _
    Public Class BaseBL
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Derived classes call this with the changed property's name. Handlers run synchronously
        ''' on the calling thread, and RaiseEvent does nothing when no handler is attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Proxy over the SendSoap contract. ClientBase supplies the channel, the endpoint setup and
    ''' the Open, Close and Abort lifetime, so an instance holds its channel until it is closed or
    ''' aborted.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class SendSoapClient
        Inherits System.ServiceModel.ClientBase(Of LanriFen.Razpayamak.SendSoap)
        Implements LanriFen.Razpayamak.SendSoap
        
        ''' <summary>
        ''' Takes the endpoint for SendSoap from the application configuration file.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint element from configuration.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the binding of the named configuration endpoint but sends to remoteAddress instead
        ''' of the configured address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code, with no configuration lookup.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' A plain pass-through. The string array comes back exactly as the service returns it.
        ''' </summary>
        Public Function SendSimpleSMS(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean) As String() Implements LanriFen.Razpayamak.SendSoap.SendSimpleSMS
            Return MyBase.Channel.SendSimpleSMS(username, password, [to], from, text, isflash)
        End Function
        
        Public Function SendSimpleSMS2(ByVal username As String, ByVal password As String, ByVal [to] As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean) As String Implements LanriFen.Razpayamak.SendSoap.SendSimpleSMS2
            Return MyBase.Channel.SendSimpleSMS2(username, password, [to], from, text, isflash)
        End Function
        
        ''' <summary>
        ''' Advanced form that takes the whole request contract. EditorBrowsable Advanced hides it
        ''' from normal IntelliSense, so the unpacked overload below is the usual entry point.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendSms(ByVal request As LanriFen.Razpayamak.SendSmsRequest) As LanriFen.Razpayamak.SendSmsResponse Implements LanriFen.Razpayamak.SendSoap.SendSms
            Return MyBase.Channel.SendSms(request)
        End Function
        
        ''' <summary>
        ''' Copies each argument into a SendSmsRequest, sends it, and then overwrites recId and
        ''' status through ByRef with the arrays from the response. After the call, the caller's
        ''' variables refer to the service's arrays. The Integer return value is SendSmsResult.
        ''' </summary>
        Public Function SendSms(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean, ByVal udh As String, ByRef recId() As Long, ByRef status() As Byte) As Integer
            Dim inValue As LanriFen.Razpayamak.SendSmsRequest = New LanriFen.Razpayamak.SendSmsRequest()
            inValue.username = username
            inValue.password = password
            inValue.to = [to]
            inValue.from = from
            inValue.text = text
            inValue.isflash = isflash
            inValue.udh = udh
            ' The incoming recId and status arrays are sent in the request as well as received
            ' back.
            inValue.recId = recId
            inValue.status = status
            ' The cast routes the call through the SendSoap interface, which reaches the
            ' request-taking implementation above and not this overload.
            Dim retVal As LanriFen.Razpayamak.SendSmsResponse = CType(Me,LanriFen.Razpayamak.SendSoap).SendSms(inValue)
            recId = retVal.recId
            status = retVal.status
            Return retVal.SendSmsResult
        End Function
        
        Public Function SendWithDomain(ByVal username As String, ByVal password As String, ByVal [to] As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean, ByVal domainName As String) As String Implements LanriFen.Razpayamak.SendSoap.SendWithDomain
            Return MyBase.Channel.SendWithDomain(username, password, [to], from, text, isflash, domainName)
        End Function
        
        ''' <summary>
        ''' Both counts and the text are passed through as given. The service computes the price and
        ''' returns it as a Double.
        ''' </summary>
        Public Function GetSmsPrice(ByVal username As String, ByVal password As String, ByVal irancellCount As Integer, ByVal mtnCount As Integer, ByVal from As String, ByVal text As String) As Double Implements LanriFen.Razpayamak.SendSoap.GetSmsPrice
            Return MyBase.Channel.GetSmsPrice(username, password, irancellCount, mtnCount, from, text)
        End Function
        
        Public Function GetCredit(ByVal username As String, ByVal password As String) As Double Implements LanriFen.Razpayamak.SendSoap.GetCredit
            Return MyBase.Channel.GetCredit(username, password)
        End Function
        
        ''' <summary>
        ''' The Long and String id forms, here and in GetDelivery2, go to separate service
        ''' operations. The service decides what the Integer code means.
        ''' </summary>
        Public Function GetDelivery(ByVal recId As Long) As Integer Implements LanriFen.Razpayamak.SendSoap.GetDelivery
            Return MyBase.Channel.GetDelivery(recId)
        End Function
        
        Public Function GetDelivery2(ByVal recId As String) As Integer Implements LanriFen.Razpayamak.SendSoap.GetDelivery2
            Return MyBase.Channel.GetDelivery2(recId)
        End Function
        
        ''' <summary>
        ''' Implements the interface member GetMultiDelivery under a different name in the class.
        ''' This leaves the name GetMultiDelivery free for the string-taking overload below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Razpayamak_SendSoap_GetMultiDelivery(ByVal request As LanriFen.Razpayamak.GetMultiDeliveryRequest) As LanriFen.Razpayamak.GetMultiDeliveryResponse Implements LanriFen.Razpayamak.SendSoap.GetMultiDelivery
            Return MyBase.Channel.GetMultiDelivery(request)
        End Function
        
        ''' <summary>
        ''' Wraps recId in a request and calls the interface method through the cast. Inside the
        ''' class, the cast is the only way to reach that method by the name GetMultiDelivery. Only
        ''' the byte array from the response is returned.
        ''' </summary>
        Public Function GetMultiDelivery(ByVal recId As String) As Byte()
            Dim inValue As LanriFen.Razpayamak.GetMultiDeliveryRequest = New LanriFen.Razpayamak.GetMultiDeliveryRequest()
            inValue.recId = recId
            Dim retVal As LanriFen.Razpayamak.GetMultiDeliveryResponse = CType(Me,LanriFen.Razpayamak.SendSoap).GetMultiDelivery(inValue)
            Return retVal.GetMultiDeliveryResult
        End Function
        
        Public Function GetMultiDelivery2(ByVal recId As String) As String() Implements LanriFen.Razpayamak.SendSoap.GetMultiDelivery2
            Return MyBase.Channel.GetMultiDelivery2(recId)
        End Function
        
        ''' <summary>
        ''' Batch lookup. The ids and credentials go to the service in one call, and its Integer
        ''' array is returned unchanged.
        ''' </summary>
        Public Function GetDeliveries(ByVal recIds() As Long, ByVal username As String, ByVal password As String) As Integer() Implements LanriFen.Razpayamak.SendSoap.GetDeliveries
            Return MyBase.Channel.GetDeliveries(recIds, username, password)
        End Function
        
        Public Function GetDeliveries2(ByVal recId As String) As Integer Implements LanriFen.Razpayamak.SendSoap.GetDeliveries2
            Return MyBase.Channel.GetDeliveries2(recId)
        End Function
        
        Public Function GetDeliveries3(ByVal recId() As String, ByVal username As String, ByVal password As String) As Integer() Implements LanriFen.Razpayamak.SendSoap.GetDeliveries3
            Return MyBase.Channel.GetDeliveries3(recId, username, password)
        End Function
        
        Public Function GetInboxCount(ByVal username As String, ByVal password As String, ByVal isRead As Boolean) As Integer Implements LanriFen.Razpayamak.SendSoap.GetInboxCount
            Return MyBase.Channel.GetInboxCount(username, password, isRead)
        End Function
        
        ''' <summary>
        ''' location, from, index and count are passed without any checks here. The service alone
        ''' decides the paging and the contents of the MessagesBL array.
        ''' </summary>
        Public Function getMessages(ByVal username As String, ByVal password As String, ByVal location As Integer, ByVal from As String, ByVal index As Integer, ByVal count As Integer) As LanriFen.Razpayamak.MessagesBL() Implements LanriFen.Razpayamak.SendSoap.getMessages
            Return MyBase.Channel.getMessages(username, password, location, from, index, count)
        End Function
    End Class
    
End Namespace
