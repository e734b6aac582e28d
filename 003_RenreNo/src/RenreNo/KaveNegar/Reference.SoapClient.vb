' Exposes a remote SOAP messaging service to VB callers through WCF. The v1Soap interface is the
' service contract, and v1SoapClient implements it on top of ClientBase. Each operation appears
' twice in the class: a pass-through that hands a complete request message to the channel, and a
' flattened overload that builds that request from plain arguments, calls the pass-through through
' the interface, copies status and statusmessage back to ByRef arguments and returns the result
' field. Operations come in pairs that differ only in credentials: an API key, or a user name with
' a password. The only shared state is the channel that ClientBase creates and owns.
Namespace RenreNo.KaveNegar
    
    ''' <summary>
    ''' ConfigurationName is the key that endpoint entries in the application configuration use in
    ''' their contract attribute. The constructors that take an endpoint configuration name look
    ''' endpoints up by it, so changing it without changing the configuration leaves them with no
    ''' match. Namespace sets the XML namespace of the contract's messages and must equal what the
    ''' service expects.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute(ConfigurationName:="KaveNegar.v1Soap", Namespace:="http://api.kavenegar.com/")>  _
    Public Interface v1Soap
        
        ''' <summary>
        ''' Action is sent as the SOAP action of the request and must match what the service
        ''' dispatches on, character for character. A ReplyAction of an asterisk means the client
        ''' does not check the action of the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/SendAdvance")>  _
        Function SendAdvance(ByVal request As RenreNo.KaveNegar.SendAdvanceRequest) As RenreNo.KaveNegar.SendAdvanceResponse
        
        ''' <summary>
        ''' From here on each operation exists in an API key form and a login form. The two carry
        ''' the same message fields apart from the credentials, so a change to one usually needs the
        ''' same change in its twin and in the class below.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/SendSimpleByApikey")>  _
        Function SendSimpleByApikey(ByVal request As RenreNo.KaveNegar.SendSimpleByApikeyRequest) As RenreNo.KaveNegar.SendSimpleByApikeyResponse
        
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/SendSimpleByLoginInfo")>  _
        Function SendSimpleByLoginInfo(ByVal request As RenreNo.KaveNegar.SendSimpleByLoginInfoRequest) As RenreNo.KaveNegar.SendSimpleByLoginInfoResponse
        
        ''' <summary>
        ''' The array send forms take list types for sender, message and msgmode as well as
        ''' receptor, unlike the simple forms, where only receptor is a list.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/SendArrayByLoginInfo")>  _
        Function SendArrayByLoginInfo(ByVal request As RenreNo.KaveNegar.SendArrayByLoginInfoRequest) As RenreNo.KaveNegar.SendArrayByLoginInfoResponse
        
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/SendArrayByApikey")>  _
        Function SendArrayByApikey(ByVal request As RenreNo.KaveNegar.SendArrayByApikeyRequest) As RenreNo.KaveNegar.SendArrayByApikeyResponse
        
        ''' <summary>
        ''' Status lookups, selects by id and cancels all take a list of message ids; the shapes of
        ''' their results differ, as the flattened overloads in the class show.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/GetStatusByApikey")>  _
        Function GetStatusByApikey(ByVal request As RenreNo.KaveNegar.GetStatusByApikeyRequest) As RenreNo.KaveNegar.GetStatusByApikeyResponse
        
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/GetStatusByLoginInfo")>  _
        Function GetStatusByLoginInfo(ByVal request As RenreNo.KaveNegar.GetStatusByLoginInfoRequest) As RenreNo.KaveNegar.GetStatusByLoginInfoResponse
        
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/SelectByApikey")>  _
        Function SelectByApikey(ByVal request As RenreNo.KaveNegar.SelectByApikeyRequest) As RenreNo.KaveNegar.SelectByApikeyResponse
        
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/SelectByLoginInfo")>  _
        Function SelectByLoginInfo(ByVal request As RenreNo.KaveNegar.SelectByLoginInfoRequest) As RenreNo.KaveNegar.SelectByLoginInfoResponse
        
        ''' <summary>
        ''' The outbox operations select by a start and an end time, given as Long unix dates,
        ''' rather than by id.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/SelectoutboxByApikey")>  _
        Function SelectoutboxByApikey(ByVal request As RenreNo.KaveNegar.SelectoutboxByApikeyRequest) As RenreNo.KaveNegar.SelectoutboxByApikeyResponse
        
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/SelectoutboxByLoginInfo")>  _
        Function SelectoutboxByLoginInfo(ByVal request As RenreNo.KaveNegar.SelectoutboxByLoginInfoRequest) As RenreNo.KaveNegar.SelectoutboxByLoginInfoResponse
        
        ''' <summary>
        ''' The latest operations take a page size instead of ids or dates.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/SelectlatestByApikey")>  _
        Function SelectlatestByApikey(ByVal request As RenreNo.KaveNegar.SelectlatestByApikeyRequest) As RenreNo.KaveNegar.SelectlatestByApikeyResponse
        
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/SelectlatestByLoginInfo")>  _
        Function SelectlatestByLoginInfo(ByVal request As RenreNo.KaveNegar.SelectlatestByLoginInfoRequest) As RenreNo.KaveNegar.SelectlatestByLoginInfoResponse
        
        ''' <summary>
        ''' Cancel operations reuse the id-list request shape of the status operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/CancelByApikey")>  _
        Function CancelByApikey(ByVal request As RenreNo.KaveNegar.CancelByApikeyRequest) As RenreNo.KaveNegar.CancelByApikeyResponse
        
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/CancelByLoginInfo")>  _
        Function CancelByLoginInfo(ByVal request As RenreNo.KaveNegar.CancelByLoginInfoRequest) As RenreNo.KaveNegar.CancelByLoginInfoResponse
        
        ''' <summary>
        ''' The receive operations filter by a line number string and a Short read flag.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/ReceiveByApikey")>  _
        Function ReceiveByApikey(ByVal request As RenreNo.KaveNegar.ReceiveByApikeyRequest) As RenreNo.KaveNegar.ReceiveByApikeyResponse
        
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/ReceiveByLoginInfo")>  _
        Function ReceiveByLoginInfo(ByVal request As RenreNo.KaveNegar.ReceiveByLoginInfoRequest) As RenreNo.KaveNegar.ReceiveByLoginInfoResponse
        
        ''' <summary>
        ''' This name and its action use a capital K, unlike the lowercase k of the other API key
        ''' operations. The action string must keep that spelling to reach the operation, and
        ''' renaming the method also changes the member the class implements.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/RemainCreditByApiKey")>  _
        Function RemainCreditByApiKey(ByVal request As RenreNo.KaveNegar.RemainCreditByApiKeyRequest) As RenreNo.KaveNegar.RemainCreditByApiKeyResponse
        
        <System.ServiceModel.OperationContractAttribute(ReplyAction:="*", Action:="http://api.kavenegar.com/RemainCreditByLoginInfo")>  _
        Function RemainCreditByLoginInfo(ByVal request As RenreNo.KaveNegar.RemainCreditByLoginInfoRequest) As RenreNo.KaveNegar.RemainCreditByLoginInfoResponse
    End Interface
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these members instead of into them.
    ''' ClientBase supplies the Channel property and the open, close and abort lifetime. Once a call
    ''' has faulted the channel, the instance cannot be reused, so callers should abort it and
    ''' create a new one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class v1SoapClient
        Inherits System.ServiceModel.ClientBase(Of RenreNo.KaveNegar.v1Soap)
        Implements RenreNo.KaveNegar.v1Soap
        
        ''' <summary>
        ''' Takes the binding and the address from the single endpoint in configuration whose
        ''' contract matches the ConfigurationName on v1Soap. ClientBase throws if there is no such
        ''' endpoint or more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the configured endpoint by its name attribute. This is needed when the
        ''' configuration holds several endpoints for this contract.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' The binding and behaviours come from the named configuration entry, while the address
        ''' string replaces the configured address, for example to point the same settings at a test
        ''' host.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string overload, but takes an EndpointAddress, which can also carry an
        ''' identity and headers.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration: both the binding and the address are supplied in code.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Marked Advanced so that editors can hide it from completion lists and steer callers to
        ''' the flattened overload. It is the single place where each SendAdvance call reaches the
        ''' network.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendAdvance(ByVal request As RenreNo.KaveNegar.SendAdvanceRequest) As RenreNo.KaveNegar.SendAdvanceResponse Implements RenreNo.KaveNegar.v1Soap.SendAdvance
            ' Reading Channel opens the channel on first use if it is not yet open. Transport
            ' errors, timeouts and SOAP faults propagate from this call unchanged.
            Return MyBase.Channel.SendAdvance(request)
        End Function
        
        ''' <summary>
        ''' Packs eleven arguments into a SendAdvanceRequest and returns the Long from the
        ''' response's SendAdvanceResult, handing status and statusmessage back through ByRef. Those
        ''' two are in-out: their values on entry are also written into the request body, so callers
        ''' should pass initialized variables. Example: a caller passing status 0 and statusmessage
        ''' Nothing gets both replaced by whatever the response body carries.
        ''' </summary>
        Public Function SendAdvance(ByVal apikey As String, ByVal sender As String, ByVal message As String, ByVal encoding As Integer, ByVal receptor As String, ByVal unixdate As Long, ByVal messagemode As Integer, ByVal fallbackurl As String, ByVal clientmessageid As String, ByRef status As Integer, ByRef statusmessage As String) As Long
            Dim inValue As RenreNo.KaveNegar.SendAdvanceRequest = New RenreNo.KaveNegar.SendAdvanceRequest()
            ' The body object must exist before any field is set; without it the next assignment
            ' would throw NullReferenceException.
            inValue.Body = New RenreNo.KaveNegar.SendAdvanceRequestBody()
            inValue.Body.apikey = apikey
            inValue.Body.sender = sender
            inValue.Body.message = message
            inValue.Body.encoding = encoding
            inValue.Body.receptor = receptor
            inValue.Body.unixdate = unixdate
            inValue.Body.messagemode = messagemode
            inValue.Body.fallbackurl = fallbackurl
            inValue.Body.clientmessageid = clientmessageid
            ' The incoming status and statusmessage travel to the service because the request body
            ' has these fields; the response values overwrite them afterwards.
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            ' Calling through the v1Soap cast reaches the pass-through implementation above rather
            ' than this overload, so any behaviour added to the pass-through applies to both call
            ' forms.
            Dim retVal As RenreNo.KaveNegar.SendAdvanceResponse = CType(Me,RenreNo.KaveNegar.v1Soap).SendAdvance(inValue)
            ' These assignments run only after the call returns. If the call throws, the caller's
            ' status and statusmessage keep the values they had on entry.
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.SendAdvanceResult
        End Function
        
        ''' <summary>
        ''' Raw message form, for callers that build the request and read the whole response
        ''' themselves.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendSimpleByApikey(ByVal request As RenreNo.KaveNegar.SendSimpleByApikeyRequest) As RenreNo.KaveNegar.SendSimpleByApikeyResponse Implements RenreNo.KaveNegar.v1Soap.SendSimpleByApikey
            ' The request is not inspected here; whatever the caller built, including Nothing, is
            ' handed straight to the channel.
            Return MyBase.Channel.SendSimpleByApikey(request)
        End Function
        
        ''' <summary>
        ''' Takes a single sender and message with an ArrayOfString of receptors. The mode argument
        ''' is called msgmode here, not messagemode as in SendAdvance, and the body field keeps that
        ''' name.
        ''' </summary>
        Public Function SendSimpleByApikey(ByVal apikey As String, ByVal sender As String, ByVal message As String, ByVal receptor As RenreNo.KaveNegar.ArrayOfString, ByVal unixdate As Long, ByVal msgmode As Integer, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ArrayOfLong
            Dim inValue As RenreNo.KaveNegar.SendSimpleByApikeyRequest = New RenreNo.KaveNegar.SendSimpleByApikeyRequest()
            inValue.Body = New RenreNo.KaveNegar.SendSimpleByApikeyRequestBody()
            inValue.Body.apikey = apikey
            inValue.Body.sender = sender
            inValue.Body.message = message
            inValue.Body.receptor = receptor
            inValue.Body.unixdate = unixdate
            inValue.Body.msgmode = msgmode
            ' As in SendAdvance, the entry values of the ByRef pair are sent and then replaced
            ' from the response.
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.SendSimpleByApikeyResponse = CType(Me,RenreNo.KaveNegar.v1Soap).SendSimpleByApikey(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            ' ArrayOfLong is the list type declared by the response body, not a VB array, so
            ' callers use its own members rather than array syntax.
            Return retVal.Body.SendSimpleByApikeyResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendSimpleByLoginInfo(ByVal request As RenreNo.KaveNegar.SendSimpleByLoginInfoRequest) As RenreNo.KaveNegar.SendSimpleByLoginInfoResponse Implements RenreNo.KaveNegar.v1Soap.SendSimpleByLoginInfo
            Return MyBase.Channel.SendSimpleByLoginInfo(request)
        End Function
        
        ''' <summary>
        ''' Identical to SendSimpleByApikey except that userName and password replace apikey in the
        ''' body. The password is placed in the request as passed, so how it travels on the wire
        ''' depends on the binding chosen in configuration or in the constructor.
        ''' </summary>
        Public Function SendSimpleByLoginInfo(ByVal userName As String, ByVal password As String, ByVal sender As String, ByVal message As String, ByVal receptor As RenreNo.KaveNegar.ArrayOfString, ByVal unixdate As Long, ByVal msgmode As Integer, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ArrayOfLong
            Dim inValue As RenreNo.KaveNegar.SendSimpleByLoginInfoRequest = New RenreNo.KaveNegar.SendSimpleByLoginInfoRequest()
            inValue.Body = New RenreNo.KaveNegar.SendSimpleByLoginInfoRequestBody()
            inValue.Body.userName = userName
            inValue.Body.password = password
            inValue.Body.sender = sender
            inValue.Body.message = message
            inValue.Body.receptor = receptor
            inValue.Body.unixdate = unixdate
            inValue.Body.msgmode = msgmode
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.SendSimpleByLoginInfoResponse = CType(Me,RenreNo.KaveNegar.v1Soap).SendSimpleByLoginInfo(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.SendSimpleByLoginInfoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendArrayByLoginInfo(ByVal request As RenreNo.KaveNegar.SendArrayByLoginInfoRequest) As RenreNo.KaveNegar.SendArrayByLoginInfoResponse Implements RenreNo.KaveNegar.v1Soap.SendArrayByLoginInfo
            Return MyBase.Channel.SendArrayByLoginInfo(request)
        End Function
        
        ''' <summary>
        ''' Here sender, message and receptor are all ArrayOfString and msgmode is an ArrayOfInt,
        ''' while unixdate stays a single Long for the whole request. The lists go into the body as
        ''' given, with no check that their lengths agree, so any matching by position is left to
        ''' the service.
        ''' </summary>
        Public Function SendArrayByLoginInfo(ByVal userName As String, ByVal password As String, ByVal sender As RenreNo.KaveNegar.ArrayOfString, ByVal message As RenreNo.KaveNegar.ArrayOfString, ByVal receptor As RenreNo.KaveNegar.ArrayOfString, ByVal unixdate As Long, ByVal msgmode As RenreNo.KaveNegar.ArrayOfInt, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ArrayOfLong
            Dim inValue As RenreNo.KaveNegar.SendArrayByLoginInfoRequest = New RenreNo.KaveNegar.SendArrayByLoginInfoRequest()
            inValue.Body = New RenreNo.KaveNegar.SendArrayByLoginInfoRequestBody()
            inValue.Body.userName = userName
            inValue.Body.password = password
            inValue.Body.sender = sender
            inValue.Body.message = message
            inValue.Body.receptor = receptor
            inValue.Body.unixdate = unixdate
            inValue.Body.msgmode = msgmode
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.SendArrayByLoginInfoResponse = CType(Me,RenreNo.KaveNegar.v1Soap).SendArrayByLoginInfo(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.SendArrayByLoginInfoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendArrayByApikey(ByVal request As RenreNo.KaveNegar.SendArrayByApikeyRequest) As RenreNo.KaveNegar.SendArrayByApikeyResponse Implements RenreNo.KaveNegar.v1Soap.SendArrayByApikey
            Return MyBase.Channel.SendArrayByApikey(request)
        End Function
        
        ''' <summary>
        ''' API key twin of SendArrayByLoginInfo, with the same list arguments and the same single
        ''' unixdate.
        ''' </summary>
        Public Function SendArrayByApikey(ByVal apikey As String, ByVal sender As RenreNo.KaveNegar.ArrayOfString, ByVal message As RenreNo.KaveNegar.ArrayOfString, ByVal receptor As RenreNo.KaveNegar.ArrayOfString, ByVal unixdate As Long, ByVal msgmode As RenreNo.KaveNegar.ArrayOfInt, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ArrayOfLong
            Dim inValue As RenreNo.KaveNegar.SendArrayByApikeyRequest = New RenreNo.KaveNegar.SendArrayByApikeyRequest()
            inValue.Body = New RenreNo.KaveNegar.SendArrayByApikeyRequestBody()
            inValue.Body.apikey = apikey
            inValue.Body.sender = sender
            inValue.Body.message = message
            inValue.Body.receptor = receptor
            inValue.Body.unixdate = unixdate
            inValue.Body.msgmode = msgmode
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.SendArrayByApikeyResponse = CType(Me,RenreNo.KaveNegar.v1Soap).SendArrayByApikey(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.SendArrayByApikeyResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetStatusByApikey(ByVal request As RenreNo.KaveNegar.GetStatusByApikeyRequest) As RenreNo.KaveNegar.GetStatusByApikeyResponse Implements RenreNo.KaveNegar.v1Soap.GetStatusByApikey
            Return MyBase.Channel.GetStatusByApikey(request)
        End Function
        
        ''' <summary>
        ''' Sends an ArrayOfLong of message ids and returns an ArrayOfInt from
        ''' GetStatusByApikeyResult. Nothing here compares the result's length with the input, so
        ''' callers that pair ids with results by position rely on the service for that.
        ''' </summary>
        Public Function GetStatusByApikey(ByVal apikey As String, ByVal messageid As RenreNo.KaveNegar.ArrayOfLong, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ArrayOfInt
            Dim inValue As RenreNo.KaveNegar.GetStatusByApikeyRequest = New RenreNo.KaveNegar.GetStatusByApikeyRequest()
            inValue.Body = New RenreNo.KaveNegar.GetStatusByApikeyRequestBody()
            inValue.Body.apikey = apikey
            inValue.Body.messageid = messageid
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            ' Blocks until the reply arrives or the binding's timeout ends it, because only the
            ' synchronous form of each operation is declared in the contract.
            Dim retVal As RenreNo.KaveNegar.GetStatusByApikeyResponse = CType(Me,RenreNo.KaveNegar.v1Soap).GetStatusByApikey(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.GetStatusByApikeyResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetStatusByLoginInfo(ByVal request As RenreNo.KaveNegar.GetStatusByLoginInfoRequest) As RenreNo.KaveNegar.GetStatusByLoginInfoResponse Implements RenreNo.KaveNegar.v1Soap.GetStatusByLoginInfo
            Return MyBase.Channel.GetStatusByLoginInfo(request)
        End Function
        
        ''' <summary>
        ''' Login twin of GetStatusByApikey; only the credential fields differ.
        ''' </summary>
        Public Function GetStatusByLoginInfo(ByVal userName As String, ByVal password As String, ByVal messageid As RenreNo.KaveNegar.ArrayOfLong, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ArrayOfInt
            Dim inValue As RenreNo.KaveNegar.GetStatusByLoginInfoRequest = New RenreNo.KaveNegar.GetStatusByLoginInfoRequest()
            inValue.Body = New RenreNo.KaveNegar.GetStatusByLoginInfoRequestBody()
            inValue.Body.userName = userName
            inValue.Body.password = password
            inValue.Body.messageid = messageid
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.GetStatusByLoginInfoResponse = CType(Me,RenreNo.KaveNegar.v1Soap).GetStatusByLoginInfo(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.GetStatusByLoginInfoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SelectByApikey(ByVal request As RenreNo.KaveNegar.SelectByApikeyRequest) As RenreNo.KaveNegar.SelectByApikeyResponse Implements RenreNo.KaveNegar.v1Soap.SelectByApikey
            Return MyBase.Channel.SelectByApikey(request)
        End Function
        
        ''' <summary>
        ''' Returns a plain ApiSelect array rather than one of the list types used by the send and
        ''' status results, so callers index it directly.
        ''' </summary>
        Public Function SelectByApikey(ByVal apikey As String, ByVal messageid As RenreNo.KaveNegar.ArrayOfLong, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ApiSelect()
            Dim inValue As RenreNo.KaveNegar.SelectByApikeyRequest = New RenreNo.KaveNegar.SelectByApikeyRequest()
            inValue.Body = New RenreNo.KaveNegar.SelectByApikeyRequestBody()
            inValue.Body.apikey = apikey
            inValue.Body.messageid = messageid
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.SelectByApikeyResponse = CType(Me,RenreNo.KaveNegar.v1Soap).SelectByApikey(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.SelectByApikeyResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SelectByLoginInfo(ByVal request As RenreNo.KaveNegar.SelectByLoginInfoRequest) As RenreNo.KaveNegar.SelectByLoginInfoResponse Implements RenreNo.KaveNegar.v1Soap.SelectByLoginInfo
            Return MyBase.Channel.SelectByLoginInfo(request)
        End Function
        
        ''' <summary>
        ''' The parameter and the body field are spelled username here, unlike userName in the send,
        ''' status and cancel methods. Each assignment must use the field name that its own body
        ''' class declares.
        ''' </summary>
        Public Function SelectByLoginInfo(ByVal username As String, ByVal password As String, ByVal messageid As RenreNo.KaveNegar.ArrayOfLong, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ApiSelect()
            Dim inValue As RenreNo.KaveNegar.SelectByLoginInfoRequest = New RenreNo.KaveNegar.SelectByLoginInfoRequest()
            inValue.Body = New RenreNo.KaveNegar.SelectByLoginInfoRequestBody()
            inValue.Body.username = username
            inValue.Body.password = password
            inValue.Body.messageid = messageid
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.SelectByLoginInfoResponse = CType(Me,RenreNo.KaveNegar.v1Soap).SelectByLoginInfo(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.SelectByLoginInfoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SelectoutboxByApikey(ByVal request As RenreNo.KaveNegar.SelectoutboxByApikeyRequest) As RenreNo.KaveNegar.SelectoutboxByApikeyResponse Implements RenreNo.KaveNegar.v1Soap.SelectoutboxByApikey
            Return MyBase.Channel.SelectoutboxByApikey(request)
        End Function
        
        ''' <summary>
        ''' Selects by time window instead of by id. startUnixdate and endUnixdate are placed in the
        ''' body without any check that start comes before end, so a reversed window reaches the
        ''' service as given.
        ''' </summary>
        Public Function SelectoutboxByApikey(ByVal apikey As String, ByVal startUnixdate As Long, ByVal endUnixdate As Long, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ApiSelect()
            Dim inValue As RenreNo.KaveNegar.SelectoutboxByApikeyRequest = New RenreNo.KaveNegar.SelectoutboxByApikeyRequest()
            inValue.Body = New RenreNo.KaveNegar.SelectoutboxByApikeyRequestBody()
            inValue.Body.apikey = apikey
            inValue.Body.startUnixdate = startUnixdate
            inValue.Body.endUnixdate = endUnixdate
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.SelectoutboxByApikeyResponse = CType(Me,RenreNo.KaveNegar.v1Soap).SelectoutboxByApikey(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.SelectoutboxByApikeyResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SelectoutboxByLoginInfo(ByVal request As RenreNo.KaveNegar.SelectoutboxByLoginInfoRequest) As RenreNo.KaveNegar.SelectoutboxByLoginInfoResponse Implements RenreNo.KaveNegar.v1Soap.SelectoutboxByLoginInfo
            Return MyBase.Channel.SelectoutboxByLoginInfo(request)
        End Function
        
        ''' <summary>
        ''' Login twin of SelectoutboxByApikey, with the same time window arguments.
        ''' </summary>
        Public Function SelectoutboxByLoginInfo(ByVal username As String, ByVal password As String, ByVal startUnixdate As Long, ByVal endUnixdate As Long, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ApiSelect()
            Dim inValue As RenreNo.KaveNegar.SelectoutboxByLoginInfoRequest = New RenreNo.KaveNegar.SelectoutboxByLoginInfoRequest()
            inValue.Body = New RenreNo.KaveNegar.SelectoutboxByLoginInfoRequestBody()
            inValue.Body.username = username
            inValue.Body.password = password
            inValue.Body.startUnixdate = startUnixdate
            inValue.Body.endUnixdate = endUnixdate
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.SelectoutboxByLoginInfoResponse = CType(Me,RenreNo.KaveNegar.v1Soap).SelectoutboxByLoginInfo(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.SelectoutboxByLoginInfoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SelectlatestByApikey(ByVal request As RenreNo.KaveNegar.SelectlatestByApikeyRequest) As RenreNo.KaveNegar.SelectlatestByApikeyResponse Implements RenreNo.KaveNegar.v1Soap.SelectlatestByApikey
            Return MyBase.Channel.SelectlatestByApikey(request)
        End Function
        
        ''' <summary>
        ''' pagesize is passed through unvalidated. Zero, negative or very large values reach the
        ''' service as given, and its reply decides the outcome.
        ''' </summary>
        Public Function SelectlatestByApikey(ByVal apikey As String, ByVal pagesize As Integer, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ApiSelect()
            Dim inValue As RenreNo.KaveNegar.SelectlatestByApikeyRequest = New RenreNo.KaveNegar.SelectlatestByApikeyRequest()
            inValue.Body = New RenreNo.KaveNegar.SelectlatestByApikeyRequestBody()
            inValue.Body.apikey = apikey
            inValue.Body.pagesize = pagesize
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.SelectlatestByApikeyResponse = CType(Me,RenreNo.KaveNegar.v1Soap).SelectlatestByApikey(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.SelectlatestByApikeyResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SelectlatestByLoginInfo(ByVal request As RenreNo.KaveNegar.SelectlatestByLoginInfoRequest) As RenreNo.KaveNegar.SelectlatestByLoginInfoResponse Implements RenreNo.KaveNegar.v1Soap.SelectlatestByLoginInfo
            Return MyBase.Channel.SelectlatestByLoginInfo(request)
        End Function
        
        ''' <summary>
        ''' Login twin of SelectlatestByApikey.
        ''' </summary>
        Public Function SelectlatestByLoginInfo(ByVal username As String, ByVal password As String, ByVal pagesize As Integer, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ApiSelect()
            Dim inValue As RenreNo.KaveNegar.SelectlatestByLoginInfoRequest = New RenreNo.KaveNegar.SelectlatestByLoginInfoRequest()
            inValue.Body = New RenreNo.KaveNegar.SelectlatestByLoginInfoRequestBody()
            inValue.Body.username = username
            inValue.Body.password = password
            inValue.Body.pagesize = pagesize
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.SelectlatestByLoginInfoResponse = CType(Me,RenreNo.KaveNegar.v1Soap).SelectlatestByLoginInfo(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.SelectlatestByLoginInfoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CancelByApikey(ByVal request As RenreNo.KaveNegar.CancelByApikeyRequest) As RenreNo.KaveNegar.CancelByApikeyResponse Implements RenreNo.KaveNegar.v1Soap.CancelByApikey
            Return MyBase.Channel.CancelByApikey(request)
        End Function
        
        ''' <summary>
        ''' Cancel takes message ids like GetStatus and returns an ArrayOfInt from
        ''' CancelByApikeyResult. The call shape is the same; only the action differs.
        ''' </summary>
        Public Function CancelByApikey(ByVal apikey As String, ByVal messageid As RenreNo.KaveNegar.ArrayOfLong, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ArrayOfInt
            Dim inValue As RenreNo.KaveNegar.CancelByApikeyRequest = New RenreNo.KaveNegar.CancelByApikeyRequest()
            inValue.Body = New RenreNo.KaveNegar.CancelByApikeyRequestBody()
            inValue.Body.apikey = apikey
            inValue.Body.messageid = messageid
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.CancelByApikeyResponse = CType(Me,RenreNo.KaveNegar.v1Soap).CancelByApikey(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.CancelByApikeyResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function CancelByLoginInfo(ByVal request As RenreNo.KaveNegar.CancelByLoginInfoRequest) As RenreNo.KaveNegar.CancelByLoginInfoResponse Implements RenreNo.KaveNegar.v1Soap.CancelByLoginInfo
            Return MyBase.Channel.CancelByLoginInfo(request)
        End Function
        
        ''' <summary>
        ''' Login twin of CancelByApikey.
        ''' </summary>
        Public Function CancelByLoginInfo(ByVal userName As String, ByVal password As String, ByVal messageid As RenreNo.KaveNegar.ArrayOfLong, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ArrayOfInt
            Dim inValue As RenreNo.KaveNegar.CancelByLoginInfoRequest = New RenreNo.KaveNegar.CancelByLoginInfoRequest()
            inValue.Body = New RenreNo.KaveNegar.CancelByLoginInfoRequestBody()
            inValue.Body.userName = userName
            inValue.Body.password = password
            inValue.Body.messageid = messageid
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.CancelByLoginInfoResponse = CType(Me,RenreNo.KaveNegar.v1Soap).CancelByLoginInfo(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.CancelByLoginInfoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ReceiveByApikey(ByVal request As RenreNo.KaveNegar.ReceiveByApikeyRequest) As RenreNo.KaveNegar.ReceiveByApikeyResponse Implements RenreNo.KaveNegar.v1Soap.ReceiveByApikey
            Return MyBase.Channel.ReceiveByApikey(request)
        End Function
        
        ''' <summary>
        ''' Filters received messages by lineNumber, a String, and isread, a Short. Both go into the
        ''' body unchanged, and the result is an ApiReceive array.
        ''' </summary>
        Public Function ReceiveByApikey(ByVal apikey As String, ByVal lineNumber As String, ByVal isread As Short, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ApiReceive()
            Dim inValue As RenreNo.KaveNegar.ReceiveByApikeyRequest = New RenreNo.KaveNegar.ReceiveByApikeyRequest()
            inValue.Body = New RenreNo.KaveNegar.ReceiveByApikeyRequestBody()
            inValue.Body.apikey = apikey
            inValue.Body.lineNumber = lineNumber
            inValue.Body.isread = isread
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.ReceiveByApikeyResponse = CType(Me,RenreNo.KaveNegar.v1Soap).ReceiveByApikey(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.ReceiveByApikeyResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ReceiveByLoginInfo(ByVal request As RenreNo.KaveNegar.ReceiveByLoginInfoRequest) As RenreNo.KaveNegar.ReceiveByLoginInfoResponse Implements RenreNo.KaveNegar.v1Soap.ReceiveByLoginInfo
            Return MyBase.Channel.ReceiveByLoginInfo(request)
        End Function
        
        ''' <summary>
        ''' Login twin of ReceiveByApikey, taking the same lineNumber and isread filters.
        ''' </summary>
        Public Function ReceiveByLoginInfo(ByVal userName As String, ByVal password As String, ByVal lineNumber As String, ByVal isread As Short, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ApiReceive()
            Dim inValue As RenreNo.KaveNegar.ReceiveByLoginInfoRequest = New RenreNo.KaveNegar.ReceiveByLoginInfoRequest()
            inValue.Body = New RenreNo.KaveNegar.ReceiveByLoginInfoRequestBody()
            inValue.Body.userName = userName
            inValue.Body.password = password
            inValue.Body.lineNumber = lineNumber
            inValue.Body.isread = isread
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.ReceiveByLoginInfoResponse = CType(Me,RenreNo.KaveNegar.v1Soap).ReceiveByLoginInfo(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.ReceiveByLoginInfoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RemainCreditByApiKey(ByVal request As RenreNo.KaveNegar.RemainCreditByApiKeyRequest) As RenreNo.KaveNegar.RemainCreditByApiKeyResponse Implements RenreNo.KaveNegar.v1Soap.RemainCreditByApiKey
            Return MyBase.Channel.RemainCreditByApiKey(request)
        End Function
        
        ''' <summary>
        ''' Sends no arguments besides the credential and the ByRef pair. The returned Long comes
        ''' from RemainCreditByApiKeyResult.
        ''' </summary>
        Public Function RemainCreditByApiKey(ByVal apikey As String, ByRef status As Integer, ByRef statusmessage As String) As Long
            Dim inValue As RenreNo.KaveNegar.RemainCreditByApiKeyRequest = New RenreNo.KaveNegar.RemainCreditByApiKeyRequest()
            inValue.Body = New RenreNo.KaveNegar.RemainCreditByApiKeyRequestBody()
            inValue.Body.apikey = apikey
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.RemainCreditByApiKeyResponse = CType(Me,RenreNo.KaveNegar.v1Soap).RemainCreditByApiKey(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.RemainCreditByApiKeyResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RemainCreditByLoginInfo(ByVal request As RenreNo.KaveNegar.RemainCreditByLoginInfoRequest) As RenreNo.KaveNegar.RemainCreditByLoginInfoResponse Implements RenreNo.KaveNegar.v1Soap.RemainCreditByLoginInfo
            Return MyBase.Channel.RemainCreditByLoginInfo(request)
        End Function
        
        ''' <summary>
        ''' Login twin of RemainCreditByApiKey. The status pair and the Long result are read from
        ''' the response in the same order as in the other flattened overloads.
        ''' </summary>
        Public Function RemainCreditByLoginInfo(ByVal userName As String, ByVal password As String, ByRef status As Integer, ByRef statusmessage As String) As Long
            Dim inValue As RenreNo.KaveNegar.RemainCreditByLoginInfoRequest = New RenreNo.KaveNegar.RemainCreditByLoginInfoRequest()
            inValue.Body = New RenreNo.KaveNegar.RemainCreditByLoginInfoRequestBody()
            inValue.Body.userName = userName
            inValue.Body.password = password
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.RemainCreditByLoginInfoResponse = CType(Me,RenreNo.KaveNegar.v1Soap).RemainCreditByLoginInfo(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.RemainCreditByLoginInfoResult
        End Function
    End Class
End Namespace
