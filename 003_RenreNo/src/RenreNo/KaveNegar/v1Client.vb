' Wraps a remote text-messaging web service in a channel-based client. Each operation has two
' overloads: one takes a whole request message and hands it to the underlying channel, and the
' other takes plain arguments. The plain overload packs its arguments into a new request with a
' new body and calls the message overload through the v1 interface. It then copies the reply's
' status and statusmessage back into the caller's ByRef variables and returns the operation's
' result field. Credentials travel either as one apikey string or as a userName and password pair,
' so almost every operation comes in ByApikey and ByLoginInfo forms. The status values are both
' sent with the request and overwritten from the reply.
Option Strict On
Option Explicit On

Imports System

Namespace RenreNo.KaveNegar
    
    ''' <summary>
    ''' Client proxy for the v1 contract. ClientBase owns the channel and opens it on the first
    ''' call, and the client's lifetime (Close, Abort, Dispose) is managed through the base class,
    ''' so one instance can serve several calls in sequence.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class v1Client
        Inherits System.ServiceModel.ClientBase(Of RenreNo.KaveNegar.v1)
        Implements RenreNo.KaveNegar.v1
        
        ''' <summary>
        ''' Takes the endpoint for the v1 contract from the application configuration. ClientBase
        ''' throws if no single endpoint can be chosen, for example when the configuration holds
        ''' more than one endpoint for this contract.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the configured endpoint by its name attribute and takes both binding and address
        ''' from that entry.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Keeps the named configuration's binding and behaviors but replaces its address with this
        ''' URI string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string-address form, except the address is already an EndpointAddress, so
        ''' any identity or headers it carries are kept.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the endpoint entirely in code with no configuration lookup, for cases where the
        ''' binding and address are chosen at run time.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Message-level overload. It sends the request unchanged over MyBase.Channel and returns
        ''' the raw response. The Advanced browsable state hides it from IntelliSense in favor of
        ''' the plain overload below. Every plain overload in this class funnels into one of these
        ''' message overloads.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RemainCreditByApiKey(ByVal request As RenreNo.KaveNegar.RemainCreditByApiKeyRequest) As RenreNo.KaveNegar.RemainCreditByApiKeyResponse Implements RenreNo.KaveNegar.v1.RemainCreditByApiKey
            Return MyBase.Channel.RemainCreditByApiKey(request)
        End Function
        
        ''' <summary>
        ''' Returns the remaining credit for an apikey as a Long. Example: a caller passes status =
        ''' 0 and statusmessage = Nothing, and both values go into the body. If the reply body
        ''' carries status 5 and some text, the two variables hold those afterwards and the Long
        ''' result is returned. If the call throws, the assignments after it never run, so status
        ''' and statusmessage keep the values the caller passed in.
        ''' </summary>
        Public Function RemainCreditByApiKey(ByVal apikey As String, ByRef status As Integer, ByRef statusmessage As String) As Long
            Dim inValue As RenreNo.KaveNegar.RemainCreditByApiKeyRequest = New RenreNo.KaveNegar.RemainCreditByApiKeyRequest()
            inValue.Body = New RenreNo.KaveNegar.RemainCreditByApiKeyRequestBody()
            inValue.Body.apikey = apikey
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            ' Casting Me to v1 dispatches to the Implements-bound message overload above. The
            ' plain and message forms therefore share one channel path, and this call is also
            ' where communication faults surface.
            Dim retVal As RenreNo.KaveNegar.RemainCreditByApiKeyResponse = CType(Me,RenreNo.KaveNegar.v1).RemainCreditByApiKey(inValue)
            ' The outputs are read only after the call has returned, and they come from the reply
            ' body, not from the values that were sent.
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.RemainCreditByApiKeyResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function RemainCreditByLoginInfo(ByVal request As RenreNo.KaveNegar.RemainCreditByLoginInfoRequest) As RenreNo.KaveNegar.RemainCreditByLoginInfoResponse Implements RenreNo.KaveNegar.v1.RemainCreditByLoginInfo
            Return MyBase.Channel.RemainCreditByLoginInfo(request)
        End Function
        
        ''' <summary>
        ''' Same flow as the apikey form, except that userName and password go into the body in
        ''' place of an apikey.
        ''' </summary>
        Public Function RemainCreditByLoginInfo(ByVal userName As String, ByVal password As String, ByRef status As Integer, ByRef statusmessage As String) As Long
            Dim inValue As RenreNo.KaveNegar.RemainCreditByLoginInfoRequest = New RenreNo.KaveNegar.RemainCreditByLoginInfoRequest()
            inValue.Body = New RenreNo.KaveNegar.RemainCreditByLoginInfoRequestBody()
            inValue.Body.userName = userName
            inValue.Body.password = password
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.RemainCreditByLoginInfoResponse = CType(Me,RenreNo.KaveNegar.v1).RemainCreditByLoginInfo(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.RemainCreditByLoginInfoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendSimpleByApikey(ByVal request As RenreNo.KaveNegar.SendSimpleByApikeyRequest) As RenreNo.KaveNegar.SendSimpleByApikeyResponse Implements RenreNo.KaveNegar.v1.SendSimpleByApikey
            Return MyBase.Channel.SendSimpleByApikey(request)
        End Function
        
        ''' <summary>
        ''' Sends one message text from one sender to every number in receptor and returns the
        ''' reply's ArrayOfLong result. unixdate and msgmode pass through unchanged. The code gives
        ''' them no meaning and checks no range, so a 0 or negative value reaches the service as it
        ''' is.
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
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            ' The typed response's Body holds status, statusmessage and the result array. All
            ' three are read from that one object.
            Dim retVal As RenreNo.KaveNegar.SendSimpleByApikeyResponse = CType(Me,RenreNo.KaveNegar.v1).SendSimpleByApikey(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.SendSimpleByApikeyResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendSimpleByLoginInfo(ByVal request As RenreNo.KaveNegar.SendSimpleByLoginInfoRequest) As RenreNo.KaveNegar.SendSimpleByLoginInfoResponse Implements RenreNo.KaveNegar.v1.SendSimpleByLoginInfo
            Return MyBase.Channel.SendSimpleByLoginInfo(request)
        End Function
        
        ''' <summary>
        ''' Login-based twin of SendSimpleByApikey: it fills the same body fields, with userName and
        ''' password in place of the apikey.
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
            Dim retVal As RenreNo.KaveNegar.SendSimpleByLoginInfoResponse = CType(Me,RenreNo.KaveNegar.v1).SendSimpleByLoginInfo(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.SendSimpleByLoginInfoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendArrayByLoginInfo(ByVal request As RenreNo.KaveNegar.SendArrayByLoginInfoRequest) As RenreNo.KaveNegar.SendArrayByLoginInfoResponse Implements RenreNo.KaveNegar.v1.SendArrayByLoginInfo
            Return MyBase.Channel.SendArrayByLoginInfo(request)
        End Function
        
        ''' <summary>
        ''' Unlike the Simple sends, sender, message and msgmode are arrays alongside receptor,
        ''' while one unixdate covers the whole batch. The arrays go into the body as given, with no
        ''' copy and no check that their lengths agree, so the service decides what a mismatch
        ''' means.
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
            Dim retVal As RenreNo.KaveNegar.SendArrayByLoginInfoResponse = CType(Me,RenreNo.KaveNegar.v1).SendArrayByLoginInfo(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.SendArrayByLoginInfoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function SendArrayByApikey(ByVal request As RenreNo.KaveNegar.SendArrayByApikeyRequest) As RenreNo.KaveNegar.SendArrayByApikeyResponse Implements RenreNo.KaveNegar.v1.SendArrayByApikey
            Return MyBase.Channel.SendArrayByApikey(request)
        End Function
        
        ''' <summary>
        ''' Apikey version of SendArrayByLoginInfo. The same array arguments go into the body by
        ''' reference, without validation.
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
            Dim retVal As RenreNo.KaveNegar.SendArrayByApikeyResponse = CType(Me,RenreNo.KaveNegar.v1).SendArrayByApikey(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.SendArrayByApikeyResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetStatusByApikey(ByVal request As RenreNo.KaveNegar.GetStatusByApikeyRequest) As RenreNo.KaveNegar.GetStatusByApikeyResponse Implements RenreNo.KaveNegar.v1.GetStatusByApikey
            Return MyBase.Channel.GetStatusByApikey(request)
        End Function
        
        ''' <summary>
        ''' Sends the list of message ids in messageid and returns the reply's ArrayOfInt. The
        ''' service, not this code, decides how the returned values pair with the ids that were
        ''' sent.
        ''' </summary>
        Public Function GetStatusByApikey(ByVal apikey As String, ByVal messageid As RenreNo.KaveNegar.ArrayOfLong, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ArrayOfInt
            Dim inValue As RenreNo.KaveNegar.GetStatusByApikeyRequest = New RenreNo.KaveNegar.GetStatusByApikeyRequest()
            inValue.Body = New RenreNo.KaveNegar.GetStatusByApikeyRequestBody()
            inValue.Body.apikey = apikey
            inValue.Body.messageid = messageid
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.GetStatusByApikeyResponse = CType(Me,RenreNo.KaveNegar.v1).GetStatusByApikey(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.GetStatusByApikeyResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetStatusByLoginInfo(ByVal request As RenreNo.KaveNegar.GetStatusByLoginInfoRequest) As RenreNo.KaveNegar.GetStatusByLoginInfoResponse Implements RenreNo.KaveNegar.v1.GetStatusByLoginInfo
            Return MyBase.Channel.GetStatusByLoginInfo(request)
        End Function
        
        ''' <summary>
        ''' Login-based form of GetStatusByApikey, with userName and password in place of the
        ''' apikey. The outputs are handled the same way.
        ''' </summary>
        Public Function GetStatusByLoginInfo(ByVal userName As String, ByVal password As String, ByVal messageid As RenreNo.KaveNegar.ArrayOfLong, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ArrayOfInt
            Dim inValue As RenreNo.KaveNegar.GetStatusByLoginInfoRequest = New RenreNo.KaveNegar.GetStatusByLoginInfoRequest()
            inValue.Body = New RenreNo.KaveNegar.GetStatusByLoginInfoRequestBody()
            inValue.Body.userName = userName
            inValue.Body.password = password
            inValue.Body.messageid = messageid
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.GetStatusByLoginInfoResponse = CType(Me,RenreNo.KaveNegar.v1).GetStatusByLoginInfo(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.GetStatusByLoginInfoResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ReceiveByApikey(ByVal request As RenreNo.KaveNegar.ReceiveByApikeyRequest) As RenreNo.KaveNegar.ReceiveByApikeyResponse Implements RenreNo.KaveNegar.v1.ReceiveByApikey
            Return MyBase.Channel.ReceiveByApikey(request)
        End Function
        
        ''' <summary>
        ''' Reads incoming messages for lineNumber and sends the Integer isRead flag unchanged. The
        ''' result is a plain ApiRecive array rather than a wrapper type, returned exactly as the
        ''' reply carries it.
        ''' </summary>
        Public Function ReceiveByApikey(ByVal apikey As String, ByVal lineNumber As String, ByVal isRead As Integer, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ApiRecive()
            Dim inValue As RenreNo.KaveNegar.ReceiveByApikeyRequest = New RenreNo.KaveNegar.ReceiveByApikeyRequest()
            inValue.Body = New RenreNo.KaveNegar.ReceiveByApikeyRequestBody()
            inValue.Body.apikey = apikey
            inValue.Body.lineNumber = lineNumber
            inValue.Body.isRead = isRead
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.ReceiveByApikeyResponse = CType(Me,RenreNo.KaveNegar.v1).ReceiveByApikey(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.ReceiveByApikeyResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ReceiveByLoginInfo(ByVal request As RenreNo.KaveNegar.ReceiveByLoginInfoRequest) As RenreNo.KaveNegar.ReceiveByLoginInfoResponse Implements RenreNo.KaveNegar.v1.ReceiveByLoginInfo
            Return MyBase.Channel.ReceiveByLoginInfo(request)
        End Function
        
        ''' <summary>
        ''' Login-based form of ReceiveByApikey. The order of steps and the outputs are the same.
        ''' </summary>
        Public Function ReceiveByLoginInfo(ByVal userName As String, ByVal password As String, ByVal lineNumber As String, ByVal isRead As Integer, ByRef status As Integer, ByRef statusmessage As String) As RenreNo.KaveNegar.ApiRecive()
            Dim inValue As RenreNo.KaveNegar.ReceiveByLoginInfoRequest = New RenreNo.KaveNegar.ReceiveByLoginInfoRequest()
            inValue.Body = New RenreNo.KaveNegar.ReceiveByLoginInfoRequestBody()
            inValue.Body.userName = userName
            inValue.Body.password = password
            inValue.Body.lineNumber = lineNumber
            inValue.Body.isRead = isRead
            inValue.Body.status = status
            inValue.Body.statusmessage = statusmessage
            Dim retVal As RenreNo.KaveNegar.ReceiveByLoginInfoResponse = CType(Me,RenreNo.KaveNegar.v1).ReceiveByLoginInfo(inValue)
            status = retVal.Body.status
            statusmessage = retVal.Body.statusmessage
            Return retVal.Body.ReceiveByLoginInfoResult
        End Function
    End Class
End Namespace
