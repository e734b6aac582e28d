' Defines the SOAP message shapes for several operations of a remote service, plus the typed
' client that sends them. Each operation pairs an outer message-contract class with a
' data-contract body class. The outer class has one Body member, serialized unwrapped as the
' operation's element. The body class holds the fields in a fixed Order. NiksmsWebserviceClient
' exposes each of its operations twice: an interface member that hands the outer message straight
' to the channel, and a public overload taking plain arguments. That overload builds the message
' and body, calls the interface member, and returns the one result field of the reply body.
Option Strict On
Option Explicit On


Namespace LanriFen.NikSMS
    
    ''' <summary>
    ''' Reply envelope for ResetReceiveSmsVisitedStatus. IsWrapped is false, so no extra wrapper
    ''' element is added. The Body field itself is read as the element named in its
    ''' MessageBodyMember attribute, so that name and namespace must match what the service sends.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class ResetReceiveSmsVisitedStatusResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="ResetReceiveSmsVisitedStatusResponse", Order:=0)>  _
        Public Body As LanriFen.NikSMS.ResetReceiveSmsVisitedStatusResponseBody
        
        ''' <summary>
        ''' Leaves Body as Nothing; the channel fills it when reading a reply.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Lets a caller supply a ready body in one step instead of assigning Body afterwards.
        ''' </summary>
        Public Sub New(ByVal Body As LanriFen.NikSMS.ResetReceiveSmsVisitedStatusResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Request envelope for GetSmsDelivery. The unwrapped Body goes on the wire as the
    ''' GetSmsDelivery element, carrying security and nikIds.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetSmsDeliveryRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetSmsDelivery", Order:=0)>  _
        Public Body As LanriFen.NikSMS.GetSmsDeliveryRequestBody
        
        ''' <summary>
        ''' Leaves Body as Nothing. This is why the client overload assigns a new
        ''' GetSmsDeliveryRequestBody right after constructing the request.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As LanriFen.NikSMS.GetSmsDeliveryRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Serialized by DataContractSerializer in the given namespace. Members are written by Order:
    ''' security (0) comes before nikIds (1). Renumbering Order changes the element sequence the
    ''' service receives.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class GetSmsDeliveryRequestBody
        
        ''' <summary>
        ''' With EmitDefaultValue false, a Nothing security is left out of the message entirely
        ''' rather than sent as a nil element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As LanriFen.NikSMS.AuthenticationModel
        
        ''' <summary>
        ''' The same rule applies to nikIds. A Nothing list is omitted, but an ArrayOfLong instance
        ''' with zero items is not a default value and is still written.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public nikIds As LanriFen.NikSMS.ArrayOfLong
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Produces the same body the client overload builds by assigning the two fields one at a
        ''' time.
        ''' </summary>
        Public Sub New(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal nikIds As LanriFen.NikSMS.ArrayOfLong)
            MyBase.New
            Me.security = security
            Me.nikIds = nikIds
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply envelope for GetSmsDelivery. The client's GetSmsDelivery overload returns
    ''' Body.GetSmsDeliveryResult from it.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetSmsDeliveryResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetSmsDeliveryResponse", Order:=0)>  _
        Public Body As LanriFen.NikSMS.GetSmsDeliveryResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As LanriFen.NikSMS.GetSmsDeliveryResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Holds the status array that GetSmsDelivery returns.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class GetSmsDeliveryResponseBody
        
        ''' <summary>
        ''' EmitDefaultValue false means a Nothing array is not written. If the element is missing
        ''' from a reply, the field stays Nothing. Callers of GetSmsDelivery therefore have to
        ''' handle Nothing as well as an empty array.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetSmsDeliveryResult() As LanriFen.NikSMS.SmsStatus
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetSmsDeliveryResult() As LanriFen.NikSMS.SmsStatus)
            MyBase.New
            Me.GetSmsDeliveryResult = GetSmsDeliveryResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Request envelope for looking up delivery by one Long yourId, rather than by the nikIds list
    ''' that GetSmsDeliveryRequest carries.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetSmsDeliveryWithClientIdRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetSmsDeliveryWithClientId", Order:=0)>  _
        Public Body As LanriFen.NikSMS.GetSmsDeliveryWithClientIdRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As LanriFen.NikSMS.GetSmsDeliveryWithClientIdRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Body for GetSmsDeliveryWithClientId: security at Order 0, then yourId at Order 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class GetSmsDeliveryWithClientIdRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As LanriFen.NikSMS.AuthenticationModel
        
        ''' <summary>
        ''' Unlike the reference-typed members, yourId has no EmitDefaultValue false. A Long cannot
        ''' be Nothing, so the element is always written, including when its value is 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public yourId As Long
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fills both members; the client overload assigns the same two fields after the
        ''' parameterless constructor instead.
        ''' </summary>
        Public Sub New(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal yourId As Long)
            MyBase.New
            Me.security = security
            Me.yourId = yourId
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply envelope whose body supplies the GetSmsDeliveryWithClientIdModel that the client
    ''' returns.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetSmsDeliveryWithClientIdResponse
        
        ''' <summary>
        ''' The element name must match the reply exactly for this Body to be read from the message.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetSmsDeliveryWithClientIdResponse", Order:=0)>  _
        Public Body As LanriFen.NikSMS.GetSmsDeliveryWithClientIdResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As LanriFen.NikSMS.GetSmsDeliveryWithClientIdResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply envelope for GetServertime. The client returns the String result held by this Body.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetServertimeResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetServertimeResponse", Order:=0)>  _
        Public Body As LanriFen.NikSMS.GetServertimeResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As LanriFen.NikSMS.GetServertimeResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Request envelope for GetSenderNumbers; its body carries only the security model.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetSenderNumbersRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetSenderNumbers", Order:=0)>  _
        Public Body As LanriFen.NikSMS.GetSenderNumbersRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As LanriFen.NikSMS.GetSenderNumbersRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Single-member body. With EmitDefaultValue false on security, a Nothing argument yields an
    ''' empty GetSenderNumbers element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class GetSenderNumbersRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As LanriFen.NikSMS.AuthenticationModel
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the one member, matching what the client overload does after the parameterless
        ''' constructor.
        ''' </summary>
        Public Sub New(ByVal security As LanriFen.NikSMS.AuthenticationModel)
            MyBase.New
            Me.security = security
        End Sub
    End Class
    
    ''' <summary>
    ''' The result is typed as ArrayOfString rather than a String() array. The client hands that
    ''' collection type back to callers unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class GetSenderNumbersResponseBody
        
        ''' <summary>
        ''' Omitted from the wire when Nothing. A reply without this element leaves it Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetSenderNumbersResult As LanriFen.NikSMS.ArrayOfString
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetSenderNumbersResult As LanriFen.NikSMS.ArrayOfString)
            MyBase.New
            Me.GetSenderNumbersResult = GetSenderNumbersResult
        End Sub
    End Class
    
    ''' <summary>
    ''' ClientBase supplies Channel, an INiksmsWebservice proxy created for the endpoint the chosen
    ''' constructor describes. The client holds a communication object, so callers Close it after
    ''' use, or Abort it once it has faulted.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class NiksmsWebserviceClient
        Inherits System.ServiceModel.ClientBase(Of LanriFen.NikSMS.INiksmsWebservice)
        Implements LanriFen.NikSMS.INiksmsWebservice
        
        ''' <summary>
        ''' Uses the one endpoint for this contract found in the application configuration.
        ''' ClientBase throws if it cannot pick a single endpoint.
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
        ''' Takes the binding from the named configuration endpoint, but sends to remoteAddress
        ''' instead of the configured address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Builds the client wholly in code, so no configuration entry is needed.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Message-level form of GroupSms. It passes the request to the channel unchanged and
        ''' returns the reply envelope as received. It is marked Advanced, so editors hide it in
        ''' favor of the plain-argument overload.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GroupSms(ByVal request As LanriFen.NikSMS.GroupSmsRequest) As LanriFen.NikSMS.GroupSmsResponse Implements LanriFen.NikSMS.INiksmsWebservice.GroupSms
            Return MyBase.Channel.GroupSms(request)
        End Function
        
        ''' <summary>
        ''' Wraps the two arguments in a fresh request and body, sends them through the
        ''' message-level form, and returns only Body.GroupSmsResult. Every plain-argument overload
        ''' below follows these same build, send and unwrap steps.
        ''' </summary>
        Public Function GroupSms(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal model As LanriFen.NikSMS.GroupSmsModel) As LanriFen.NikSMS.ReturnSmsResult
            Dim inValue As LanriFen.NikSMS.GroupSmsRequest = New LanriFen.NikSMS.GroupSmsRequest()
            inValue.Body = New LanriFen.NikSMS.GroupSmsRequestBody()
            inValue.Body.security = security
            inValue.Body.model = model
            ' The cast to INiksmsWebservice calls the operation through the interface member. Both
            ' forms therefore share one channel call per operation.
            Dim retVal As LanriFen.NikSMS.GroupSmsResponse = CType(Me,LanriFen.NikSMS.INiksmsWebservice).GroupSms(inValue)
            ' If the reply body were Nothing, this unwrap would raise NullReferenceException. The
            ' same applies to each overload below.
            Return retVal.Body.GroupSmsResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function AsyncGroupSms(ByVal request As LanriFen.NikSMS.AsyncGroupSmsRequest) As LanriFen.NikSMS.AsyncGroupSmsResponse Implements LanriFen.NikSMS.INiksmsWebservice.AsyncGroupSms
            Return MyBase.Channel.AsyncGroupSms(request)
        End Function
        
        ''' <summary>
        ''' Adds callBackId and callBackUrl to the GroupSms arguments. callBackId is Nullable, so
        ''' Nothing can be passed to leave it without a value. The result is a Long, not a
        ''' ReturnSmsResult.
        ''' </summary>
        Public Function AsyncGroupSms(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal model As LanriFen.NikSMS.GroupSmsModel, ByVal callBackId As System.Nullable(Of Long), ByVal callBackUrl As String) As Long
            Dim inValue As LanriFen.NikSMS.AsyncGroupSmsRequest = New LanriFen.NikSMS.AsyncGroupSmsRequest()
            inValue.Body = New LanriFen.NikSMS.AsyncGroupSmsRequestBody()
            inValue.Body.security = security
            inValue.Body.model = model
            inValue.Body.callBackId = callBackId
            inValue.Body.callBackUrl = callBackUrl
            Dim retVal As LanriFen.NikSMS.AsyncGroupSmsResponse = CType(Me,LanriFen.NikSMS.INiksmsWebservice).AsyncGroupSms(inValue)
            ' Only the Long from the reply body reaches the caller; the rest of the envelope is
            ' discarded.
            Return retVal.Body.AsyncGroupSmsResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GroupSmsWithPattern(ByVal request As LanriFen.NikSMS.GroupSmsWithPatternRequest) As LanriFen.NikSMS.GroupSmsWithPatternResponse Implements LanriFen.NikSMS.INiksmsWebservice.GroupSmsWithPattern
            Return MyBase.Channel.GroupSmsWithPattern(request)
        End Function
        
        ''' <summary>
        ''' Same steps as GroupSms, but the model is a GroupSmsWithPatternModel, and the result
        ''' comes from GroupSmsWithPatternResult.
        ''' </summary>
        Public Function GroupSmsWithPattern(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal model As LanriFen.NikSMS.GroupSmsWithPatternModel) As LanriFen.NikSMS.ReturnSmsResult
            Dim inValue As LanriFen.NikSMS.GroupSmsWithPatternRequest = New LanriFen.NikSMS.GroupSmsWithPatternRequest()
            inValue.Body = New LanriFen.NikSMS.GroupSmsWithPatternRequestBody()
            inValue.Body.security = security
            inValue.Body.model = model
            Dim retVal As LanriFen.NikSMS.GroupSmsWithPatternResponse = CType(Me,LanriFen.NikSMS.INiksmsWebservice).GroupSmsWithPattern(inValue)
            Return retVal.Body.GroupSmsWithPatternResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function AsyncGroupSmsWithPattern(ByVal request As LanriFen.NikSMS.AsyncGroupSmsWithPatternRequest) As LanriFen.NikSMS.AsyncGroupSmsWithPatternResponse Implements LanriFen.NikSMS.INiksmsWebservice.AsyncGroupSmsWithPattern
            Return MyBase.Channel.AsyncGroupSmsWithPattern(request)
        End Function
        
        ''' <summary>
        ''' Pattern variant of AsyncGroupSms. It takes the same callBackId and callBackUrl pair and
        ''' likewise returns a Long.
        ''' </summary>
        Public Function AsyncGroupSmsWithPattern(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal model As LanriFen.NikSMS.GroupSmsWithPatternModel, ByVal callBackId As System.Nullable(Of Long), ByVal callBackUrl As String) As Long
            Dim inValue As LanriFen.NikSMS.AsyncGroupSmsWithPatternRequest = New LanriFen.NikSMS.AsyncGroupSmsWithPatternRequest()
            inValue.Body = New LanriFen.NikSMS.AsyncGroupSmsWithPatternRequestBody()
            inValue.Body.security = security
            inValue.Body.model = model
            inValue.Body.callBackId = callBackId
            inValue.Body.callBackUrl = callBackUrl
            Dim retVal As LanriFen.NikSMS.AsyncGroupSmsWithPatternResponse = CType(Me,LanriFen.NikSMS.INiksmsWebservice).AsyncGroupSmsWithPattern(inValue)
            Return retVal.Body.AsyncGroupSmsWithPatternResult
        End Function
        
        ''' <summary>
        ''' Message-level PtpSms; it forwards the request to the channel unchanged.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function PtpSms(ByVal request As LanriFen.NikSMS.PtpSmsRequest) As LanriFen.NikSMS.PtpSmsResponse Implements LanriFen.NikSMS.INiksmsWebservice.PtpSms
            Return MyBase.Channel.PtpSms(request)
        End Function
        
        ''' <summary>
        ''' Takes a PtpSmsModel and returns the same ReturnSmsResult type as GroupSms and
        ''' GroupSmsWithPattern.
        ''' </summary>
        Public Function PtpSms(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal model As LanriFen.NikSMS.PtpSmsModel) As LanriFen.NikSMS.ReturnSmsResult
            Dim inValue As LanriFen.NikSMS.PtpSmsRequest = New LanriFen.NikSMS.PtpSmsRequest()
            inValue.Body = New LanriFen.NikSMS.PtpSmsRequestBody()
            inValue.Body.security = security
            inValue.Body.model = model
            Dim retVal As LanriFen.NikSMS.PtpSmsResponse = CType(Me,LanriFen.NikSMS.INiksmsWebservice).PtpSms(inValue)
            Return retVal.Body.PtpSmsResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function AsyncPtpSms(ByVal request As LanriFen.NikSMS.AsyncPtpSmsRequest) As LanriFen.NikSMS.AsyncPtpSmsResponse Implements LanriFen.NikSMS.INiksmsWebservice.AsyncPtpSms
            Return MyBase.Channel.AsyncPtpSms(request)
        End Function
        
        ''' <summary>
        ''' PtpSms with the callback pair added; it returns the Long from AsyncPtpSmsResult.
        ''' </summary>
        Public Function AsyncPtpSms(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal model As LanriFen.NikSMS.PtpSmsModel, ByVal callBackId As System.Nullable(Of Long), ByVal callBackUrl As String) As Long
            Dim inValue As LanriFen.NikSMS.AsyncPtpSmsRequest = New LanriFen.NikSMS.AsyncPtpSmsRequest()
            inValue.Body = New LanriFen.NikSMS.AsyncPtpSmsRequestBody()
            inValue.Body.security = security
            inValue.Body.model = model
            inValue.Body.callBackId = callBackId
            inValue.Body.callBackUrl = callBackUrl
            Dim retVal As LanriFen.NikSMS.AsyncPtpSmsResponse = CType(Me,LanriFen.NikSMS.INiksmsWebservice).AsyncPtpSms(inValue)
            Return retVal.Body.AsyncPtpSmsResult
        End Function
        
        ''' <summary>
        ''' Bound to INiksmsWebservice.GetCredit by its Implements clause, not by its name. Renaming
        ''' it does not change the contract, and the public GetCredit below remains the
        ''' plain-argument form.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function NikSMS_INiksmsWebservice_GetCredit(ByVal request As LanriFen.NikSMS.GetCreditRequest) As LanriFen.NikSMS.GetCreditResponse Implements LanriFen.NikSMS.INiksmsWebservice.GetCredit
            Return MyBase.Channel.GetCredit(request)
        End Function
        
        ''' <summary>
        ''' Sends only the security model and returns the Integer result from the reply body.
        ''' </summary>
        Public Function GetCredit(ByVal security As LanriFen.NikSMS.AuthenticationModel) As Integer
            Dim inValue As LanriFen.NikSMS.GetCreditRequest = New LanriFen.NikSMS.GetCreditRequest()
            inValue.Body = New LanriFen.NikSMS.GetCreditRequestBody()
            inValue.Body.security = security
            Dim retVal As LanriFen.NikSMS.GetCreditResponse = CType(Me,LanriFen.NikSMS.INiksmsWebservice).GetCredit(inValue)
            Return retVal.Body.GetCreditResult
        End Function
        
        ''' <summary>
        ''' Message-level GetDiscountCredit, kept under its own name and bound by Implements, like
        ''' GetCredit above.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function NikSMS_INiksmsWebservice_GetDiscountCredit(ByVal request As LanriFen.NikSMS.GetDiscountCreditRequest) As LanriFen.NikSMS.GetDiscountCreditResponse Implements LanriFen.NikSMS.INiksmsWebservice.GetDiscountCredit
            Return MyBase.Channel.GetDiscountCredit(request)
        End Function
        
        ''' <summary>
        ''' Same shape as GetCredit; it also returns an Integer.
        ''' </summary>
        Public Function GetDiscountCredit(ByVal security As LanriFen.NikSMS.AuthenticationModel) As Integer
            Dim inValue As LanriFen.NikSMS.GetDiscountCreditRequest = New LanriFen.NikSMS.GetDiscountCreditRequest()
            inValue.Body = New LanriFen.NikSMS.GetDiscountCreditRequestBody()
            inValue.Body.security = security
            Dim retVal As LanriFen.NikSMS.GetDiscountCreditResponse = CType(Me,LanriFen.NikSMS.INiksmsWebservice).GetDiscountCredit(inValue)
            Return retVal.Body.GetDiscountCreditResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function NikSMS_INiksmsWebservice_GetPanelExpireDate(ByVal request As LanriFen.NikSMS.GetPanelExpireDateRequest) As LanriFen.NikSMS.GetPanelExpireDateResponse Implements LanriFen.NikSMS.INiksmsWebservice.GetPanelExpireDate
            Return MyBase.Channel.GetPanelExpireDate(request)
        End Function
        
        ''' <summary>
        ''' The result is Nullable(Of Date), so a reply can carry no date, and callers receive
        ''' Nothing in that case.
        ''' </summary>
        Public Function GetPanelExpireDate(ByVal security As LanriFen.NikSMS.AuthenticationModel) As System.Nullable(Of Date)
            Dim inValue As LanriFen.NikSMS.GetPanelExpireDateRequest = New LanriFen.NikSMS.GetPanelExpireDateRequest()
            inValue.Body = New LanriFen.NikSMS.GetPanelExpireDateRequestBody()
            inValue.Body.security = security
            Dim retVal As LanriFen.NikSMS.GetPanelExpireDateResponse = CType(Me,LanriFen.NikSMS.INiksmsWebservice).GetPanelExpireDate(inValue)
            Return retVal.Body.GetPanelExpireDateResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetReceiveSms(ByVal request As LanriFen.NikSMS.GetReceiveSmsRequest) As LanriFen.NikSMS.GetReceiveSmsResponse Implements LanriFen.NikSMS.INiksmsWebservice.GetReceiveSms
            Return MyBase.Channel.GetReceiveSms(request)
        End Function
        
        ''' <summary>
        ''' startDate and endDate are copied into the body as given, Nothing included. The result is
        ''' the GetReceiveSmsModel array taken from the reply body.
        ''' </summary>
        Public Function GetReceiveSms(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal startDate As System.Nullable(Of Date), ByVal endDate As System.Nullable(Of Date)) As LanriFen.NikSMS.GetReceiveSmsModel()
            Dim inValue As LanriFen.NikSMS.GetReceiveSmsRequest = New LanriFen.NikSMS.GetReceiveSmsRequest()
            inValue.Body = New LanriFen.NikSMS.GetReceiveSmsRequestBody()
            inValue.Body.security = security
            inValue.Body.startDate = startDate
            inValue.Body.endDate = endDate
            Dim retVal As LanriFen.NikSMS.GetReceiveSmsResponse = CType(Me,LanriFen.NikSMS.INiksmsWebservice).GetReceiveSms(inValue)
            Return retVal.Body.GetReceiveSmsResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function ResetReceiveSmsVisitedStatus(ByVal request As LanriFen.NikSMS.ResetReceiveSmsVisitedStatusRequest) As LanriFen.NikSMS.ResetReceiveSmsVisitedStatusResponse Implements LanriFen.NikSMS.INiksmsWebservice.ResetReceiveSmsVisitedStatus
            Return MyBase.Channel.ResetReceiveSmsVisitedStatus(request)
        End Function
        
        ''' <summary>
        ''' Takes the same security and date-range arguments as GetReceiveSms, and returns the
        ''' service's Boolean result.
        ''' </summary>
        Public Function ResetReceiveSmsVisitedStatus(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal startDate As System.Nullable(Of Date), ByVal endDate As System.Nullable(Of Date)) As Boolean
            Dim inValue As LanriFen.NikSMS.ResetReceiveSmsVisitedStatusRequest = New LanriFen.NikSMS.ResetReceiveSmsVisitedStatusRequest()
            inValue.Body = New LanriFen.NikSMS.ResetReceiveSmsVisitedStatusRequestBody()
            inValue.Body.security = security
            inValue.Body.startDate = startDate
            inValue.Body.endDate = endDate
            Dim retVal As LanriFen.NikSMS.ResetReceiveSmsVisitedStatusResponse = CType(Me,LanriFen.NikSMS.INiksmsWebservice).ResetReceiveSmsVisitedStatus(inValue)
            Return retVal.Body.ResetReceiveSmsVisitedStatusResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetSmsDelivery(ByVal request As LanriFen.NikSMS.GetSmsDeliveryRequest) As LanriFen.NikSMS.GetSmsDeliveryResponse Implements LanriFen.NikSMS.INiksmsWebservice.GetSmsDelivery
            Return MyBase.Channel.GetSmsDelivery(request)
        End Function
        
        ''' <summary>
        ''' nikIds is placed in the body as is. Because the body omits a Nothing list, passing
        ''' Nothing sends a request with no nikIds element. The returned array can be Nothing, as
        ''' noted on GetSmsDeliveryResponseBody.
        ''' </summary>
        Public Function GetSmsDelivery(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal nikIds As LanriFen.NikSMS.ArrayOfLong) As LanriFen.NikSMS.SmsStatus()
            Dim inValue As LanriFen.NikSMS.GetSmsDeliveryRequest = New LanriFen.NikSMS.GetSmsDeliveryRequest()
            inValue.Body = New LanriFen.NikSMS.GetSmsDeliveryRequestBody()
            inValue.Body.security = security
            inValue.Body.nikIds = nikIds
            Dim retVal As LanriFen.NikSMS.GetSmsDeliveryResponse = CType(Me,LanriFen.NikSMS.INiksmsWebservice).GetSmsDelivery(inValue)
            Return retVal.Body.GetSmsDeliveryResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetSmsDeliveryWithClientId(ByVal request As LanriFen.NikSMS.GetSmsDeliveryWithClientIdRequest) As LanriFen.NikSMS.GetSmsDeliveryWithClientIdResponse Implements LanriFen.NikSMS.INiksmsWebservice.GetSmsDeliveryWithClientId
            Return MyBase.Channel.GetSmsDeliveryWithClientId(request)
        End Function
        
        ''' <summary>
        ''' yourId is always serialized, so 0 reaches the service as an actual value rather than
        ''' being dropped.
        ''' </summary>
        Public Function GetSmsDeliveryWithClientId(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal yourId As Long) As LanriFen.NikSMS.GetSmsDeliveryWithClientIdModel
            Dim inValue As LanriFen.NikSMS.GetSmsDeliveryWithClientIdRequest = New LanriFen.NikSMS.GetSmsDeliveryWithClientIdRequest()
            inValue.Body = New LanriFen.NikSMS.GetSmsDeliveryWithClientIdRequestBody()
            inValue.Body.security = security
            inValue.Body.yourId = yourId
            Dim retVal As LanriFen.NikSMS.GetSmsDeliveryWithClientIdResponse = CType(Me,LanriFen.NikSMS.INiksmsWebservice).GetSmsDeliveryWithClientId(inValue)
            Return retVal.Body.GetSmsDeliveryWithClientIdResult
        End Function
        
        ''' <summary>
        ''' Message-level GetServertime, named apart from the public overload and bound by
        ''' Implements.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function NikSMS_INiksmsWebservice_GetServertime(ByVal request As LanriFen.NikSMS.GetServertimeRequest) As LanriFen.NikSMS.GetServertimeResponse Implements LanriFen.NikSMS.INiksmsWebservice.GetServertime
            Return MyBase.Channel.GetServertime(request)
        End Function
        
        ''' <summary>
        ''' Returns the result String exactly as received; no conversion to Date happens here.
        ''' </summary>
        Public Function GetServertime(ByVal security As LanriFen.NikSMS.AuthenticationModel) As String
            Dim inValue As LanriFen.NikSMS.GetServertimeRequest = New LanriFen.NikSMS.GetServertimeRequest()
            inValue.Body = New LanriFen.NikSMS.GetServertimeRequestBody()
            inValue.Body.security = security
            Dim retVal As LanriFen.NikSMS.GetServertimeResponse = CType(Me,LanriFen.NikSMS.INiksmsWebservice).GetServertime(inValue)
            Return retVal.Body.GetServertimeResult
        End Function
        
        ''' <summary>
        ''' Message-level GetSenderNumbers, bound to the interface by Implements under a distinct
        ''' name.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function NikSMS_INiksmsWebservice_GetSenderNumbers(ByVal request As LanriFen.NikSMS.GetSenderNumbersRequest) As LanriFen.NikSMS.GetSenderNumbersResponse Implements LanriFen.NikSMS.INiksmsWebservice.GetSenderNumbers
            Return MyBase.Channel.GetSenderNumbers(request)
        End Function
        
        ''' <summary>
        ''' Returns the ArrayOfString from GetSenderNumbersResponseBody without copying or
        ''' converting it.
        ''' </summary>
        Public Function GetSenderNumbers(ByVal security As LanriFen.NikSMS.AuthenticationModel) As LanriFen.NikSMS.ArrayOfString
            Dim inValue As LanriFen.NikSMS.GetSenderNumbersRequest = New LanriFen.NikSMS.GetSenderNumbersRequest()
            inValue.Body = New LanriFen.NikSMS.GetSenderNumbersRequestBody()
            inValue.Body.security = security
            Dim retVal As LanriFen.NikSMS.GetSenderNumbersResponse = CType(Me,LanriFen.NikSMS.INiksmsWebservice).GetSenderNumbers(inValue)
            Return retVal.Body.GetSenderNumbersResult
        End Function
    End Class
End Namespace
