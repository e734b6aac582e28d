Namespace RenreNo.KaveNegar

    ' The v1Soap contract's collection types and the messages its client names that the other
    ' Reference files lack, written from the client's calls and the attributes of their neighbours.

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.CollectionDataContractAttribute(Name:="ArrayOfInt", [Namespace]:="http://api.kavenegar.com/", ItemName:="int"),  _
     System.SerializableAttribute()>  _
    Public Class ArrayOfInt
        Inherits System.Collections.Generic.List(Of Integer)

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal items As System.Collections.Generic.IEnumerable(Of Integer))
            MyBase.New(items)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.CollectionDataContractAttribute(Name:="ArrayOfString", [Namespace]:="http://api.kavenegar.com/", ItemName:="string"),  _
     System.SerializableAttribute()>  _
    Public Class ArrayOfString
        Inherits System.Collections.Generic.List(Of String)

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal items As System.Collections.Generic.IEnumerable(Of String))
            MyBase.New(items)
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Runtime.Serialization", "4.0.0.0"),  _
     System.Runtime.Serialization.CollectionDataContractAttribute(Name:="ArrayOfLong", [Namespace]:="http://api.kavenegar.com/", ItemName:="long"),  _
     System.SerializableAttribute()>  _
    Public Class ArrayOfLong
        Inherits System.Collections.Generic.List(Of Long)
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/")>  _
    Public Class SendSimpleByLoginInfoRequestBody

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public userName As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public password As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public sender As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public message As String

        <System.Runtime.Serialization.DataMemberAttribute(Order:=4)>  _
        Public receptor As ArrayOfString

        <System.Runtime.Serialization.DataMemberAttribute(Order:=5)>  _
        Public unixdate As Long

        <System.Runtime.Serialization.DataMemberAttribute(Order:=6)>  _
        Public msgmode As Integer

        <System.Runtime.Serialization.DataMemberAttribute(Order:=7)>  _
        Public status As Integer

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=8)>  _
        Public statusmessage As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal userName As String, ByVal password As String, ByVal sender As String, ByVal message As String, ByVal receptor As ArrayOfString, ByVal unixdate As Long, ByVal msgmode As Integer, ByVal status As Integer, ByVal statusmessage As String)
            MyBase.New
            Me.userName = userName
            Me.password = password
            Me.sender = sender
            Me.message = message
            Me.receptor = receptor
            Me.unixdate = unixdate
            Me.msgmode = msgmode
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetStatusByApikeyResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.kavenegar.com/", Name:="GetStatusByApikeyResponse", Order:=0)>  _
        Public Body As GetStatusByApikeyResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As GetStatusByApikeyResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class ReceiveByLoginInfoRequest

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.kavenegar.com/", Name:="ReceiveByLoginInfo", Order:=0)>  _
        Public Body As ReceiveByLoginInfoRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As ReceiveByLoginInfoRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/")>  _
    Public Class ReceiveByLoginInfoRequestBody

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public userName As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public password As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public lineNumber As String

        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>  _
        Public isread As Short

        <System.Runtime.Serialization.DataMemberAttribute(Order:=4)>  _
        Public status As Integer

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
        Public statusmessage As String

        Public Sub New()
            MyBase.New
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class ReceiveByLoginInfoResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.kavenegar.com/", Name:="ReceiveByLoginInfoResponse", Order:=0)>  _
        Public Body As ReceiveByLoginInfoResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As ReceiveByLoginInfoResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class CancelByApikeyResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.kavenegar.com/", Name:="CancelByApikeyResponse", Order:=0)>  _
        Public Body As CancelByApikeyResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As CancelByApikeyResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/")>  _
    Public Class CancelByLoginInfoRequestBody

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public userName As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public password As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public messageid As ArrayOfLong

        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>  _
        Public status As Integer

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public statusmessage As String

        Public Sub New()
            MyBase.New
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/")>  _
    Public Class SelectByLoginInfoRequestBody

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public username As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public password As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public messageid As ArrayOfLong

        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>  _
        Public status As Integer

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public statusmessage As String

        Public Sub New()
            MyBase.New
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SelectoutboxByLoginInfoRequest

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.kavenegar.com/", Name:="SelectoutboxByLoginInfo", Order:=0)>  _
        Public Body As SelectoutboxByLoginInfoRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As SelectoutboxByLoginInfoRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/")>  _
    Public Class SelectoutboxByLoginInfoRequestBody

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public username As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public password As String

        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public startUnixdate As Long

        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>  _
        Public endUnixdate As Long

        <System.Runtime.Serialization.DataMemberAttribute(Order:=4)>  _
        Public status As Integer

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=5)>  _
        Public statusmessage As String

        Public Sub New()
            MyBase.New
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SelectlatestByLoginInfoRequest

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.kavenegar.com/", Name:="SelectlatestByLoginInfo", Order:=0)>  _
        Public Body As SelectlatestByLoginInfoRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As SelectlatestByLoginInfoRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute([Namespace]:="http://api.kavenegar.com/")>  _
    Public Class SelectlatestByLoginInfoRequestBody

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public username As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public password As String

        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public pagesize As Integer

        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>  _
        Public status As Integer

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public statusmessage As String

        Public Sub New()
            MyBase.New
        End Sub
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SelectlatestByLoginInfoResponse

        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://api.kavenegar.com/", Name:="SelectlatestByLoginInfoResponse", Order:=0)>  _
        Public Body As SelectlatestByLoginInfoResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(ByVal Body As SelectlatestByLoginInfoResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
    End Class
End Namespace
