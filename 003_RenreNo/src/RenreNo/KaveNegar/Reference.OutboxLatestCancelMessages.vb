' Defines the SOAP message shapes exchanged with the service at api.kavenegar.com for the
' SelectoutboxByLoginInfo, SelectlatestByApikey, SelectlatestByLoginInfo, CancelByApikey and
' CancelByLoginInfo operations. Each outer class is a WCF message contract whose single Body field
' becomes the element inside the SOAP body. Each Body class is a data contract whose ordered
' fields become that element's children. A caller fills a request body, wraps it in its request
' class, and reads the result, status and statusmessage from the matching response body. Every
' class is partial, so further members can live in other parts of the same type.
Option Strict On
Option Explicit On


Namespace RenreNo.KaveNegar
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SelectoutboxByLoginInfoResponse
        
        ''' <summary>
        ''' Because the contract is unwrapped (IsWrapped false), no extra element surrounds this
        ''' member. The Name given here, SelectoutboxByLoginInfoResponse, is the element the reply
        ''' must carry in the SOAP body for Body to be filled.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.kavenegar.com/", Name:="SelectoutboxByLoginInfoResponse", Order:=0)>  _
        Public Body As SelectoutboxByLoginInfoResponseBody
        
        ''' <summary>
        ''' Leaves Body as Nothing until it is assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the given body reference as is, so later changes to that body object show through
        ''' this message.
        ''' </summary>
        Public Sub New(ByVal Body As SelectoutboxByLoginInfoResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Partial Public Class SelectoutboxByLoginInfoResponseBody
        
        ''' <summary>
        ''' EmitDefaultValue false means a Nothing array is left out of the XML rather than written
        ''' as a nil element. When a reply has no such element, this field stays Nothing, so check
        ''' for Nothing before looping over it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public SelectoutboxByLoginInfoResult() As ApiSelect
        
        ''' <summary>
        ''' status has no EmitDefaultValue setting, so it is always written, even when it is 0.
        ''' Order 1 places it after the result array and before statusmessage.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public status As Integer
        
        ''' <summary>
        ''' Written only when not Nothing; it comes last in the body at Order 2.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns the array reference itself, so the body shares the caller's array rather than
        ''' holding its own copy.
        ''' </summary>
        Public Sub New(ByVal SelectoutboxByLoginInfoResult() As ApiSelect, ByVal status As Integer, ByVal statusmessage As String)
            MyBase.New
            Me.SelectoutboxByLoginInfoResult = SelectoutboxByLoginInfoResult
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SelectlatestByApikeyRequest
        
        ''' <summary>
        ''' This is the request counterpart. The element named SelectlatestByApikey, in the
        ''' api.kavenegar.com namespace, is what the service receives as the operation's body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.kavenegar.com/", Name:="SelectlatestByApikey", Order:=0)>  _
        Public Body As SelectlatestByApikeyRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SelectlatestByApikeyRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Partial Public Class SelectlatestByApikeyRequestBody
        
        ''' <summary>
        ''' With Order 0 the apikey element comes first; a Nothing key is omitted rather than sent.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public apikey As String
        
        ''' <summary>
        ''' pagesize is always sent; left at its Integer default it goes out as 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public pagesize As Integer
        
        ''' <summary>
        ''' The request body carries status and statusmessage fields as well, serialized after
        ''' pagesize at Order 2 and 3.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public status As Integer
        
        ''' <summary>
        ''' Worked example: with apikey and statusmessage left Nothing, pagesize 10 and status 0,
        ''' the body holds just pagesize 10 followed by status 0, in that order.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fills all four fields in their serialization order. Passing Nothing for either string
        ''' drops that element from the outgoing XML, while the two integers are always written.
        ''' </summary>
        Public Sub New(ByVal apikey As String, ByVal pagesize As Integer, ByVal status As Integer, ByVal statusmessage As String)
            MyBase.New
            Me.apikey = apikey
            Me.pagesize = pagesize
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class SelectlatestByApikeyResponse
        
        ''' <summary>
        ''' Wraps the reply to SelectlatestByApikey; the element name must match
        ''' SelectlatestByApikeyResponse for Body to be filled.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.kavenegar.com/", Name:="SelectlatestByApikeyResponse", Order:=0)>  _
        Public Body As SelectlatestByApikeyResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As SelectlatestByApikeyResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Partial Public Class SelectlatestByApikeyResponseBody
        
        ''' <summary>
        ''' As with the outbox result, an omitted element leaves this array Nothing. A reply with no
        ''' result element therefore gives Nothing rather than an empty array.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public SelectlatestByApikeyResult() As ApiSelect
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the three values in the order the serializer emits them: result, then status,
        ''' then statusmessage.
        ''' </summary>
        Public Sub New(ByVal SelectlatestByApikeyResult() As ApiSelect, ByVal status As Integer, ByVal statusmessage As String)
            MyBase.New
            Me.SelectlatestByApikeyResult = SelectlatestByApikeyResult
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Partial Public Class SelectlatestByLoginInfoResponseBody
        
        ''' <summary>
        ''' Uses the same field types and order as SelectlatestByApikeyResponseBody. Code that reads
        ''' either reply can treat result, status and statusmessage the same way.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public SelectlatestByLoginInfoResult() As ApiSelect
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Keeps the passed array reference rather than a copy, like the other select response
        ''' bodies.
        ''' </summary>
        Public Sub New(ByVal SelectlatestByLoginInfoResult() As ApiSelect, ByVal status As Integer, ByVal statusmessage As String)
            MyBase.New
            Me.SelectlatestByLoginInfoResult = SelectlatestByLoginInfoResult
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CancelByApikeyRequest
        
        ''' <summary>
        ''' Message wrapper for the CancelByApikey operation; the outgoing SOAP body holds a
        ''' CancelByApikey element built from Body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.kavenegar.com/", Name:="CancelByApikey", Order:=0)>  _
        Public Body As CancelByApikeyRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As CancelByApikeyRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Partial Public Class CancelByApikeyRequestBody
        
        ''' <summary>
        ''' Follows the same ordering rule as the other request bodies: apikey comes first and is
        ''' omitted when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public apikey As String
        
        ''' <summary>
        ''' The message ids travel as an ArrayOfLong in second position. When this field is Nothing,
        ''' the element is left out entirely.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public messageid As ArrayOfLong
        
        ''' <summary>
        ''' status and statusmessage follow the ids at Order 2 and 3, and status is written even
        ''' when it is 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Sets the four fields that the serializer writes at Order 0 to 3, in the same order as
        ''' the parameters.
        ''' </summary>
        Public Sub New(ByVal apikey As String, ByVal messageid As ArrayOfLong, ByVal status As Integer, ByVal statusmessage As String)
            MyBase.New
            Me.apikey = apikey
            Me.messageid = messageid
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Partial Public Class CancelByApikeyResponseBody
        
        ''' <summary>
        ''' The cancel reply returns an ArrayOfInt instead of an ApiSelect array. It is omitted from
        ''' the XML when Nothing, and it stays Nothing when the reply lacks it.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public CancelByApikeyResult As ArrayOfInt
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns result, status and statusmessage directly with no checks, so any of them may be
        ''' Nothing or 0.
        ''' </summary>
        Public Sub New(ByVal CancelByApikeyResult As ArrayOfInt, ByVal status As Integer, ByVal statusmessage As String)
            MyBase.New
            Me.CancelByApikeyResult = CancelByApikeyResult
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CancelByLoginInfoRequest
        
        ''' <summary>
        ''' Wraps the request for CancelByLoginInfo, sent as the CancelByLoginInfo element in the
        ''' SOAP body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.kavenegar.com/", Name:="CancelByLoginInfo", Order:=0)>  _
        Public Body As CancelByLoginInfoRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As CancelByLoginInfoRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Partial Public Class CancelByLoginInfoResponse
        
        ''' <summary>
        ''' Reply wrapper: because the contract is unwrapped, Body binds directly to the
        ''' CancelByLoginInfoResponse element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.kavenegar.com/", Name:="CancelByLoginInfoResponse", Order:=0)>  _
        Public Body As CancelByLoginInfoResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(ByVal Body As CancelByLoginInfoResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Partial Public Class CancelByLoginInfoResponseBody
        
        ''' <summary>
        ''' Matches CancelByApikeyResponseBody in type and order, so handling code can share logic
        ''' between the two cancel replies.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public CancelByLoginInfoResult As ArrayOfInt
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fills result, status and statusmessage in their Order 0 to 2 positions, matching the
        ''' other response constructors.
        ''' </summary>
        Public Sub New(ByVal CancelByLoginInfoResult As ArrayOfInt, ByVal status As Integer, ByVal statusmessage As String)
            MyBase.New
            Me.CancelByLoginInfoResult = CancelByLoginInfoResult
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
    End Class
    
End Namespace
