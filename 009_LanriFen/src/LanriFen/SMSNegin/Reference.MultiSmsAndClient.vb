' Defines the data contracts for a bulk SMS SOAP operation and a client proxy that exposes three
' operations of the SendSMSSoap contract. Each public convenience method builds a request object,
' fills its Body field by field, and sends it through the contract-typed method on the same
' client. That method forwards the request unchanged to the ClientBase channel. The convenience
' method then returns one result field from the response body. A client must be built from a named
' endpoint configuration, or from a binding and address, before any operation is called.
Option Strict On
Option Explicit On


Namespace LanriFen.SMSNegin
    
    ''' <summary>
    ''' Request body in the MessagingWS namespace. The Order values 0 to 6 fix the XML element
    ''' sequence. Reference fields carry EmitDefaultValue false, so a field left as Nothing is left
    ''' out of the XML rather than sent as an empty element.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="MessagingWS"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class MultiSMSEngineRequestBody
        
        ''' <summary>
        ''' PortalCode, FlashSMS and ServerType keep the default EmitDefaultValue, so they are
        ''' always written, even as 0 or False.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public PortalCode As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public UserName As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public PassWord As String
        
        ''' <summary>
        ''' Mobiles and Messages are passed through as given. Nothing here checks that their counts
        ''' match or that they are non-empty; how entries pair up is left to the service.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public Mobiles As ArrayOfString
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public Messages As ArrayOfString
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=5)>  _
        Public FlashSMS As Boolean
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=6)>  _
        Public ServerType As Integer
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns by reference, so the Mobiles and Messages objects are shared with the caller
        ''' rather than copied. Changing them before the send changes what is sent.
        ''' </summary>
        Public Sub New(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobiles As ArrayOfString, ByVal Messages As ArrayOfString, ByVal FlashSMS As Boolean, ByVal ServerType As Integer)
            MyBase.New
            Me.PortalCode = PortalCode
            Me.UserName = UserName
            Me.PassWord = PassWord
            Me.Mobiles = Mobiles
            Me.Messages = Messages
            Me.FlashSMS = FlashSMS
            Me.ServerType = ServerType
        End Sub
    End Class
    
    ''' <summary>
    ''' With IsWrapped false, no wrapper element surrounds the message. The Body member itself
    ''' becomes the SOAP body element, named MultiSMSEngineResponse in MessagingWS.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class MultiSMSEngineResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="MessagingWS", Name:="MultiSMSEngineResponse", Order:=0)>  _
        Public Body As MultiSMSEngineResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As MultiSMSEngineResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="MessagingWS"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class MultiSMSEngineResponseBody
        
        ''' <summary>
        ''' When the reply has no such element, this stays Nothing after deserialization. The
        ''' MultiSMSEngine overload then hands Nothing back to its caller.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public MultiSMSEngineResult As ArrayOfLong
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal MultiSMSEngineResult As ArrayOfLong)
            MyBase.New
            Me.MultiSMSEngineResult = MultiSMSEngineResult
        End Sub
    End Class
    
    ''' <summary>
    ''' Proxy whose Channel comes from ClientBase. Every operation, convenience overload or not,
    ''' ends in a call on that channel.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SendSMSSoapClient
        Inherits System.ServiceModel.ClientBase(Of LanriFen.SMSNegin.SendSMSSoap)
        Implements LanriFen.SMSNegin.SendSMSSoap
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' endpointConfigurationName selects a client endpoint from the application configuration.
        ''' The overloads below replace only its address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Needs no configuration entry: the binding and address fully describe the endpoint.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Contract-level entry point that takes and returns the whole message objects. The
        ''' convenience overload below funnels into it.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function GetSystemCredit(ByVal request As GetSystemCreditRequest) As GetSystemCreditResponse Implements LanriFen.SMSNegin.SendSMSSoap.GetSystemCredit
            Return MyBase.Channel.GetSystemCredit(request)
        End Function
        
        ''' <summary>
        ''' Example: GetSystemCredit(5, "u", "p") builds a request whose Body holds those three
        ''' values and returns Body.GetSystemCreditResult from the reply. If the reply has no Body,
        ''' reading it raises NullReferenceException.
        ''' </summary>
        Public Function GetSystemCredit(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String) As Long
            Dim inValue As GetSystemCreditRequest = New GetSystemCreditRequest()
            inValue.Body = New GetSystemCreditRequestBody()
            inValue.Body.PortalCode = PortalCode
            inValue.Body.UserName = UserName
            inValue.Body.PassWord = PassWord
            ' The cast selects the SendSMSSoap implementation that takes the request object, which
            ' is what reaches MyBase.Channel.
            Dim retVal As GetSystemCreditResponse = CType(Me,LanriFen.SMSNegin.SendSMSSoap).GetSystemCredit(inValue)
            Return retVal.Body.GetSystemCreditResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function SingleSMSEngine(ByVal request As SingleSMSEngineRequest) As SingleSMSEngineResponse Implements LanriFen.SMSNegin.SendSMSSoap.SingleSMSEngine
            Return MyBase.Channel.SingleSMSEngine(request)
        End Function
        
        ''' <summary>
        ''' Same pattern as GetSystemCredit, adding one Mobile and one Message. The Long returned is
        ''' SingleSMSEngineResult, taken from the reply as is.
        ''' </summary>
        Public Function SingleSMSEngine(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobile As String, ByVal Message As String, ByVal FlashSMS As Boolean, ByVal ServerType As Integer) As Long
            Dim inValue As SingleSMSEngineRequest = New SingleSMSEngineRequest()
            inValue.Body = New SingleSMSEngineRequestBody()
            inValue.Body.PortalCode = PortalCode
            inValue.Body.UserName = UserName
            inValue.Body.PassWord = PassWord
            inValue.Body.Mobile = Mobile
            inValue.Body.Message = Message
            inValue.Body.FlashSMS = FlashSMS
            inValue.Body.ServerType = ServerType
            Dim retVal As SingleSMSEngineResponse = CType(Me,LanriFen.SMSNegin.SendSMSSoap).SingleSMSEngine(inValue)
            Return retVal.Body.SingleSMSEngineResult
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function MultiSMSEngine(ByVal request As MultiSMSEngineRequest) As MultiSMSEngineResponse Implements LanriFen.SMSNegin.SendSMSSoap.MultiSMSEngine
            Return MyBase.Channel.MultiSMSEngine(request)
        End Function
        
        ''' <summary>
        ''' Bulk variant. It returns the ArrayOfLong from the reply without checking its length
        ''' against Mobiles or Messages.
        ''' </summary>
        Public Function MultiSMSEngine(ByVal PortalCode As Integer, ByVal UserName As String, ByVal PassWord As String, ByVal Mobiles As ArrayOfString, ByVal Messages As ArrayOfString, ByVal FlashSMS As Boolean, ByVal ServerType As Integer) As ArrayOfLong
            Dim inValue As MultiSMSEngineRequest = New MultiSMSEngineRequest()
            inValue.Body = New MultiSMSEngineRequestBody()
            inValue.Body.PortalCode = PortalCode
            inValue.Body.UserName = UserName
            inValue.Body.PassWord = PassWord
            inValue.Body.Mobiles = Mobiles
            inValue.Body.Messages = Messages
            inValue.Body.FlashSMS = FlashSMS
            inValue.Body.ServerType = ServerType
            ' Any fault or communication error raised by the channel propagates out of this call.
            ' No retry or recovery happens here.
            Dim retVal As MultiSMSEngineResponse = CType(Me,LanriFen.SMSNegin.SendSMSSoap).MultiSMSEngine(inValue)
            Return retVal.Body.MultiSMSEngineResult
        End Function
    End Class
End Namespace
