' Defines the SOAP message shapes for the NikSMS operations as paired message-contract wrappers
' and data-contract bodies. Each wrapper is unwrapped and holds one Body field, and that Body
' class carries either the operation's parameters or a single field named after the operation with
' a Result suffix. A call moves from caller values into a body constructor, then into its wrapper,
' and is serialized as one element named after the operation directly under the SOAP body. The
' reply binds the same way in reverse. DataMember Order values fix the element sequence on the
' wire, and EmitDefaultValue decides whether a field left at Nothing is dropped or sent as an
' explicit nil element. Every class is partial and has only public fields plus a parameterless
' constructor and an all-fields constructor, so nothing is validated before serialization.
Namespace LanriFen.NikSMS

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class GroupSmsResponseBody

        ''' <summary>
        ''' Holds the result object for a group send. Because EmitDefaultValue is False, a Nothing
        ''' value leaves the element out entirely, and an absent element leaves the field at Nothing
        ''' after reading, so callers should test it before touching its members.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public GroupSmsResult As LanriFen.NikSMS.ReturnSmsResult

        ''' <summary>
        ''' Leaves GroupSmsResult at Nothing, which would be omitted if this instance were
        ''' serialized unchanged.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Stores the given reference as is, with no copy or check, so later changes to that object
        ''' show through this body.
        ''' </summary>
        Public Sub New(ByVal GroupSmsResult As LanriFen.NikSMS.ReturnSmsResult)
            MyBase.New
            Me.GroupSmsResult = GroupSmsResult
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class AsyncGroupSmsRequest

        ''' <summary>
        ''' The contract is unwrapped, so this member's element, named AsyncGroupSms in the service
        ''' namespace, is the direct child of the SOAP body and acts as the operation element. The
        ''' Name value, not the field name, is what goes on the wire, so renaming the field is
        ''' harmless but changing Name is not.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="AsyncGroupSms", Order:=0)> _
        Public Body As LanriFen.NikSMS.AsyncGroupSmsRequestBody

        ''' <summary>
        ''' Leaves Body at Nothing; the request parameters reach the wire only through Body, so it
        ''' must be assigned before sending.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Keeps a reference to the given body rather than a copy, so edits made to that body after
        ''' wrapping are still sent.
        ''' </summary>
        Public Sub New(ByVal Body As LanriFen.NikSMS.AsyncGroupSmsRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class AsyncGroupSmsRequestBody

        ''' <summary>
        ''' Credentials go first, at Order 0; when Nothing, the element is left out instead of being
        ''' written as nil.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public security As LanriFen.NikSMS.AuthenticationModel

        ''' <summary>
        ''' Group message content at Order 1, likewise omitted when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)> _
        Public model As LanriFen.NikSMS.GroupSmsModel

        ''' <summary>
        ''' Has no EmitDefaultValue setting, so it is always written: a value such as 42 becomes an
        ''' element containing 42, and Nothing becomes an element marked nil rather than being
        ''' dropped.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)> _
        Public callBackId As System.Nullable(Of Long)

        ''' <summary>
        ''' Omitted when Nothing, unlike callBackId, so with both callback fields unset the message
        ''' carries a nil callBackId element and no callBackUrl element at all.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=3)> _
        Public callBackUrl As String

        ''' <summary>
        ''' All four fields start at Nothing; serialized as is, the only element written would be
        ''' the nil callBackId.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Assigns the arguments unchanged in the same sequence as their Order values; passing
        ''' Nothing for security or model drops those elements from the request.
        ''' </summary>
        Public Sub New(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal model As LanriFen.NikSMS.GroupSmsModel, ByVal callBackId As System.Nullable(Of Long), ByVal callBackUrl As String)
            MyBase.New
            Me.security = security
            Me.model = model
            Me.callBackId = callBackId
            Me.callBackUrl = callBackUrl
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class AsyncGroupSmsResponse

        ''' <summary>
        ''' The reply body binds from the element named AsyncGroupSmsResponse, so this Name must
        ''' match the element the service sends back.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="AsyncGroupSmsResponse", Order:=0)> _
        Public Body As LanriFen.NikSMS.AsyncGroupSmsResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Wraps the given body by reference; a Nothing argument leaves the wrapper with no body to
        ''' read.
        ''' </summary>
        Public Sub New(ByVal Body As LanriFen.NikSMS.AsyncGroupSmsResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class AsyncGroupSmsResponseBody

        ''' <summary>
        ''' A plain Long with default emit rules, so a result of 0 is still written. An absent
        ''' element also leaves 0 after reading, so 0 received and nothing received look the same to
        ''' callers.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)> _
        Public AsyncGroupSmsResult As Long

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Copies the Long value into the field; unlike the object-typed fields, this is a value
        ''' type, so nothing is shared with the caller.
        ''' </summary>
        Public Sub New(ByVal AsyncGroupSmsResult As Long)
            MyBase.New
            Me.AsyncGroupSmsResult = AsyncGroupSmsResult
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class GroupSmsWithPatternRequest

        ''' <summary>
        ''' Unwrapped like the other requests; the GroupSmsWithPattern element name places the
        ''' parameters directly under the SOAP body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GroupSmsWithPattern", Order:=0)> _
        Public Body As LanriFen.NikSMS.GroupSmsWithPatternRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.GroupSmsWithPatternRequestBody)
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
        ''' Credentials at Order 0, omitted when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public security As LanriFen.NikSMS.AuthenticationModel

        ''' <summary>
        ''' Pattern model at Order 1, omitted when Nothing. This request has no callback fields,
        ''' while the async pattern request shares this same model type and adds them.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)> _
        Public model As LanriFen.NikSMS.GroupSmsWithPatternModel

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Stores both references unchanged, in Order sequence.
        ''' </summary>
        Public Sub New(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal model As LanriFen.NikSMS.GroupSmsWithPatternModel)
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
        ''' Binds the reply element named GroupSmsWithPatternResponse into Body; the result layout
        ''' lives in the body class.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GroupSmsWithPatternResponse", Order:=0)> _
        Public Body As LanriFen.NikSMS.GroupSmsWithPatternResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.GroupSmsWithPatternResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class AsyncGroupSmsWithPatternRequest

        ''' <summary>
        ''' The AsyncGroupSmsWithPattern element name must match the operation element the service
        ''' expects, because the contract adds no wrapper of its own.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="AsyncGroupSmsWithPattern", Order:=0)> _
        Public Body As LanriFen.NikSMS.AsyncGroupSmsWithPatternRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.AsyncGroupSmsWithPatternRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class AsyncGroupSmsWithPatternRequestBody

        ''' <summary>
        ''' Same credential field and rules as the other request bodies: Order 0, dropped when
        ''' Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public security As LanriFen.NikSMS.AuthenticationModel

        ''' <summary>
        ''' Pattern model at Order 1, dropped when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)> _
        Public model As LanriFen.NikSMS.GroupSmsWithPatternModel

        ''' <summary>
        ''' Always emitted, so Nothing goes out as a nil element and a value such as 7 goes out as
        ''' 7.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)> _
        Public callBackId As System.Nullable(Of Long)

        ''' <summary>
        ''' Dropped when Nothing, so an unset callback URL leaves no element, while callBackId still
        ''' appears as nil.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=3)> _
        Public callBackUrl As String

        ''' <summary>
        ''' All fields start at Nothing, matching the state of an empty async pattern request.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Same field layout as AsyncGroupSmsRequestBody except for the model type; arguments are
        ''' stored without checks.
        ''' </summary>
        Public Sub New(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal model As LanriFen.NikSMS.GroupSmsWithPatternModel, ByVal callBackId As System.Nullable(Of Long), ByVal callBackUrl As String)
            MyBase.New
            Me.security = security
            Me.model = model
            Me.callBackId = callBackId
            Me.callBackUrl = callBackUrl
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class AsyncGroupSmsWithPatternResponse

        ''' <summary>
        ''' Reads the reply element named AsyncGroupSmsWithPatternResponse into Body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="AsyncGroupSmsWithPatternResponse", Order:=0)> _
        Public Body As LanriFen.NikSMS.AsyncGroupSmsWithPatternResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.AsyncGroupSmsWithPatternResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class AsyncGroupSmsWithPatternResponseBody

        ''' <summary>
        ''' Like the other async results, a missing element and a returned 0 both leave this field
        ''' at 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)> _
        Public AsyncGroupSmsWithPatternResult As Long

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Stores the Long result by value.
        ''' </summary>
        Public Sub New(ByVal AsyncGroupSmsWithPatternResult As Long)
            MyBase.New
            Me.AsyncGroupSmsWithPatternResult = AsyncGroupSmsWithPatternResult
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class PtpSmsResponse

        ''' <summary>
        ''' Binds the reply element named PtpSmsResponse; only the element name ties this wrapper to
        ''' that reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="PtpSmsResponse", Order:=0)> _
        Public Body As LanriFen.NikSMS.PtpSmsResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.PtpSmsResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class AsyncPtpSmsRequest

        ''' <summary>
        ''' The AsyncPtpSms element carries the point-to-point send parameters directly under the
        ''' SOAP body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="AsyncPtpSms", Order:=0)> _
        Public Body As LanriFen.NikSMS.AsyncPtpSmsRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.AsyncPtpSmsRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class AsyncPtpSmsRequestBody

        ''' <summary>
        ''' Credentials at Order 0, omitted when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public security As LanriFen.NikSMS.AuthenticationModel

        ''' <summary>
        ''' Point-to-point model at Order 1, omitted when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)> _
        Public model As LanriFen.NikSMS.PtpSmsModel

        ''' <summary>
        ''' Always written: Nothing becomes a nil element, and a value such as 5 is written as 5.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)> _
        Public callBackId As System.Nullable(Of Long)

        ''' <summary>
        ''' Omitted when Nothing, so it can be absent while callBackId is still present as nil.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=3)> _
        Public callBackUrl As String

        ''' <summary>
        ''' All fields start at Nothing.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Stores the four arguments unchanged, in the order of their DataMember Order values.
        ''' </summary>
        Public Sub New(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal model As LanriFen.NikSMS.PtpSmsModel, ByVal callBackId As System.Nullable(Of Long), ByVal callBackUrl As String)
            MyBase.New
            Me.security = security
            Me.model = model
            Me.callBackId = callBackId
            Me.callBackUrl = callBackUrl
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class AsyncPtpSmsResponse

        ''' <summary>
        ''' Binds the reply element named AsyncPtpSmsResponse into Body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="AsyncPtpSmsResponse", Order:=0)> _
        Public Body As LanriFen.NikSMS.AsyncPtpSmsResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.AsyncPtpSmsResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class AsyncPtpSmsResponseBody

        ''' <summary>
        ''' Written even when 0; after reading, 0 may also mean the element was absent.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)> _
        Public AsyncPtpSmsResult As Long

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal AsyncPtpSmsResult As Long)
            MyBase.New
            Me.AsyncPtpSmsResult = AsyncPtpSmsResult
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class GetCreditRequest

        ''' <summary>
        ''' The GetCredit element name identifies the operation under the SOAP body, because no
        ''' extra wrapper is added.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GetCredit", Order:=0)> _
        Public Body As LanriFen.NikSMS.GetCreditRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.GetCreditRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class GetCreditResponse

        ''' <summary>
        ''' Binds the reply element named GetCreditResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GetCreditResponse", Order:=0)> _
        Public Body As LanriFen.NikSMS.GetCreditResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.GetCreditResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class GetDiscountCreditRequest

        ''' <summary>
        ''' Sends the body as the GetDiscountCredit element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GetDiscountCredit", Order:=0)> _
        Public Body As LanriFen.NikSMS.GetDiscountCreditRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.GetDiscountCreditRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class GetDiscountCreditResponse

        ''' <summary>
        ''' Binds the reply element named GetDiscountCreditResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GetDiscountCreditResponse", Order:=0)> _
        Public Body As LanriFen.NikSMS.GetDiscountCreditResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.GetDiscountCreditResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class GetPanelExpireDateRequest

        ''' <summary>
        ''' Sends the body as the GetPanelExpireDate element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GetPanelExpireDate", Order:=0)> _
        Public Body As LanriFen.NikSMS.GetPanelExpireDateRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.GetPanelExpireDateRequestBody)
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
        ''' Binds the reply element named GetPanelExpireDateResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GetPanelExpireDateResponse", Order:=0)> _
        Public Body As LanriFen.NikSMS.GetPanelExpireDateResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.GetPanelExpireDateResponseBody)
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
        ''' Written even when Nothing, as a nil element. After reading, Nothing covers both a nil
        ''' element and an absent one, so check HasValue before Value, which throws
        ''' InvalidOperationException when empty.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)> _
        Public GetPanelExpireDateResult As System.Nullable(Of Date)

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Stores the nullable date as given; passing Nothing yields a nil element on the wire.
        ''' </summary>
        Public Sub New(ByVal GetPanelExpireDateResult As System.Nullable(Of Date))
            MyBase.New
            Me.GetPanelExpireDateResult = GetPanelExpireDateResult
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class GetReceiveSmsRequestBody

        ''' <summary>
        ''' Credentials at Order 0, omitted when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public security As LanriFen.NikSMS.AuthenticationModel

        ''' <summary>
        ''' Range start at Order 1; with no EmitDefaultValue setting, Nothing is sent as nil rather
        ''' than left out.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)> _
        Public startDate As System.Nullable(Of Date)

        ''' <summary>
        ''' Range end at Order 2, also sent as nil when Nothing. No check here ensures that
        ''' startDate is not after endDate.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)> _
        Public endDate As System.Nullable(Of Date)

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Stores the bounds exactly as given, so an open bound is expressed by passing Nothing.
        ''' </summary>
        Public Sub New(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal startDate As System.Nullable(Of Date), ByVal endDate As System.Nullable(Of Date))
            MyBase.New
            Me.security = security
            Me.startDate = startDate
            Me.endDate = endDate
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class GetReceiveSmsResponse

        ''' <summary>
        ''' Binds the reply element named GetReceiveSmsResponse into Body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GetReceiveSmsResponse", Order:=0)> _
        Public Body As LanriFen.NikSMS.GetReceiveSmsResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.GetReceiveSmsResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class GetReceiveSmsResponseBody

        ''' <summary>
        ''' Omitted when Nothing. After reading, an absent element leaves Nothing, while an element
        ''' with no items gives a zero-length array, so callers should handle both before looping.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public GetReceiveSmsResult() As LanriFen.NikSMS.GetReceiveSmsModel

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Stores the array reference itself, so later edits to the caller's array change this body
        ''' too.
        ''' </summary>
        Public Sub New(ByVal GetReceiveSmsResult() As LanriFen.NikSMS.GetReceiveSmsModel)
            MyBase.New
            Me.GetReceiveSmsResult = GetReceiveSmsResult
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class ResetReceiveSmsVisitedStatusRequest

        ''' <summary>
        ''' Sends the body as the ResetReceiveSmsVisitedStatus element, directly under the SOAP
        ''' body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="ResetReceiveSmsVisitedStatus", Order:=0)> _
        Public Body As LanriFen.NikSMS.ResetReceiveSmsVisitedStatusRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.ResetReceiveSmsVisitedStatusRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class ResetReceiveSmsVisitedStatusRequestBody

        ''' <summary>
        ''' Credentials at Order 0, omitted when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public security As LanriFen.NikSMS.AuthenticationModel

        ''' <summary>
        ''' Range start at Order 1, with the same layout as the date range in
        ''' GetReceiveSmsRequestBody; Nothing is sent as nil.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)> _
        Public startDate As System.Nullable(Of Date)

        ''' <summary>
        ''' Range end at Order 2, sent as nil when Nothing and not compared with startDate.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)> _
        Public endDate As System.Nullable(Of Date)

        ''' <summary>
        ''' Leaves security and both dates at Nothing, so both dates would go out as nil elements.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Assigns the credentials and range unchanged, in Order sequence.
        ''' </summary>
        Public Sub New(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal startDate As System.Nullable(Of Date), ByVal endDate As System.Nullable(Of Date))
            MyBase.New
            Me.security = security
            Me.startDate = startDate
            Me.endDate = endDate
        End Sub
    End Class

End Namespace
