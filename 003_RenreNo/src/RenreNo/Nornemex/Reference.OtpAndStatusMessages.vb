Namespace RenreNo.Nornemex
    
    ' The services_smsSoap messages its client names that Reference.vb and FaraPayamak/ModulesCore.vb
    ' lack, written from the client's calls and the attributes of their neighbours.
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class singleSMS_FULLResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="Http://services.shahrenovin.com", Name:="singleSMS_FULLResponse", Order:=0)>  _
        Public Body As singleSMS_FULLResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As singleSMS_FULLResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="Http://services.shahrenovin.com")>  _
    Public Class singleSMS_FULLResponseBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public singleSMS_FULLResult As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal singleSMS_FULLResult As String)
            MyBase.New
            Me.singleSMS_FULLResult = singleSMS_FULLResult
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="Http://services.shahrenovin.com")>  _
    Public Class getStatusRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public PortalCode As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public UserName As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public PassWord As String
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>  _
        Public returnType As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal returnType As Integer)
            MyBase.New
            Me.PortalCode = PortalCode
            Me.UserName = UserName
            Me.PassWord = PassWord
            Me.returnType = returnType
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="Http://services.shahrenovin.com")>  _
    Public Class getDeliveryStatusRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public PortalCode As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public UserName As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public PassWord As String
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>  _
        Public localID As Long
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=4)>  _
        Public cpID As Long
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal localID As Long, ByVal cpID As Long)
            MyBase.New
            Me.PortalCode = PortalCode
            Me.UserName = UserName
            Me.PassWord = PassWord
            Me.localID = localID
            Me.cpID = cpID
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class getDeliveryStatusResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="Http://services.shahrenovin.com", Name:="getDeliveryStatusResponse", Order:=0)>  _
        Public Body As getDeliveryStatusResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As getDeliveryStatusResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class OTPGenerateRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="Http://services.shahrenovin.com", Name:="OTPGenerate", Order:=0)>  _
        Public Body As OTPGenerateRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As OTPGenerateRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class OTPGenerateResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="Http://services.shahrenovin.com", Name:="OTPGenerateResponse", Order:=0)>  _
        Public Body As OTPGenerateResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As OTPGenerateResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class getReferenceNumbersRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="Http://services.shahrenovin.com", Name:="getReferenceNumbers", Order:=0)>  _
        Public Body As getReferenceNumbersRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As getReferenceNumbersRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class getReferenceNumbersResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="Http://services.shahrenovin.com", Name:="getReferenceNumbersResponse", Order:=0)>  _
        Public Body As getReferenceNumbersResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As getReferenceNumbersResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
End Namespace
