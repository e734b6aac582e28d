' Declares the data shapes a client uses with a SOAP messaging service. It holds two list types
' for string and long collections, request and response pairs for GetSystemCredit and
' SingleSMSEngine, and the request for MultiSMSEngine. Each message contract is unwrapped and
' holds one Body member, so the element named by that member's Name becomes the direct child of
' the SOAP body. The Body classes carry the actual fields as data members in a fixed Order. A
' caller fills a request Body, wraps it in the matching Request, and reads the single result field
' from the Response's Body.
Option Strict On
Option Explicit On


Namespace LanriFen.SMSNegin
    
    ''' <summary>
    ''' A List(Of String) whose CollectionDataContract makes DataContractSerializer write it as
    ''' ArrayOfString, with each item in a string element in the MessagingWS namespace. Changing
    ''' Name or ItemName changes the XML the service receives.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Runtime.Serialization.CollectionDataContractAttribute(Name:="ArrayOfString", Namespace:="MessagingWS", ItemName:="string"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ArrayOfString
        Inherits System.Collections.Generic.List(Of String)
    End Class
    
    ''' <summary>
    ''' Same pattern for Long values, with items named long. As a List, it writes items in insertion
    ''' order.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Runtime.Serialization.CollectionDataContractAttribute(Name:="ArrayOfLong", Namespace:="MessagingWS", ItemName:="long"),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute()>  _
    Public Class ArrayOfLong
        Inherits System.Collections.Generic.List(Of Long)
    End Class
    
    ''' <summary>
    ''' IsWrapped false adds no wrapper element around the body. The element name given on Body is
    ''' therefore the only thing that identifies this request's content.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetSystemCreditRequest
        
        ''' <summary>
        ''' Name sets the element to GetSystemCredit in the MessagingWS namespace, whatever the
        ''' field itself is called.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="MessagingWS", Name:="GetSystemCredit", Order:=0)>  _
        Public Body As GetSystemCreditRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps the passed body object by reference, so edits to it before sending appear in the
        ''' message.
        ''' </summary>
        Public Sub New(ByVal Body As GetSystemCreditRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Fields of the credit query, written in Order: PortalCode first, then UserName, then
    ''' PassWord.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="MessagingWS"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetSystemCreditRequestBody
        
        ''' <summary>
        ''' No EmitDefaultValue override here, so this Integer is always written, including when it
        ''' is 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public PortalCode As Integer
        
        ''' <summary>
        ''' With EmitDefaultValue false, a Nothing value is left out of the XML instead of being
        ''' written as a nil element. PassWord below follows the same rule.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public UserName As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public PassWord As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fills all three fields in one step. The parameterless constructor leaves PortalCode at 0
        ''' and both strings as Nothing.
        ''' </summary>
        Public Sub New(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String)
            MyBase.New
            Me.PortalCode = PortalCode
            Me.UserName = UserName
            Me.PassWord = PassWord
        End Sub
    End Class
    
    ''' <summary>
    ''' Unwrapped response contract. Its single Body element is named GetSystemCreditResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetSystemCreditResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="MessagingWS", Name:="GetSystemCreditResponse", Order:=0)>  _
        Public Body As GetSystemCreditResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As GetSystemCreditResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="MessagingWS"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class GetSystemCreditResponseBody
        
        ''' <summary>
        ''' The credit value as a Long. The service defines what it means.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public GetSystemCreditResult As Long
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal GetSystemCreditResult As Long)
            MyBase.New
            Me.GetSystemCreditResult = GetSystemCreditResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Request contract for SingleSMSEngine, using the same unwrapped one-Body pattern.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class SingleSMSEngineRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="MessagingWS", Name:="SingleSMSEngine", Order:=0)>  _
        Public Body As SingleSMSEngineRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SingleSMSEngineRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    ''' <summary>
    ''' Seven fields for one send. Orders 0 through 6 fix their sequence in the XML, so adding a
    ''' member means choosing an Order that matches the service's expected sequence.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="MessagingWS"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class SingleSMSEngineRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public PortalCode As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public UserName As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public PassWord As String
        
        ''' <summary>
        ''' Mobile is a single string, and like Message and the credentials it is omitted when
        ''' Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Mobile As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Message As String
        
        ''' <summary>
        ''' FlashSMS and ServerType are value types written by default, so False and 0 are still
        ''' sent when they are never set.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=5)>  _
        Public FlashSMS As Boolean
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=6)>  _
        Public ServerType As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets all seven fields at once, in the same order as their Order values.
        ''' </summary>
        Public Sub New(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobile As String, ByVal Message As String, ByVal FlashSMS As Boolean, ByVal ServerType As Integer)
            MyBase.New
            Me.PortalCode = PortalCode
            Me.UserName = UserName
            Me.PassWord = PassWord
            Me.Mobile = Mobile
            Me.Message = Message
            Me.FlashSMS = FlashSMS
            Me.ServerType = ServerType
        End Sub
    End Class
    
    ''' <summary>
    ''' Response contract whose Body element is named SingleSMSEngineResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class SingleSMSEngineResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="MessagingWS", Name:="SingleSMSEngineResponse", Order:=0)>  _
        Public Body As SingleSMSEngineResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SingleSMSEngineResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="MessagingWS"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class SingleSMSEngineResponseBody
        
        ''' <summary>
        ''' The service's Long result for the send, carried back as the only field of the response
        ''' body.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public SingleSMSEngineResult As Long
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal SingleSMSEngineResult As Long)
            MyBase.New
            Me.SingleSMSEngineResult = SingleSMSEngineResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Request contract for MultiSMSEngine, with the same unwrapped one-Body shape as the other
    ''' requests.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class MultiSMSEngineRequest
        
        ''' <summary>
        ''' The element is named MultiSMSEngine in the MessagingWS namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="MessagingWS", Name:="MultiSMSEngine", Order:=0)>  _
        Public Body As MultiSMSEngineRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As MultiSMSEngineRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
End Namespace
