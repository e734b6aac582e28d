' Defines the request and response message types and a WCF client for an SMS web service contract,
' INiksmsWebservice, plus message contracts for a second service's SendSms and GetMultiDelivery
' operations. NiksmsWebserviceClient inherits ClientBase, and most operations appear twice. One
' form implements the interface and hands a fully built request message to the channel. The other
' form takes plain arguments, builds the request and its body, calls the interface form through a
' cast of Me, and returns the single result field from the response body. The Order values and XML
' names in the attributes decide the element layout on the wire, so they must match what the
' service expects.
Imports System.Runtime.Serialization

Namespace RenreNo.NikSMS

    ''' <summary>
    ''' Body of the GetSenderNumbers request, holding only the credentials. Because EmitDefaultValue
    ''' is false, a Nothing security value leaves its element out of the XML rather than writing an
    ''' empty or nil element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class GetSenderNumbersRequestBody

        ''' <summary>
        ''' Order 0 is the only position in this contract. A new member needs a higher Order so that
        ''' security stays the first element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As RenreNo.NikSMS.AuthenticationModel

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Sets the credentials at construction. GetSenderNumbers below uses the parameterless
        ''' constructor and assigns security afterwards instead.
        ''' </summary>
        Public Sub New(ByVal security As RenreNo.NikSMS.AuthenticationModel)
            MyBase.New
            Me.security = security
        End Sub
    End Class

    ''' <summary>
    ''' IsWrapped false means no extra wrapper element is added around the body member. The body
    ''' member itself becomes the top-level element of the SOAP body, under the name given on the
    ''' Body field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetSenderNumbersResponse

        ''' <summary>
        ''' The wire name comes from the Name argument, not from the field name Body. Renaming the
        ''' field is harmless, but changing Name or Namespace stops the server's element from
        ''' matching, so Body would stay Nothing after a call.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetSenderNumbersResponse", Order:=0)>  _
        Public Body As RenreNo.NikSMS.GetSenderNumbersResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Lets a response be built directly around an existing body, as in test code. The client
        ''' itself only reads responses that come back from the channel.
        ''' </summary>
        Public Sub New(ByVal Body As RenreNo.NikSMS.GetSenderNumbersResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    ''' <summary>
    ''' Data contract for the response payload; its single member carries the list of sender numbers
    ''' returned by the service.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class GetSenderNumbersResponseBody

        ''' <summary>
        ''' With EmitDefaultValue false, a missing element on the wire leaves this field Nothing.
        ''' GetSenderNumbers then returns Nothing rather than an empty list, so callers should check
        ''' for it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetSenderNumbersResult As RenreNo.NikSMS.ArrayOfString

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetSenderNumbersResult As RenreNo.NikSMS.ArrayOfString)
            MyBase.New
            Me.GetSenderNumbersResult = GetSenderNumbersResult
        End Sub
    End Class

    ''' <summary>
    ''' Each public call goes out over MyBase.Channel, which ClientBase creates from the endpoint
    ''' chosen in the constructor. An instance holds a communication object, so it should be closed
    ''' or disposed after use. Once the channel has faulted, the instance cannot be reused.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class NiksmsWebserviceClient
        Inherits System.ServiceModel.ClientBase(Of RenreNo.NikSMS.INiksmsWebservice)
        Implements RenreNo.NikSMS.INiksmsWebservice

        ''' <summary>
        ''' With no arguments, ClientBase looks up the endpoint for the INiksmsWebservice contract
        ''' in the application configuration.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Selects one named endpoint element from configuration, taking both its binding and its
        ''' address from there.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub

        ''' <summary>
        ''' Keeps the binding of the named configuration endpoint but sends to the given address
        ''' string instead of the configured one.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub

        ''' <summary>
        ''' Builds the client entirely in code, without reading configuration. The binding must suit
        ''' the address scheme, for example an HTTP binding for an http address.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub

        ''' <summary>
        ''' Passes a caller-built GroupSmsRequest to the channel unchanged. EditorBrowsable Advanced
        ''' hides this message-level form from IntelliSense so the simpler overload below is offered
        ''' first.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GroupSms(ByVal request As RenreNo.NikSMS.GroupSmsRequest) As RenreNo.NikSMS.GroupSmsResponse Implements RenreNo.NikSMS.INiksmsWebservice.GroupSms
            Return MyBase.Channel.GroupSms(request)
        End Function

        ''' <summary>
        ''' Wraps the two arguments as GroupSmsRequest.Body.security and Body.model, sends the
        ''' request, and returns only Body.GroupSmsResult. If a response ever arrives with Body set
        ''' to Nothing, the final line throws NullReferenceException.
        ''' </summary>
        Public Function GroupSms(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal model As RenreNo.NikSMS.GroupSmsModel) As RenreNo.NikSMS.ReturnSmsResult
            Dim inValue As RenreNo.NikSMS.GroupSmsRequest = New RenreNo.NikSMS.GroupSmsRequest()
            inValue.Body = New RenreNo.NikSMS.GroupSmsRequestBody()
            inValue.Body.security = security
            inValue.Body.model = model
            ' The cast to the interface makes the call go through the interface implementation
            ' above rather than this overload. So every convenience method reaches the channel
            ' through the same message-level member.
            Dim retVal As RenreNo.NikSMS.GroupSmsResponse = CType(Me,RenreNo.NikSMS.INiksmsWebservice).GroupSms(inValue)
            Return retVal.Body.GroupSmsResult
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AsyncGroupSms(ByVal request As RenreNo.NikSMS.AsyncGroupSmsRequest) As RenreNo.NikSMS.AsyncGroupSmsResponse Implements RenreNo.NikSMS.INiksmsWebservice.AsyncGroupSms
            Return MyBase.Channel.AsyncGroupSms(request)
        End Function

        ''' <summary>
        ''' Same building steps as GroupSms, plus callBackId and callBackUrl copied into the body as
        ''' given. A Nothing callBackId stays Nothing in the body. The call blocks until the
        ''' response arrives, and only the Long result is returned.
        ''' </summary>
        Public Function AsyncGroupSms(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal model As RenreNo.NikSMS.GroupSmsModel, ByVal callBackId As System.Nullable(Of Long), ByVal callBackUrl As String) As Long
            Dim inValue As RenreNo.NikSMS.AsyncGroupSmsRequest = New RenreNo.NikSMS.AsyncGroupSmsRequest()
            inValue.Body = New RenreNo.NikSMS.AsyncGroupSmsRequestBody()
            inValue.Body.security = security
            inValue.Body.model = model
            inValue.Body.callBackId = callBackId
            inValue.Body.callBackUrl = callBackUrl
            Dim retVal As RenreNo.NikSMS.AsyncGroupSmsResponse = CType(Me,RenreNo.NikSMS.INiksmsWebservice).AsyncGroupSms(inValue)
            Return retVal.Body.AsyncGroupSmsResult
        End Function

        ''' <summary>
        ''' Message-level form of the pattern-based group send, forwarded straight to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GroupSmsWithPattern(ByVal request As RenreNo.NikSMS.GroupSmsWithPatternRequest) As RenreNo.NikSMS.GroupSmsWithPatternResponse Implements RenreNo.NikSMS.INiksmsWebservice.GroupSmsWithPattern
            Return MyBase.Channel.GroupSmsWithPattern(request)
        End Function

        ''' <summary>
        ''' Same shape as GroupSms but with a GroupSmsWithPatternModel. It returns the
        ''' ReturnSmsResult held in Body.GroupSmsWithPatternResult.
        ''' </summary>
        Public Function GroupSmsWithPattern(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal model As RenreNo.NikSMS.GroupSmsWithPatternModel) As RenreNo.NikSMS.ReturnSmsResult
            Dim inValue As RenreNo.NikSMS.GroupSmsWithPatternRequest = New RenreNo.NikSMS.GroupSmsWithPatternRequest()
            inValue.Body = New RenreNo.NikSMS.GroupSmsWithPatternRequestBody()
            inValue.Body.security = security
            inValue.Body.model = model
            Dim retVal As RenreNo.NikSMS.GroupSmsWithPatternResponse = CType(Me,RenreNo.NikSMS.INiksmsWebservice).GroupSmsWithPattern(inValue)
            Return retVal.Body.GroupSmsWithPatternResult
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AsyncGroupSmsWithPattern(ByVal request As RenreNo.NikSMS.AsyncGroupSmsWithPatternRequest) As RenreNo.NikSMS.AsyncGroupSmsWithPatternResponse Implements RenreNo.NikSMS.INiksmsWebservice.AsyncGroupSmsWithPattern
            Return MyBase.Channel.AsyncGroupSmsWithPattern(request)
        End Function

        ''' <summary>
        ''' Pattern-based counterpart of AsyncGroupSms. The two callback arguments pass through
        ''' unchanged, and the Long from Body.AsyncGroupSmsWithPatternResult is returned.
        ''' </summary>
        Public Function AsyncGroupSmsWithPattern(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal model As RenreNo.NikSMS.GroupSmsWithPatternModel, ByVal callBackId As System.Nullable(Of Long), ByVal callBackUrl As String) As Long
            Dim inValue As RenreNo.NikSMS.AsyncGroupSmsWithPatternRequest = New RenreNo.NikSMS.AsyncGroupSmsWithPatternRequest()
            inValue.Body = New RenreNo.NikSMS.AsyncGroupSmsWithPatternRequestBody()
            inValue.Body.security = security
            inValue.Body.model = model
            inValue.Body.callBackId = callBackId
            inValue.Body.callBackUrl = callBackUrl
            Dim retVal As RenreNo.NikSMS.AsyncGroupSmsWithPatternResponse = CType(Me,RenreNo.NikSMS.INiksmsWebservice).AsyncGroupSmsWithPattern(inValue)
            Return retVal.Body.AsyncGroupSmsWithPatternResult
        End Function

        ''' <summary>
        ''' Message-level point-to-point send, forwarded to the channel without change.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function PtpSms(ByVal request As RenreNo.NikSMS.PtpSmsRequest) As RenreNo.NikSMS.PtpSmsResponse Implements RenreNo.NikSMS.INiksmsWebservice.PtpSms
            Return MyBase.Channel.PtpSms(request)
        End Function

        ''' <summary>
        ''' Puts security and a PtpSmsModel into the request body and returns Body.PtpSmsResult.
        ''' </summary>
        Public Function PtpSms(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal model As RenreNo.NikSMS.PtpSmsModel) As RenreNo.NikSMS.ReturnSmsResult
            Dim inValue As RenreNo.NikSMS.PtpSmsRequest = New RenreNo.NikSMS.PtpSmsRequest()
            inValue.Body = New RenreNo.NikSMS.PtpSmsRequestBody()
            inValue.Body.security = security
            inValue.Body.model = model
            Dim retVal As RenreNo.NikSMS.PtpSmsResponse = CType(Me,RenreNo.NikSMS.INiksmsWebservice).PtpSms(inValue)
            Return retVal.Body.PtpSmsResult
        End Function

        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function AsyncPtpSms(ByVal request As RenreNo.NikSMS.AsyncPtpSmsRequest) As RenreNo.NikSMS.AsyncPtpSmsResponse Implements RenreNo.NikSMS.INiksmsWebservice.AsyncPtpSms
            Return MyBase.Channel.AsyncPtpSms(request)
        End Function

        ''' <summary>
        ''' Point-to-point variant with callback fields. Both callback values are copied verbatim,
        ''' and the Long result is returned.
        ''' </summary>
        Public Function AsyncPtpSms(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal model As RenreNo.NikSMS.PtpSmsModel, ByVal callBackId As System.Nullable(Of Long), ByVal callBackUrl As String) As Long
            Dim inValue As RenreNo.NikSMS.AsyncPtpSmsRequest = New RenreNo.NikSMS.AsyncPtpSmsRequest()
            inValue.Body = New RenreNo.NikSMS.AsyncPtpSmsRequestBody()
            inValue.Body.security = security
            inValue.Body.model = model
            inValue.Body.callBackId = callBackId
            inValue.Body.callBackUrl = callBackUrl
            Dim retVal As RenreNo.NikSMS.AsyncPtpSmsResponse = CType(Me,RenreNo.NikSMS.INiksmsWebservice).AsyncPtpSms(inValue)
            Return retVal.Body.AsyncPtpSmsResult
        End Function

        ''' <summary>
        ''' Implements the interface's GetCredit under a prefixed name, so this message-level form
        ''' is reachable only through an INiksmsWebservice reference. The class's own GetCredit is
        ''' the unwrapping overload below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function NikSMS_INiksmsWebservice_GetCredit(ByVal request As RenreNo.NikSMS.GetCreditRequest) As RenreNo.NikSMS.GetCreditResponse Implements RenreNo.NikSMS.INiksmsWebservice.GetCredit
            Return MyBase.Channel.GetCredit(request)
        End Function

        ''' <summary>
        ''' Sends only the credentials and returns Body.GetCreditResult as an Integer. Because
        ''' Integer is a value type, an absent result reads as 0 rather than Nothing.
        ''' </summary>
        Public Function GetCredit(ByVal security As RenreNo.NikSMS.AuthenticationModel) As Integer
            Dim inValue As RenreNo.NikSMS.GetCreditRequest = New RenreNo.NikSMS.GetCreditRequest()
            inValue.Body = New RenreNo.NikSMS.GetCreditRequestBody()
            inValue.Body.security = security
            Dim retVal As RenreNo.NikSMS.GetCreditResponse = CType(Me,RenreNo.NikSMS.INiksmsWebservice).GetCredit(inValue)
            Return retVal.Body.GetCreditResult
        End Function

        ''' <summary>
        ''' Prefixed implementation of GetDiscountCredit, reached through the interface cast in the
        ''' overload below.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function NikSMS_INiksmsWebservice_GetDiscountCredit(ByVal request As RenreNo.NikSMS.GetDiscountCreditRequest) As RenreNo.NikSMS.GetDiscountCreditResponse Implements RenreNo.NikSMS.INiksmsWebservice.GetDiscountCredit
            Return MyBase.Channel.GetDiscountCredit(request)
        End Function

        ''' <summary>
        ''' Credentials-only request returning the Integer in Body.GetDiscountCreditResult.
        ''' </summary>
        Public Function GetDiscountCredit(ByVal security As RenreNo.NikSMS.AuthenticationModel) As Integer
            Dim inValue As RenreNo.NikSMS.GetDiscountCreditRequest = New RenreNo.NikSMS.GetDiscountCreditRequest()
            inValue.Body = New RenreNo.NikSMS.GetDiscountCreditRequestBody()
            inValue.Body.security = security
            Dim retVal As RenreNo.NikSMS.GetDiscountCreditResponse = CType(Me,RenreNo.NikSMS.INiksmsWebservice).GetDiscountCredit(inValue)
            Return retVal.Body.GetDiscountCreditResult
        End Function

        ''' <summary>
        ''' Prefixed implementation of GetPanelExpireDate, forwarded to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function NikSMS_INiksmsWebservice_GetPanelExpireDate(ByVal request As RenreNo.NikSMS.GetPanelExpireDateRequest) As RenreNo.NikSMS.GetPanelExpireDateResponse Implements RenreNo.NikSMS.INiksmsWebservice.GetPanelExpireDate
            Return MyBase.Channel.GetPanelExpireDate(request)
        End Function

        ''' <summary>
        ''' Returns Nullable(Of Date), so callers must handle Nothing when the response carries no
        ''' date.
        ''' </summary>
        Public Function GetPanelExpireDate(ByVal security As RenreNo.NikSMS.AuthenticationModel) As System.Nullable(Of Date)
            Dim inValue As RenreNo.NikSMS.GetPanelExpireDateRequest = New RenreNo.NikSMS.GetPanelExpireDateRequest()
            inValue.Body = New RenreNo.NikSMS.GetPanelExpireDateRequestBody()
            inValue.Body.security = security
            Dim retVal As RenreNo.NikSMS.GetPanelExpireDateResponse = CType(Me,RenreNo.NikSMS.INiksmsWebservice).GetPanelExpireDate(inValue)
            Return retVal.Body.GetPanelExpireDateResult
        End Function

        ''' <summary>
        ''' Message-level retrieval of received messages, forwarded to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetReceiveSms(ByVal request As RenreNo.NikSMS.GetReceiveSmsRequest) As RenreNo.NikSMS.GetReceiveSmsResponse Implements RenreNo.NikSMS.INiksmsWebservice.GetReceiveSms
            Return MyBase.Channel.GetReceiveSms(request)
        End Function

        ''' <summary>
        ''' Both date bounds are nullable and are copied into the body as given. The returned
        ''' GetReceiveSmsModel array comes straight from the response body and may be Nothing.
        ''' </summary>
        Public Function GetReceiveSms(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal startDate As System.Nullable(Of Date), ByVal endDate As System.Nullable(Of Date)) As RenreNo.NikSMS.GetReceiveSmsModel()
            Dim inValue As RenreNo.NikSMS.GetReceiveSmsRequest = New RenreNo.NikSMS.GetReceiveSmsRequest()
            inValue.Body = New RenreNo.NikSMS.GetReceiveSmsRequestBody()
            inValue.Body.security = security
            inValue.Body.startDate = startDate
            inValue.Body.endDate = endDate
            Dim retVal As RenreNo.NikSMS.GetReceiveSmsResponse = CType(Me,RenreNo.NikSMS.INiksmsWebservice).GetReceiveSms(inValue)
            Return retVal.Body.GetReceiveSmsResult
        End Function

        ''' <summary>
        ''' Message-level form of ResetReceiveSmsVisitedStatus, forwarded to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function ResetReceiveSmsVisitedStatus(ByVal request As RenreNo.NikSMS.ResetReceiveSmsVisitedStatusRequest) As RenreNo.NikSMS.ResetReceiveSmsVisitedStatusResponse Implements RenreNo.NikSMS.INiksmsWebservice.ResetReceiveSmsVisitedStatus
            Return MyBase.Channel.ResetReceiveSmsVisitedStatus(request)
        End Function

        ''' <summary>
        ''' Takes the same nullable date range as GetReceiveSms and returns the Boolean in
        ''' Body.ResetReceiveSmsVisitedStatusResult.
        ''' </summary>
        Public Function ResetReceiveSmsVisitedStatus(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal startDate As System.Nullable(Of Date), ByVal endDate As System.Nullable(Of Date)) As Boolean
            Dim inValue As RenreNo.NikSMS.ResetReceiveSmsVisitedStatusRequest = New RenreNo.NikSMS.ResetReceiveSmsVisitedStatusRequest()
            inValue.Body = New RenreNo.NikSMS.ResetReceiveSmsVisitedStatusRequestBody()
            inValue.Body.security = security
            inValue.Body.startDate = startDate
            inValue.Body.endDate = endDate
            Dim retVal As RenreNo.NikSMS.ResetReceiveSmsVisitedStatusResponse = CType(Me,RenreNo.NikSMS.INiksmsWebservice).ResetReceiveSmsVisitedStatus(inValue)
            Return retVal.Body.ResetReceiveSmsVisitedStatusResult
        End Function

        ''' <summary>
        ''' Message-level delivery-status query, forwarded to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetSmsDelivery(ByVal request As RenreNo.NikSMS.GetSmsDeliveryRequest) As RenreNo.NikSMS.GetSmsDeliveryResponse Implements RenreNo.NikSMS.INiksmsWebservice.GetSmsDelivery
            Return MyBase.Channel.GetSmsDelivery(request)
        End Function

        ''' <summary>
        ''' Sends the ids as an ArrayOfLong and returns the SmsStatus array from
        ''' Body.GetSmsDeliveryResult.
        ''' </summary>
        Public Function GetSmsDelivery(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal nikIds As RenreNo.NikSMS.ArrayOfLong) As RenreNo.NikSMS.SmsStatus()
            Dim inValue As RenreNo.NikSMS.GetSmsDeliveryRequest = New RenreNo.NikSMS.GetSmsDeliveryRequest()
            inValue.Body = New RenreNo.NikSMS.GetSmsDeliveryRequestBody()
            inValue.Body.security = security
            inValue.Body.nikIds = nikIds
            Dim retVal As RenreNo.NikSMS.GetSmsDeliveryResponse = CType(Me,RenreNo.NikSMS.INiksmsWebservice).GetSmsDelivery(inValue)
            Return retVal.Body.GetSmsDeliveryResult
        End Function

        ''' <summary>
        ''' Message-level delivery lookup by caller-side id, forwarded to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function GetSmsDeliveryWithClientId(ByVal request As RenreNo.NikSMS.GetSmsDeliveryWithClientIdRequest) As RenreNo.NikSMS.GetSmsDeliveryWithClientIdResponse Implements RenreNo.NikSMS.INiksmsWebservice.GetSmsDeliveryWithClientId
            Return MyBase.Channel.GetSmsDeliveryWithClientId(request)
        End Function

        ''' <summary>
        ''' yourId is a plain Long, not nullable, so a value is always set in the body, with 0 if
        ''' the caller passes 0.
        ''' </summary>
        Public Function GetSmsDeliveryWithClientId(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal yourId As Long) As RenreNo.NikSMS.GetSmsDeliveryWithClientIdModel
            Dim inValue As RenreNo.NikSMS.GetSmsDeliveryWithClientIdRequest = New RenreNo.NikSMS.GetSmsDeliveryWithClientIdRequest()
            inValue.Body = New RenreNo.NikSMS.GetSmsDeliveryWithClientIdRequestBody()
            inValue.Body.security = security
            inValue.Body.yourId = yourId
            Dim retVal As RenreNo.NikSMS.GetSmsDeliveryWithClientIdResponse = CType(Me,RenreNo.NikSMS.INiksmsWebservice).GetSmsDeliveryWithClientId(inValue)
            Return retVal.Body.GetSmsDeliveryWithClientIdResult
        End Function

        ''' <summary>
        ''' Prefixed implementation of GetServertime, forwarded to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function NikSMS_INiksmsWebservice_GetServertime(ByVal request As RenreNo.NikSMS.GetServertimeRequest) As RenreNo.NikSMS.GetServertimeResponse Implements RenreNo.NikSMS.INiksmsWebservice.GetServertime
            Return MyBase.Channel.GetServertime(request)
        End Function

        ''' <summary>
        ''' Returns the server time exactly as the String in the response. It is not parsed into a
        ''' Date here.
        ''' </summary>
        Public Function GetServertime(ByVal security As RenreNo.NikSMS.AuthenticationModel) As String
            Dim inValue As RenreNo.NikSMS.GetServertimeRequest = New RenreNo.NikSMS.GetServertimeRequest()
            inValue.Body = New RenreNo.NikSMS.GetServertimeRequestBody()
            inValue.Body.security = security
            Dim retVal As RenreNo.NikSMS.GetServertimeResponse = CType(Me,RenreNo.NikSMS.INiksmsWebservice).GetServertime(inValue)
            Return retVal.Body.GetServertimeResult
        End Function

        ''' <summary>
        ''' Prefixed implementation of GetSenderNumbers, forwarded to the channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function NikSMS_INiksmsWebservice_GetSenderNumbers(ByVal request As RenreNo.NikSMS.GetSenderNumbersRequest) As RenreNo.NikSMS.GetSenderNumbersResponse Implements RenreNo.NikSMS.INiksmsWebservice.GetSenderNumbers
            Return MyBase.Channel.GetSenderNumbers(request)
        End Function

        ''' <summary>
        ''' Builds a GetSenderNumbersRequest around the body class defined at the top and returns
        ''' its ArrayOfString result, which may be Nothing.
        ''' </summary>
        Public Function GetSenderNumbers(ByVal security As RenreNo.NikSMS.AuthenticationModel) As RenreNo.NikSMS.ArrayOfString
            Dim inValue As RenreNo.NikSMS.GetSenderNumbersRequest = New RenreNo.NikSMS.GetSenderNumbersRequest()
            inValue.Body = New RenreNo.NikSMS.GetSenderNumbersRequestBody()
            inValue.Body.security = security
            Dim retVal As RenreNo.NikSMS.GetSenderNumbersResponse = CType(Me,RenreNo.NikSMS.INiksmsWebservice).GetSenderNumbers(inValue)
            Return retVal.Body.GetSenderNumbersResult
        End Function
    End Class
End Namespace

Namespace RenreNo.Razpayamak

    ''' <summary>
    ''' Wrapped message contract: the fields below become child elements of a SendSms wrapper
    ''' element, in ascending Order from 0 to 8. Reordering the Order values changes the element
    ''' sequence the service receives.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendSms", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SendSmsRequest

        ''' <summary>
        ''' The username and password travel as ordinary body elements alongside the message data.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public username As String

        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public password As String

        ''' <summary>
        ''' Brackets are needed because To is a Visual Basic keyword. The element name on the wire
        ''' is still "to".
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public [to]() As String

        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)>  _
        Public from As String

        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=4)>  _
        Public text As String

        ''' <summary>
        ''' isflash is a Boolean value type, so it is always present in the message and defaults to
        ''' False.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=5)>  _
        Public isflash As Boolean

        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=6)>  _
        Public udh As String

        ''' <summary>
        ''' recId and status appear in both SendSmsRequest and SendSmsResponse. A caller can send
        ''' values in the request and read the returned values from the response's fields of the
        ''' same name.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=7)>  _
        Public recId() As Long

        ''' <summary>
        ''' XmlElementAttribute with base64Binary asks for the byte array to be written as base64
        ''' text. This attribute takes effect when the XmlSerializer handles the contract.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=8),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public status() As Byte

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Assigns all nine fields in the same order as their Order values. Adding a field means
        ''' adding both a parameter here and a new Order number.
        ''' </summary>
        Public Sub New(ByVal username As String, ByVal password As String, ByVal [to]() As String, ByVal from As String, ByVal text As String, ByVal isflash As Boolean, ByVal udh As String, ByVal recId() As Long, ByVal status() As Byte)
            MyBase.New
            Me.username = username
            Me.password = password
            Me.[to] = [to]
            Me.from = from
            Me.text = text
            Me.isflash = isflash
            Me.udh = udh
            Me.recId = recId
            Me.status = status
        End Sub
    End Class

    ''' <summary>
    ''' Wrapped response whose child elements sit under a SendSmsResponse wrapper, in Order 0 to 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendSmsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class SendSmsResponse

        ''' <summary>
        ''' Integer result of the send. Its meaning is defined by the service, not by this code.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public SendSmsResult As Integer

        ''' <summary>
        ''' Receives the recId values the service returns. It is Nothing if the response holds no
        ''' such element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public recId() As Long

        ''' <summary>
        ''' Returned status bytes, written as base64 text in the XML in the same way as the
        ''' request's status field.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public status() As Byte

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal SendSmsResult As Integer, ByVal recId() As Long, ByVal status() As Byte)
            MyBase.New
            Me.SendSmsResult = SendSmsResult
            Me.recId = recId
            Me.status = status
        End Sub
    End Class

    ''' <summary>
    ''' Wrapped request for GetMultiDelivery. Unlike the Long array in the SendSms messages, its
    ''' recId is a single String, so ids from SendSmsResponse must be turned into text before being
    ''' placed here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetMultiDelivery", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetMultiDeliveryRequest

        ''' <summary>
        ''' The only body element, at Order 0, inside the GetMultiDelivery wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public recId As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal recId As String)
            MyBase.New
            Me.recId = recId
        End Sub
    End Class

    ''' <summary>
    ''' Wrapped response for GetMultiDelivery, carrying a single result element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="GetMultiDeliveryResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true)>  _
    Public Class GetMultiDeliveryResponse

        ''' <summary>
        ''' The result is raw bytes sent as base64 text. This class hands them to the caller without
        ''' interpreting them.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public GetMultiDeliveryResult() As Byte

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Sets the result bytes directly, keeping the same array reference rather than a copy.
        ''' </summary>
        Public Sub New(ByVal GetMultiDeliveryResult() As Byte)
            MyBase.New
            Me.GetMultiDeliveryResult = GetMultiDeliveryResult
        End Sub
    End Class
End Namespace
