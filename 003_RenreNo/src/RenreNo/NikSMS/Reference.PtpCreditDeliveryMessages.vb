' Defines WCF message contracts for calls to an SMS web service: sending point-to-point messages,
' reading credit, reading received messages, checking delivery status and reading server time.
' Each outer class with a single Body member is an unwrapped message contract, so that Body
' becomes the SOAP body element under the given name. Each inner Body class is a data contract
' whose ordered fields form that element's children. A call builds a request body, places it in
' its outer request object and passes that to the proxy; replies come back the same way, one layer
' at a time. Every request body shown puts an AuthenticationModel named security first.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.ServiceModel
Imports System.Xml.Serialization

Namespace RenreNo.NikSMS
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class PtpSmsResponse
        
        ''' <summary>
        ''' Because the contract is unwrapped (IsWrapped false), no extra wrapper element surrounds
        ''' this member. The reply element is named PtpSmsResponse in the service namespace, and the
        ''' serializer matches it by that name and namespace. Renaming the element or changing its
        ''' namespace would leave Body as Nothing after a call.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="PtpSmsResponse", Order:=0)>  _
        Public Body As RenreNo.NikSMS.PtpSmsResponseBody
        
        ''' <summary>
        ''' The empty constructor leaves Body as Nothing, so the caller must assign it before the
        ''' object is sent or read.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The given body object is stored by reference, not copied. Changes made to it after
        ''' construction still appear in the message that is sent.
        ''' </summary>
        Public Sub New(ByVal Body As RenreNo.NikSMS.PtpSmsResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class AsyncPtpSmsRequest
        
        ''' <summary>
        ''' Names the request element AsyncPtpSms. It must match the operation's expected body
        ''' element, because the reply schema is matched by name and namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="AsyncPtpSms", Order:=0)>  _
        Public Body As RenreNo.NikSMS.AsyncPtpSmsRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Wraps an already filled body. Passing Nothing gives a message with an empty body rather
        ''' than an error at this point.
        ''' </summary>
        Public Sub New(ByVal Body As RenreNo.NikSMS.AsyncPtpSmsRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class AsyncPtpSmsRequestBody
        
        ''' <summary>
        ''' With EmitDefaultValue set to false, a security value of Nothing leaves the element out
        ''' of the XML entirely instead of writing a nil element. Order 0 makes this element come
        ''' first.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As RenreNo.NikSMS.AuthenticationModel
        
        ''' <summary>
        ''' The model element is serialized second (Order 1) and is also omitted when Nothing. The
        ''' order must match the service schema, or the service reads the elements out of sequence.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public model As RenreNo.NikSMS.PtpSmsModel
        
        ''' <summary>
        ''' EmitDefaultValue is not set here, so a Nullable with no value is still written, marked
        ''' as nil. For example, a body with security set, model as Nothing, no callBackId and
        ''' callBackUrl set serializes as: security, then a nil callBackId, then callBackUrl, with
        ''' no model element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public callBackId As Global.System.Nullable(Of Long)
        
        ''' <summary>
        ''' The callBackUrl element comes last (Order 3) and is dropped from the XML when Nothing.
        ''' An empty string is not Nothing, so it is still written.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public callBackUrl As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments are assigned in the same order as the serialization Order values, which makes
        ''' the constructor call read like the element sequence that goes on the wire.
        ''' </summary>
        Public Sub New(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal model As RenreNo.NikSMS.PtpSmsModel, ByVal callBackId As Global.System.Nullable(Of Long), ByVal callBackUrl As String)
            MyBase.New
            Me.security = security
            Me.model = model
            Me.callBackId = callBackId
            Me.callBackUrl = callBackUrl
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class AsyncPtpSmsResponseBody
        
        ''' <summary>
        ''' Long is a value type and EmitDefaultValue is not set, so the result is always written.
        ''' If a reply is missing this element, the field keeps the default value 0, which the
        ''' caller cannot tell apart from a real 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public AsyncPtpSmsResult As Long
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The empty constructor leaves AsyncPtpSmsResult at 0. This constructor sets it directly,
        ''' for example when building a reply object by hand.
        ''' </summary>
        Public Sub New(ByVal AsyncPtpSmsResult As Long)
            MyBase.New
            Me.AsyncPtpSmsResult = AsyncPtpSmsResult
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetCreditRequest
        
        ''' <summary>
        ''' The GetCredit request element carries a GetCreditRequestBody, whose fields are defined
        ''' elsewhere in this partial class.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetCredit", Order:=0)>  _
        Public Body As RenreNo.NikSMS.GetCreditRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the body reference for the proxy to serialize under the GetCredit element name.
        ''' </summary>
        Public Sub New(ByVal Body As RenreNo.NikSMS.GetCreditRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetCreditResponse
        
        ''' <summary>
        ''' The reply body must arrive as a GetCreditResponse element in the service namespace. Any
        ''' other element name leaves Body as Nothing.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetCreditResponse", Order:=0)>  _
        Public Body As RenreNo.NikSMS.GetCreditResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.NikSMS.GetCreditResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class GetCreditResponseBody
        
        ''' <summary>
        ''' The credit value is an Integer with no EmitDefaultValue override, so it is always
        ''' written. If the element is absent, it reads as 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public GetCreditResult As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetCreditResult As Integer)
            MyBase.New
            Me.GetCreditResult = GetCreditResult
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetDiscountCreditRequest
        
        ''' <summary>
        ''' The request element is named GetDiscountCredit. Its body carries only the security
        ''' element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetDiscountCredit", Order:=0)>  _
        Public Body As RenreNo.NikSMS.GetDiscountCreditRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.NikSMS.GetDiscountCreditRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class GetDiscountCreditRequestBody
        
        ''' <summary>
        ''' Security is the only member here. When it is Nothing, the request body element is
        ''' serialized with no children at all.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As RenreNo.NikSMS.AuthenticationModel
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal security As RenreNo.NikSMS.AuthenticationModel)
            MyBase.New
            Me.security = security
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetDiscountCreditResponse
        
        ''' <summary>
        ''' The unwrapped reply element GetDiscountCreditResponse maps directly onto
        ''' GetDiscountCreditResponseBody.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetDiscountCreditResponse", Order:=0)>  _
        Public Body As RenreNo.NikSMS.GetDiscountCreditResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.NikSMS.GetDiscountCreditResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class GetDiscountCreditResponseBody
        
        ''' <summary>
        ''' Like the credit result, this Integer is always emitted, and it defaults to 0 when the
        ''' reply leaves it out.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public GetDiscountCreditResult As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the discount credit value directly. The parameterless form leaves it at 0.
        ''' </summary>
        Public Sub New(ByVal GetDiscountCreditResult As Integer)
            MyBase.New
            Me.GetDiscountCreditResult = GetDiscountCreditResult
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetPanelExpireDateRequest
        
        ''' <summary>
        ''' The request element is named GetPanelExpireDate and carries only credentials.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetPanelExpireDate", Order:=0)>  _
        Public Body As RenreNo.NikSMS.GetPanelExpireDateRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.NikSMS.GetPanelExpireDateRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class GetPanelExpireDateRequestBody
        
        ''' <summary>
        ''' Security is omitted from the XML when Nothing, which leaves the GetPanelExpireDate
        ''' element empty.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As RenreNo.NikSMS.AuthenticationModel
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal security As RenreNo.NikSMS.AuthenticationModel)
            MyBase.New
            Me.security = security
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetReceiveSmsRequest
        
        ''' <summary>
        ''' The request element is named GetReceiveSms. Its body holds credentials and an optional
        ''' date range.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetReceiveSms", Order:=0)>  _
        Public Body As RenreNo.NikSMS.GetReceiveSmsRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.NikSMS.GetReceiveSmsRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class GetReceiveSmsRequestBody
        
        ''' <summary>
        ''' Credentials are written first and left out when Nothing, as in every request body in
        ''' this file.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As RenreNo.NikSMS.AuthenticationModel
        
        ''' <summary>
        ''' The start date is a Nullable that is always emitted. When it has no value, the element
        ''' is sent marked as nil instead of being omitted.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public startDate As Global.System.Nullable(Of Date)
        
        ''' <summary>
        ''' The end date follows the start date (Order 2) and is also sent as nil when it has no
        ''' value. For example, passing only a start date still produces both date elements, with
        ''' the second one marked nil.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public endDate As Global.System.Nullable(Of Date)
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The parameter order matches the Order values 0, 1 and 2. Swapping startDate and endDate
        ''' here compiles without error, because both have the same type.
        ''' </summary>
        Public Sub New(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal startDate As Global.System.Nullable(Of Date), ByVal endDate As Global.System.Nullable(Of Date))
            MyBase.New
            Me.security = security
            Me.startDate = startDate
            Me.endDate = endDate
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class GetReceiveSmsResponseBody
        
        ''' <summary>
        ''' The received messages arrive as an array that is omitted from the XML when Nothing. If
        ''' the reply lacks the element, the field stays Nothing, so callers must check it before
        ''' looping over it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetReceiveSmsResult() As RenreNo.NikSMS.GetReceiveSmsModel
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the array reference as given, so the body and the caller share the same array.
        ''' </summary>
        Public Sub New(ByVal GetReceiveSmsResult() As RenreNo.NikSMS.GetReceiveSmsModel)
            MyBase.New
            Me.GetReceiveSmsResult = GetReceiveSmsResult
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class ResetReceiveSmsVisitedStatusRequest
        
        ''' <summary>
        ''' The request element is named ResetReceiveSmsVisitedStatus. Its body has the same shape
        ''' as the GetReceiveSms body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="ResetReceiveSmsVisitedStatus", Order:=0)>  _
        Public Body As RenreNo.NikSMS.ResetReceiveSmsVisitedStatusRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.NikSMS.ResetReceiveSmsVisitedStatusRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class ResetReceiveSmsVisitedStatusRequestBody
        
        ''' <summary>
        ''' Credentials are sent first and omitted when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As RenreNo.NikSMS.AuthenticationModel
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public startDate As Global.System.Nullable(Of Date)
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public endDate As Global.System.Nullable(Of Date)
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' This has the same three ordered fields as GetReceiveSmsRequestBody. A date with no value
        ''' is still written, marked as nil, rather than being dropped.
        ''' </summary>
        Public Sub New(ByVal security As RenreNo.NikSMS.AuthenticationModel, ByVal startDate As Global.System.Nullable(Of Date), ByVal endDate As Global.System.Nullable(Of Date))
            MyBase.New
            Me.security = security
            Me.startDate = startDate
            Me.endDate = endDate
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class ResetReceiveSmsVisitedStatusResponse
        
        ''' <summary>
        ''' The reply element ResetReceiveSmsVisitedStatusResponse maps onto the Boolean result
        ''' body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="ResetReceiveSmsVisitedStatusResponse", Order:=0)>  _
        Public Body As RenreNo.NikSMS.ResetReceiveSmsVisitedStatusResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.NikSMS.ResetReceiveSmsVisitedStatusResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class ResetReceiveSmsVisitedStatusResponseBody
        
        ''' <summary>
        ''' The Boolean is always written. A reply missing this element reads as False, which looks
        ''' the same as a genuine False result.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public ResetReceiveSmsVisitedStatusResult As Boolean
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal ResetReceiveSmsVisitedStatusResult As Boolean)
            MyBase.New
            Me.ResetReceiveSmsVisitedStatusResult = ResetReceiveSmsVisitedStatusResult
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetSmsDeliveryRequest
        
        ''' <summary>
        ''' The request element is named GetSmsDelivery and wraps a GetSmsDeliveryRequestBody, whose
        ''' fields are defined elsewhere in this partial class.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetSmsDelivery", Order:=0)>  _
        Public Body As RenreNo.NikSMS.GetSmsDeliveryRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.NikSMS.GetSmsDeliveryRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class GetSmsDeliveryResponseBody
        
        ''' <summary>
        ''' The delivery statuses come back as an array that is dropped from the XML when Nothing.
        ''' An absent element leaves the field Nothing, while an empty element gives an empty array.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public GetSmsDeliveryResult() As RenreNo.NikSMS.SmsStatus
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetSmsDeliveryResult() As RenreNo.NikSMS.SmsStatus)
            MyBase.New
            Me.GetSmsDeliveryResult = GetSmsDeliveryResult
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetSmsDeliveryWithClientIdRequest
        
        ''' <summary>
        ''' The request element is named GetSmsDeliveryWithClientId. The body type is a separate
        ''' contract from the plain GetSmsDelivery body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetSmsDeliveryWithClientId", Order:=0)>  _
        Public Body As RenreNo.NikSMS.GetSmsDeliveryWithClientIdRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.NikSMS.GetSmsDeliveryWithClientIdRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class GetServertimeRequest
        
        ''' <summary>
        ''' The request element is named GetServertime and carries only credentials.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Name:="GetServertime", Order:=0)>  _
        Public Body As RenreNo.NikSMS.GetServertimeRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As RenreNo.NikSMS.GetServertimeRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://tempuri.org/")>  _
    Partial Public Class GetServertimeRequestBody
        
        ''' <summary>
        ''' The only member is security. As in the other credential-only bodies, Nothing produces an
        ''' empty request element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public security As RenreNo.NikSMS.AuthenticationModel
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal security As RenreNo.NikSMS.AuthenticationModel)
            MyBase.New
            Me.security = security
        End Sub
    End Class
End Namespace
