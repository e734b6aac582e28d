' The message bodies and wrappers of the NikSMS service that the proxy pieces name and do not hold.
Namespace LanriFen.NikSMS

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class PtpSmsRequest

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="PtpSms", Order:=0)> _
        Public Body As LanriFen.NikSMS.PtpSmsRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.PtpSmsRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class PtpSmsRequestBody

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public security As LanriFen.NikSMS.AuthenticationModel

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=1)> _
        Public model As LanriFen.NikSMS.PtpSmsModel

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal security As LanriFen.NikSMS.AuthenticationModel, ByVal model As LanriFen.NikSMS.PtpSmsModel)
            MyBase.New
            Me.security = security
            Me.model = model
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class PtpSmsResponseBody

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public PtpSmsResult As LanriFen.NikSMS.ReturnSmsResult

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal PtpSmsResult As LanriFen.NikSMS.ReturnSmsResult)
            MyBase.New
            Me.PtpSmsResult = PtpSmsResult
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class GroupSmsWithPatternResponseBody

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public GroupSmsWithPatternResult As LanriFen.NikSMS.ReturnSmsResult

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GroupSmsWithPatternResult As LanriFen.NikSMS.ReturnSmsResult)
            MyBase.New
            Me.GroupSmsWithPatternResult = GroupSmsWithPatternResult
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class GetCreditRequestBody

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public security As LanriFen.NikSMS.AuthenticationModel

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal security As LanriFen.NikSMS.AuthenticationModel)
            MyBase.New
            Me.security = security
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class GetCreditResponseBody

        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)> _
        Public GetCreditResult As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetCreditResult As Integer)
            MyBase.New
            Me.GetCreditResult = GetCreditResult
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class GetDiscountCreditRequestBody

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public security As LanriFen.NikSMS.AuthenticationModel

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal security As LanriFen.NikSMS.AuthenticationModel)
            MyBase.New
            Me.security = security
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class GetDiscountCreditResponseBody

        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)> _
        Public GetDiscountCreditResult As Integer

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetDiscountCreditResult As Integer)
            MyBase.New
            Me.GetDiscountCreditResult = GetDiscountCreditResult
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class GetPanelExpireDateRequestBody

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public security As LanriFen.NikSMS.AuthenticationModel

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal security As LanriFen.NikSMS.AuthenticationModel)
            MyBase.New
            Me.security = security
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class GetReceiveSmsRequest

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GetReceiveSms", Order:=0)> _
        Public Body As LanriFen.NikSMS.GetReceiveSmsRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.GetReceiveSmsRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class ResetReceiveSmsVisitedStatusResponseBody

        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)> _
        Public ResetReceiveSmsVisitedStatusResult As Boolean

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal ResetReceiveSmsVisitedStatusResult As Boolean)
            MyBase.New
            Me.ResetReceiveSmsVisitedStatusResult = ResetReceiveSmsVisitedStatusResult
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class GetSmsDeliveryWithClientIdResponseBody

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public GetSmsDeliveryWithClientIdResult As LanriFen.NikSMS.GetSmsDeliveryWithClientIdModel

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetSmsDeliveryWithClientIdResult As LanriFen.NikSMS.GetSmsDeliveryWithClientIdModel)
            MyBase.New
            Me.GetSmsDeliveryWithClientIdResult = GetSmsDeliveryWithClientIdResult
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class GetServertimeRequest

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GetServertime", Order:=0)> _
        Public Body As LanriFen.NikSMS.GetServertimeRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.GetServertimeRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class GetServertimeRequestBody

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public security As LanriFen.NikSMS.AuthenticationModel

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal security As LanriFen.NikSMS.AuthenticationModel)
            MyBase.New
            Me.security = security
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://tempuri.org/")> _
    Partial Public Class GetServertimeResponseBody

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=False, Order:=0)> _
        Public GetServertimeResult As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal GetServertimeResult As String)
            MyBase.New
            Me.GetServertimeResult = GetServertimeResult
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=False)> _
    Partial Public Class GetSenderNumbersResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://tempuri.org/", Name:="GetSenderNumbersResponse", Order:=0)> _
        Public Body As LanriFen.NikSMS.GetSenderNumbersResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As LanriFen.NikSMS.GetSenderNumbersResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

End Namespace
