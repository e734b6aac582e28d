' Wraps a SOAP SMS service behind one client class. SendSoapClient derives from ClientBase over
' the SendSoap contract and forwards every call to the channel the base class builds. Most methods
' pass their arguments straight through and return the reply unchanged. The plain-argument
' SendSms, SendSms2 and GetMultiDelivery overloads work differently: they pack their arguments
' into a request message object, call the interface member implemented on this same class, and
' then unpack the response object. SendSms2Response is one of those response messages, carrying
' the result and the values copied back into ByRef parameters.
Imports System.ServiceModel

Namespace RenreNo.NegareshPayamak
    
    ''' <summary>
    ''' Wrapped message contract: the four body members sit inside one SendSms2Response element and
    ''' are read in their Order, SendSms2Result first and filterId last. Wrapper name, namespace and
    ''' Order must match the reply the service sends.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendSms2Response", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SendSms2Response
        
        ''' <summary>
        ''' The operation's own Integer result, which the plain-argument SendSms2 overload returns
        ''' as its function value.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public SendSms2Result As Integer
        
        ''' <summary>
        ''' The plain-argument SendSms2 copies this array into the caller's ByRef recId, replacing
        ''' whatever the caller passed.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public recId() As Long
        
        ''' <summary>
        ''' The bytes travel as one base64Binary element, not one element per byte; the overload
        ''' copies them into the caller's ByRef status.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary"),  _
         System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public status() As Byte
        
        ''' <summary>
        ''' Copied into the caller's ByRef filterId once the call returns.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)>  _
        Public filterId As Integer
        
        ''' <summary>
        ''' Leaves every member at its default (0 or Nothing) so the object can be created empty and
        ''' filled from the reply.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Array parameters are stored by reference, so the instance and the caller share the same
        ''' recId and status arrays.
        ''' </summary>
        Public Sub New(ByVal SendSms2Result As Integer, ByVal recId() As Long, ByVal status() As Byte, ByVal filterId As Integer)
            MyBase.New
            Me.SendSms2Result = SendSms2Result
            Me.recId = recId
            Me.status = status
            Me.filterId = filterId
        End Sub
    End Class
    
    ''' <summary>
    ''' Proxy over the SendSoap contract: ClientBase creates the channel from configuration or from
    ''' a supplied binding, and each member delegates to MyBase.Channel. It follows the ClientBase
    ''' lifecycle, so after its channel faults the instance cannot be reused and a new client is
    ''' needed.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SendSoapClient
        Inherits System.ServiceModel.ClientBase(Of RenreNo.NegareshPayamak.SendSoap)
        Implements RenreNo.NegareshPayamak.SendSoap
        
        ''' <summary>
        ''' Reads the SendSoap endpoint from the application configuration; ClientBase throws if it
        ''' finds no matching endpoint or more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Binding and behaviors come from the named endpoint, but messages go to remoteAddress
        ''' instead of the configured address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration entry, because both the binding and the address are supplied in
        ''' code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Sends one text to an array of recipients and returns the service's string array;
        ''' SendSimpleSMS2 below is the single-recipient form and returns one String.
        ''' </summary>
        Public Function SendSimpleSMS(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean) As String() Implements SendSoap.SendSimpleSMS
            Return MyBase.Channel.SendSimpleSMS(username, password, [to], from, text, isflash)
        End Function
        
        Public Function SendSimpleSMS2(ByVal username As String, ByVal password As String, ByVal [to] As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean) As String Implements SendSoap.SendSimpleSMS2
            Return MyBase.Channel.SendSimpleSMS2(username, password, [to], from, text, isflash)
        End Function
        
        ''' <summary>
        ''' Message-level form of SendSms, hidden from IntelliSense. The plain-argument overload
        ''' reaches it through the SendSoap interface rather than through the channel directly.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendSms(ByVal request As RenreNo.NegareshPayamak.SendSmsRequest) As RenreNo.NegareshPayamak.SendSmsResponse Implements RenreNo.NegareshPayamak.SendSoap.SendSms
            Return MyBase.Channel.SendSms(request)
        End Function
        
        ''' <summary>
        ''' Builds a SendSmsRequest that includes the caller's current recId and status arrays, then
        ''' sends it. Afterwards it overwrites both ByRef arguments with the arrays from the
        ''' response. Example: a caller passing Nothing for both receives whatever arrays the reply
        ''' holds, and the function returns SendSmsResult.
        ''' </summary>
        Public Function SendSms(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean, ByVal udh As String, ByRef recId() As Long, ByRef status() As Byte) As Integer
            Dim inValue As RenreNo.NegareshPayamak.SendSmsRequest = New RenreNo.NegareshPayamak.SendSmsRequest()
            inValue.username = username
            inValue.password = password
            inValue.to = [to]
            inValue.from = from
            inValue.text = text
            inValue.isflash = isflash
            inValue.udh = udh
            inValue.recId = recId
            inValue.status = status
            ' Casting Me to SendSoap dispatches to the interface implementation above, the same
            ' path a caller holding only the interface would take.
            Dim retVal As RenreNo.NegareshPayamak.SendSmsResponse = CType(Me,RenreNo.NegareshPayamak.SendSoap).SendSms(inValue)
            recId = retVal.recId
            status = retVal.status
            Return retVal.SendSmsResult
        End Function
        
        Public Function SendWithDomain(ByVal username As String, ByVal password As String, ByVal [to] As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean, ByVal domainName As String) As String Implements SendSoap.SendWithDomain
            Return MyBase.Channel.SendWithDomain(username, password, [to], from, text, isflash, domainName)
        End Function
        
        Public Function GetSmsPrice(ByVal username As String, ByVal password As String, ByVal irancellCount As Integer, ByVal mtnCount As Integer, ByVal from As String, ByVal text As String) As Double Implements SendSoap.GetSmsPrice
            Return MyBase.Channel.GetSmsPrice(username, password, irancellCount, mtnCount, from, text)
        End Function
        
        Public Function GetCredit(ByVal username As String, ByVal password As String) As Double Implements SendSoap.GetCredit
            Return MyBase.Channel.GetCredit(username, password)
        End Function
        
        ''' <summary>
        ''' GetDelivery takes the id as a Long and GetDelivery2 takes it as a String; both return
        ''' the service's Integer unchanged.
        ''' </summary>
        Public Function GetDelivery(ByVal recId As Long) As Integer Implements SendSoap.GetDelivery
            Return MyBase.Channel.GetDelivery(recId)
        End Function
        
        Public Function GetDelivery2(ByVal recId As String) As Integer Implements SendSoap.GetDelivery2
            Return MyBase.Channel.GetDelivery2(recId)
        End Function
        
        ''' <summary>
        ''' The interface's GetMultiDelivery is implemented under this longer name, so on the class
        ''' the name GetMultiDelivery means the String overload below. Code holding a SendSoap
        ''' reference still lands here.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function NegareshPayamak_SendSoap_GetMultiDelivery(ByVal request As RenreNo.NegareshPayamak.GetMultiDeliveryRequest) As RenreNo.NegareshPayamak.GetMultiDeliveryResponse Implements RenreNo.NegareshPayamak.SendSoap.GetMultiDelivery
            Return MyBase.Channel.GetMultiDelivery(request)
        End Function
        
        ''' <summary>
        ''' Wraps recId in a GetMultiDeliveryRequest, sends it through the interface and returns
        ''' only the byte array from the response.
        ''' </summary>
        Public Function GetMultiDelivery(ByVal recId As String) As Byte()
            Dim inValue As RenreNo.NegareshPayamak.GetMultiDeliveryRequest = New RenreNo.NegareshPayamak.GetMultiDeliveryRequest()
            inValue.recId = recId
            Dim retVal As RenreNo.NegareshPayamak.GetMultiDeliveryResponse = CType(Me,RenreNo.NegareshPayamak.SendSoap).GetMultiDelivery(inValue)
            Return retVal.GetMultiDeliveryResult
        End Function
        
        Public Function GetMultiDelivery2(ByVal recId As String) As String() Implements SendSoap.GetMultiDelivery2
            Return MyBase.Channel.GetMultiDelivery2(recId)
        End Function
        
        ''' <summary>
        ''' GetDeliveries takes Long ids plus credentials, GetDeliveries3 takes String ids plus
        ''' credentials, and GetDeliveries2 takes one String id and returns a single Integer.
        ''' </summary>
        Public Function GetDeliveries(ByVal recIds() As Long, ByVal username As String, ByVal password As String) As Integer() Implements SendSoap.GetDeliveries
            Return MyBase.Channel.GetDeliveries(recIds, username, password)
        End Function
        
        Public Function GetDeliveries2(ByVal recId As String) As Integer Implements SendSoap.GetDeliveries2
            Return MyBase.Channel.GetDeliveries2(recId)
        End Function
        
        Public Function GetDeliveries3(ByVal recId() As String, ByVal username As String, ByVal password As String) As Integer() Implements SendSoap.GetDeliveries3
            Return MyBase.Channel.GetDeliveries3(recId, username, password)
        End Function
        
        Public Function GetInboxCount(ByVal username As String, ByVal password As String, ByVal isRead As Boolean) As Integer Implements SendSoap.GetInboxCount
            Return MyBase.Channel.GetInboxCount(username, password, isRead)
        End Function
        
        ''' <summary>
        ''' location, from, index and count are passed through as given; no paging or range checks
        ''' happen on this side.
        ''' </summary>
        Public Function getMessages(ByVal username As String, ByVal password As String, ByVal location As Integer, ByVal from As String, ByVal index As Integer, ByVal count As Integer) As RenreNo.NegareshPayamak.MessagesBL() Implements SendSoap.getMessages
            Return MyBase.Channel.getMessages(username, password, location, from, index, count)
        End Function
        
        ''' <summary>
        ''' SendByBaseNumber takes an array of text values, SendByBaseNumber2 takes one text with a
        ''' bodyId, and SendByBaseNumber3 takes one text with no bodyId.
        ''' </summary>
        Public Function SendByBaseNumber(ByVal username As String, ByVal password As String, ByVal text() As String, ByVal [to] As String, ByVal bodyId As Integer) As String Implements SendSoap.SendByBaseNumber
            Return MyBase.Channel.SendByBaseNumber(username, password, text, [to], bodyId)
        End Function
        
        Public Function SendByBaseNumber2(ByVal username As String, ByVal password As String, ByVal text As String, ByVal [to] As String, ByVal bodyId As Integer) As String Implements SendSoap.SendByBaseNumber2
            Return MyBase.Channel.SendByBaseNumber2(username, password, text, [to], bodyId)
        End Function
        
        Public Function SendByBaseNumber3(ByVal username As String, ByVal password As String, ByVal text As String, ByVal [to] As String) As String Implements SendSoap.SendByBaseNumber3
            Return MyBase.Channel.SendByBaseNumber3(username, password, text, [to])
        End Function
        
        ''' <summary>
        ''' Message-level form of SendSms2, reached by the plain-argument overload below through the
        ''' SendSoap interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendSms2(ByVal request As RenreNo.NegareshPayamak.SendSms2Request) As RenreNo.NegareshPayamak.SendSms2Response Implements RenreNo.NegareshPayamak.SendSoap.SendSms2
            Return MyBase.Channel.SendSms2(request)
        End Function
        
        ''' <summary>
        ''' Follows the same pack, send and unpack steps as SendSms, with filterId added. filterId
        ''' goes out in the request and, like recId and status, is replaced by the value in
        ''' SendSms2Response. The function returns SendSms2Result.
        ''' </summary>
        Public Function SendSms2(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean, ByVal udh As String, ByRef recId() As Long, ByRef status() As Byte, ByRef filterId As Integer) As Integer
            Dim inValue As RenreNo.NegareshPayamak.SendSms2Request = New RenreNo.NegareshPayamak.SendSms2Request()
            inValue.username = username
            inValue.password = password
            inValue.to = [to]
            inValue.from = from
            inValue.text = text
            inValue.isflash = isflash
            inValue.udh = udh
            inValue.recId = recId
            inValue.status = status
            inValue.filterId = filterId
            Dim retVal As RenreNo.NegareshPayamak.SendSms2Response = CType(Me,RenreNo.NegareshPayamak.SendSoap).SendSms2(inValue)
            ' These assignments run only after the call returns; if the call throws, the caller's
            ' ByRef variables keep their old values.
            recId = retVal.recId
            status = retVal.status
            filterId = retVal.filterId
            Return retVal.SendSms2Result
        End Function
    End Class
End Namespace
