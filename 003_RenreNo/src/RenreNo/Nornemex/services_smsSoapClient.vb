' Client proxy for a second SMS SOAP service, covering sending a single message, sending a fully
' described message, checking account status, reading the inbox, querying delivery status,
' generating one-time codes and fetching reference numbers. Each operation appears twice: a
' message-contract method that implements the service interface and forwards to the base class
' channel, and a convenience overload that builds the request and body from plain arguments, calls
' through the interface and returns only the result field. Constructors choose the endpoint
' configuration, address or binding that the channel uses.
Option Strict On
Option Explicit On


Namespace RenreNo.Nornemex
    
    ''' <summary>
    ''' Inherits channel creation, opening and closing from ClientBase, so an instance should be
    ''' closed or aborted after use like any WCF client.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class services_smsSoapClient
        Inherits System.ServiceModel.ClientBase(Of RenreNo.Nornemex.services_smsSoap)
        Implements RenreNo.Nornemex.services_smsSoap
        
        ''' <summary>
        ''' Uses the single client endpoint declared for this contract in the application
        ''' configuration.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects a named endpoint from configuration, needed when several endpoints share this
        ''' contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Takes the binding and settings from the named endpoint but sends to the given address
        ''' string instead of the configured one.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client entirely in code, with no configuration file entry needed.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Sends the full request message over the channel and returns the full response; the
        ''' convenience overloads below route through this method.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function singleSMS(ByVal request As RenreNo.Nornemex.singleSMSRequest) As RenreNo.Nornemex.singleSMSResponse Implements RenreNo.Nornemex.services_smsSoap.singleSMS
            Return MyBase.Channel.singleSMS(request)
        End Function
        
        ''' <summary>
        ''' Fills a fresh request body with the six arguments and returns just the numeric result
        ''' from the reply.
        ''' </summary>
        Public Function singleSMS(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobile As String, ByVal Message As String, ByVal ServerType As Integer) As Long
            Dim inValue As RenreNo.Nornemex.singleSMSRequest = New RenreNo.Nornemex.singleSMSRequest()
            inValue.Body = New RenreNo.Nornemex.singleSMSRequestBody()
            inValue.Body.PortalCode = PortalCode
            inValue.Body.UserName = UserName
            inValue.Body.PassWord = PassWord
            inValue.Body.Mobile = Mobile
            inValue.Body.Message = Message
            inValue.Body.ServerType = ServerType
            ' The cast makes the call dispatch to the interface implementation above, which
            ' reaches the channel instead of recursing into this overload.
            Dim retVal As RenreNo.Nornemex.singleSMSResponse = CType(Me,RenreNo.Nornemex.services_smsSoap).singleSMS(inValue)
            ' Reads the result from the response body; a reply deserialized with no Body would
            ' throw a NullReferenceException here.
            Return retVal.Body.singleSMSResult
        End Function
        
        ''' <summary>
        ''' Implements the interface's singleSMS_FULL under a different public name, leaving
        ''' singleSMS_FULL free for the overload that takes a single request object.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Nornemex_services_smsSoap_singleSMS_FULL(ByVal request As RenreNo.Nornemex.singleSMS_FULLRequest) As RenreNo.Nornemex.singleSMS_FULLResponse Implements RenreNo.Nornemex.services_smsSoap.singleSMS_FULL
            Return MyBase.Channel.singleSMS_FULL(request)
        End Function
        
        ''' <summary>
        ''' Wraps one request object in a body and returns the string result; the interface cast
        ''' reaches the renamed method.
        ''' </summary>
        Public Function singleSMS_FULL(ByVal req As RenreNo.Nornemex.singleSMS_FULL_Request) As String
            Dim inValue As RenreNo.Nornemex.singleSMS_FULLRequest = New RenreNo.Nornemex.singleSMS_FULLRequest()
            inValue.Body = New RenreNo.Nornemex.singleSMS_FULLRequestBody()
            inValue.Body.req = req
            Dim retVal As RenreNo.Nornemex.singleSMS_FULLResponse = CType(Me,RenreNo.Nornemex.services_smsSoap).singleSMS_FULL(inValue)
            Return retVal.Body.singleSMS_FULLResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getStatus(ByVal request As RenreNo.Nornemex.getStatusRequest) As RenreNo.Nornemex.getStatusResponse Implements RenreNo.Nornemex.services_smsSoap.getStatus
            Return MyBase.Channel.getStatus(request)
        End Function
        
        ''' <summary>
        ''' Same build-call-unwrap sequence as singleSMS, with returnType passed through unchanged
        ''' and a Long result.
        ''' </summary>
        Public Function getStatus(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal returnType As Integer) As Long
            Dim inValue As RenreNo.Nornemex.getStatusRequest = New RenreNo.Nornemex.getStatusRequest()
            inValue.Body = New RenreNo.Nornemex.getStatusRequestBody()
            inValue.Body.PortalCode = PortalCode
            inValue.Body.UserName = UserName
            inValue.Body.PassWord = PassWord
            inValue.Body.returnType = returnType
            Dim retVal As RenreNo.Nornemex.getStatusResponse = CType(Me,RenreNo.Nornemex.services_smsSoap).getStatus(inValue)
            Return retVal.Body.getStatusResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getInbox(ByVal request As RenreNo.Nornemex.getInboxRequest) As RenreNo.Nornemex.getInboxResponse Implements RenreNo.Nornemex.services_smsSoap.getInbox
            Return MyBase.Channel.getInbox(request)
        End Function
        
        ''' <summary>
        ''' Passes lastItems, indexID and resultCode through unchanged and returns the inbox result
        ''' as a single string.
        ''' </summary>
        Public Function getInbox(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal lastItems As Integer, ByVal indexID As Long, ByVal resultCode As Integer) As String
            Dim inValue As RenreNo.Nornemex.getInboxRequest = New RenreNo.Nornemex.getInboxRequest()
            inValue.Body = New RenreNo.Nornemex.getInboxRequestBody()
            inValue.Body.PortalCode = PortalCode
            inValue.Body.UserName = UserName
            inValue.Body.PassWord = PassWord
            inValue.Body.lastItems = lastItems
            inValue.Body.indexID = indexID
            inValue.Body.resultCode = resultCode
            Dim retVal As RenreNo.Nornemex.getInboxResponse = CType(Me,RenreNo.Nornemex.services_smsSoap).getInbox(inValue)
            Return retVal.Body.getInboxResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getDeliveryStatus(ByVal request As RenreNo.Nornemex.getDeliveryStatusRequest) As RenreNo.Nornemex.getDeliveryStatusResponse Implements RenreNo.Nornemex.services_smsSoap.getDeliveryStatus
            Return MyBase.Channel.getDeliveryStatus(request)
        End Function
        
        ''' <summary>
        ''' Sends both localID and cpID and returns the status as an Integer.
        ''' </summary>
        Public Function getDeliveryStatus(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal localID As Long, ByVal cpID As Long) As Integer
            Dim inValue As RenreNo.Nornemex.getDeliveryStatusRequest = New RenreNo.Nornemex.getDeliveryStatusRequest()
            inValue.Body = New RenreNo.Nornemex.getDeliveryStatusRequestBody()
            inValue.Body.PortalCode = PortalCode
            inValue.Body.UserName = UserName
            inValue.Body.PassWord = PassWord
            inValue.Body.localID = localID
            inValue.Body.cpID = cpID
            Dim retVal As RenreNo.Nornemex.getDeliveryStatusResponse = CType(Me,RenreNo.Nornemex.services_smsSoap).getDeliveryStatus(inValue)
            Return retVal.Body.getDeliveryStatusResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function OTPGenerate(ByVal request As RenreNo.Nornemex.OTPGenerateRequest) As RenreNo.Nornemex.OTPGenerateResponse Implements RenreNo.Nornemex.services_smsSoap.OTPGenerate
            Return MyBase.Channel.OTPGenerate(request)
        End Function
        
        ''' <summary>
        ''' Sends mobile, key and server type along with the credentials and returns the service's
        ''' string result.
        ''' </summary>
        Public Function OTPGenerate(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobile As String, ByVal Key As String, ByVal ServerType As Integer) As String
            Dim inValue As RenreNo.Nornemex.OTPGenerateRequest = New RenreNo.Nornemex.OTPGenerateRequest()
            inValue.Body = New RenreNo.Nornemex.OTPGenerateRequestBody()
            inValue.Body.PortalCode = PortalCode
            inValue.Body.UserName = UserName
            inValue.Body.PassWord = PassWord
            inValue.Body.Mobile = Mobile
            inValue.Body.Key = Key
            inValue.Body.ServerType = ServerType
            Dim retVal As RenreNo.Nornemex.OTPGenerateResponse = CType(Me,RenreNo.Nornemex.services_smsSoap).OTPGenerate(inValue)
            Return retVal.Body.OTPGenerateResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function getReferenceNumbers(ByVal request As RenreNo.Nornemex.getReferenceNumbersRequest) As RenreNo.Nornemex.getReferenceNumbersResponse Implements RenreNo.Nornemex.services_smsSoap.getReferenceNumbers
            Return MyBase.Channel.getReferenceNumbers(request)
        End Function
        
        ''' <summary>
        ''' Unlike the other operations it sends only the portal code and a token, with no user name
        ''' or password.
        ''' </summary>
        Public Function getReferenceNumbers(ByVal PortalCode As Integer, ByVal Token As String) As String
            Dim inValue As RenreNo.Nornemex.getReferenceNumbersRequest = New RenreNo.Nornemex.getReferenceNumbersRequest()
            inValue.Body = New RenreNo.Nornemex.getReferenceNumbersRequestBody()
            inValue.Body.PortalCode = PortalCode
            inValue.Body.Token = Token
            Dim retVal As RenreNo.Nornemex.getReferenceNumbersResponse = CType(Me,RenreNo.Nornemex.services_smsSoap).getReferenceNumbers(inValue)
            Return retVal.Body.getReferenceNumbersResult
        End Function
    End Class
End Namespace
