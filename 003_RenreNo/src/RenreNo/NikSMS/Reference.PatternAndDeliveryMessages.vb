Namespace RenreNo.NikSMS

    ' Messages of the INiksmsWebservice contract that 003's copy lacked, taken from 009_LanriFen's copy
    ' of the same contract (LanriFen.NikSMS), and those that neither copy held (GetCreditRequestBody,
    ' PtpSmsRequest, PtpSmsRequestBody, PtpSmsResponseBody and three response bodies), written from
    ' the client's calls.

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class AsyncGroupSmsWithPatternRequest

        ''' <summary>
        ''' Wire element "AsyncGroupSmsWithPattern". Its body follows the four-member layout of
        ''' AsyncGroupSmsRequestBody.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="AsyncGroupSmsWithPattern", Order:=0)> _
        Public Body As RenreNo.NikSMS.AsyncGroupSmsWithPatternRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As RenreNo.NikSMS.AsyncGroupSmsWithPatternRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class AsyncPtpSmsResponse

        ''' <summary>
        ''' Reply wrapper for AsyncPtpSms. It depends on the element name "AsyncPtpSmsResponse".
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="AsyncPtpSmsResponse", Order:=0)> _
        Public Body As RenreNo.NikSMS.AsyncPtpSmsResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As RenreNo.NikSMS.AsyncPtpSmsResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class GetPanelExpireDateResponse

        ''' <summary>
        ''' Reply wrapper for GetPanelExpireDate. Body holds the optional date below.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GetPanelExpireDateResponse", Order:=0)> _
        Public Body As RenreNo.NikSMS.GetPanelExpireDateResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As RenreNo.NikSMS.GetPanelExpireDateResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class GetPanelExpireDateResponseBody

        ''' <summary>
        ''' The reply may hold no date. Nothing here means the service sent nil or left the element
        ''' out, not Date.MinValue, so check HasValue before reading Value. The Kind of the parsed
        ''' Date follows the offset in the XML text: with no offset it is Unspecified.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)> _
        Public GetPanelExpireDateResult As System.Nullable(Of Date)

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetPanelExpireDateResult As System.Nullable(Of Date))
            MyBase.New
            Me.GetPanelExpireDateResult = GetPanelExpireDateResult
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class GetReceiveSmsResponse

        ''' <summary>
        ''' Reply wrapper for received messages. The element name "GetReceiveSmsResponse" must match
        ''' for Body to be filled.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GetReceiveSmsResponse", Order:=0)> _
        Public Body As RenreNo.NikSMS.GetReceiveSmsResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As RenreNo.NikSMS.GetReceiveSmsResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetSenderNumbersRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetSenderNumbers", Order:=0)>  _
        Public Body As RenreNo.NikSMS.GetSenderNumbersRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.NikSMS.GetSenderNumbersRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply of GetServertime. Its result is handed to the caller as a String, without parsing.
    ''' </summary>
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetServertimeResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetServertimeResponse", Order:=0)>  _
        Public Body As RenreNo.NikSMS.GetServertimeResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.NikSMS.GetServertimeResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Data contract for the GetSmsDelivery body. Members are written in Order sequence. The
    ''' DataContractSerializer expects them in that order on read and skips any that arrive out of
    ''' place, so changing an Order value changes what round-trips.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class GetSmsDeliveryRequestBody
        
        ''' <summary>
        ''' Because EmitDefaultValue is false, a security of Nothing is left out of the message
        ''' entirely rather than sent as a nil element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As RenreNo.NikSMS.AuthenticationModel
        
        ''' <summary>
        ''' The same applies to nikIds: passing Nothing omits the list, and the service decides what
        ''' an absent list means.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public nikIds As RenreNo.NikSMS.ArrayOfLong
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal nikIds As RenreNo.NikSMS.ArrayOfLong)
            MyBase.New
            Me.security = security
            Me.nikIds = nikIds
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetSmsDeliveryResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetSmsDeliveryResponse", Order:=0)>  _
        Public Body As RenreNo.NikSMS.GetSmsDeliveryResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.NikSMS.GetSmsDeliveryResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Public Class GetSmsDeliveryWithClientIdRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As RenreNo.NikSMS.AuthenticationModel
        
        ''' <summary>
        ''' Unlike the reference members, yourId has no EmitDefaultValue false, so 0 is always sent
        ''' as a real value. This field cannot express "no id".
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public yourId As Long
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal yourId As Long)
            MyBase.New
            Me.security = security
            Me.yourId = yourId
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetSmsDeliveryWithClientIdResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetSmsDeliveryWithClientIdResponse", Order:=0)>  _
        Public Body As RenreNo.NikSMS.GetSmsDeliveryWithClientIdResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.NikSMS.GetSmsDeliveryWithClientIdResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' security is written before model because of their Order values. Either one, if Nothing, is
    ''' left out rather than sent as nil.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GroupSmsRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As AuthenticationModel
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public model As GroupSmsModel
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the passed references as they are. Later changes to either object show in the
        ''' request.
        ''' </summary>
        Public Sub New(ByVal security As AuthenticationModel, ByVal model As GroupSmsModel)
            MyBase.New
            Me.security = security
            Me.model = model
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class GroupSmsWithPatternRequest

        ''' <summary>
        ''' Request wrapper whose wire element is "GroupSmsWithPattern". It has the same unwrapped
        ''' layout as AsyncGroupSmsRequest.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GroupSmsWithPattern", Order:=0)> _
        Public Body As RenreNo.NikSMS.GroupSmsWithPatternRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As RenreNo.NikSMS.GroupSmsWithPatternRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class GroupSmsWithPatternRequestBody

        ''' <summary>
        ''' Synchronous pattern send. It has the same security/model order as the async form but no
        ''' callback members, so it carries two elements instead of four.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public security As RenreNo.NikSMS.AuthenticationModel

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)> _
        Public model As RenreNo.NikSMS.GroupSmsWithPatternModel

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Stores both references unchecked. A Nothing argument drops its element from the XML.
        ''' </summary>
        Public Sub New(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal model As RenreNo.NikSMS.GroupSmsWithPatternModel)
            MyBase.New
            Me.security = security
            Me.model = model
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class GroupSmsWithPatternResponse

        ''' <summary>
        ''' Reply wrapper for GroupSmsWithPattern. It depends on the element name
        ''' "GroupSmsWithPatternResponse" in the tempuri.org namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GroupSmsWithPatternResponse", Order:=0)> _
        Public Body As RenreNo.NikSMS.GroupSmsWithPatternResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As RenreNo.NikSMS.GroupSmsWithPatternResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
        <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GetCreditRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As AuthenticationModel
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class PtpSmsRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="PtpSms", Order:=0)>  _
        Public Body As PtpSmsRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class PtpSmsRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As AuthenticationModel
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public model As PtpSmsModel
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class PtpSmsResponseBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public PtpSmsResult As ReturnSmsResult
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal PtpSmsResult As ReturnSmsResult)
            MyBase.New
            Me.PtpSmsResult = PtpSmsResult
        End Sub
    End Class
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GroupSmsWithPatternResponseBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GroupSmsWithPatternResult As ReturnSmsResult
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GetSmsDeliveryWithClientIdResponseBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetSmsDeliveryWithClientIdResult As GetSmsDeliveryWithClientIdModel
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")>  _
    Public Class GetServertimeResponseBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetServertimeResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
    End Class
End Namespace
