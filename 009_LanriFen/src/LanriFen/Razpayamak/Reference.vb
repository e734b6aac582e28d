' Declares wrapped SOAP message contracts for sending messages and querying delivery on a second
' remote service. IsWrapped is true, so each class's body members are written as child elements of
' the named wrapper element, in Order sequence, with no separate body class. SendSmsRequest and
' SendSmsResponse both carry recId and status, so those values go out with the request and come
' back in the reply.
Option Strict On
Option Explicit On


Namespace LanriFen.Razpayamak
    
    ''' <summary>
    ''' Order values 0 to 8 fix the element sequence inside the SendSms wrapper. Reordering or
    ''' renumbering them changes the message the service receives.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="SendSms", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Public Class SendSmsRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public username As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public password As String
        
        ''' <summary>
        ''' To is a Visual Basic keyword, so the name is bracketed. It still serializes under the
        ''' element name to, as an array of String.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=2)>  _
        Public [to]() As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=3)>  _
        Public from As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=4)>  _
        Public text As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=5)>  _
        Public isflash As Boolean
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=6)>  _
        Public udh As String
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=7)>  _
        Public recId() As Long
        
        ''' <summary>
        ''' XmlElement with DataType base64Binary takes effect when the XmlSerializer formatter is
        ''' in use, and writes the bytes as base64 text.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=8),  _
         System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public status() As Byte
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns all nine members; the parameters follow the same sequence as the Order values.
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
    
    <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="SendSmsResponse", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class SendSmsResponse
        
        ''' <summary>
        ''' SendSmsResult comes first, and recId and status return under the same names as in the
        ''' request.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=0)>  _
        Public SendSmsResult As Integer
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://tempuri.org/", Order:=1)>  _
        Public recId() As Long
        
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
    ''' Unlike SendSms, recId here is a single String rather than a Long array. This class does no
    ''' conversion, so callers pass the ids already as text.
    ''' </summary>
    <System.ServiceModel.MessageContractAttribute(WrapperName:="GetMultiDelivery", WrapperNamespace:="http://tempuri.org/", IsWrapped:=true),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class GetMultiDeliveryRequest
        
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
    
End Namespace
