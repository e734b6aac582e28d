' Defines the SOAP message and data contracts a WCF client uses to send arrays of messages, query
' message status by id, and read incoming messages, in variants keyed either by an API key or by
' user name and password. The Request and Response classes are unwrapped message contracts: their
' single Body field becomes the SOAP body element, the element's name identifies the operation,
' and the Body type's data contract supplies the children. Each Body class gives its fields
' explicit Order values, so the serializer writes and expects them in that sequence. Every request
' and response body also carries a status and statusmessage pair alongside the call's own inputs
' or result.
Namespace RenreNo.KaveNegar
    
    ''' <summary>
    ''' Data contract for the body of the login-based batch send. It holds the user name and
    ''' password, the sender, message and receptor lists, unixdate, the msgmode list and the status
    ''' pair. Fields serialize strictly by Order, 0 through 8, so inserting or renumbering a field
    ''' changes the XML element sequence the service receives.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Public Class SendArrayByLoginInfoRequestBody
        
        ''' <summary>
        ''' With EmitDefaultValue false, a Nothing user name is left out of the XML entirely rather
        ''' than sent as a nil element; password below behaves the same way.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public userName As String
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public password As String
        
        ''' <summary>
        ''' The three ArrayOfString members have no EmitDefaultValue setting, so a Nothing value is
        ''' still written, as a nil element, rather than omitted.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public sender As ArrayOfString
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>  _
        Public message As ArrayOfString
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=4)>  _
        Public receptor As ArrayOfString
        
        ''' <summary>
        ''' unixdate is a Long value type, so it is always emitted, and leaving it unset sends 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=5)>  _
        Public unixdate As Long
        
        ''' <summary>
        ''' msgmode is written even when Nothing, as a nil element, because it keeps the default
        ''' EmitDefaultValue.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=6)>  _
        Public msgmode As ArrayOfInt
        
        ''' <summary>
        ''' status and statusmessage travel in the request too. status is always written, as 0 if
        ''' never set, while statusmessage is dropped when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=7)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=8)>  _
        Public statusmessage As String
        
        ''' <summary>
        ''' Parameterless constructor for callers that set the public fields one by one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The parameters share the field names, so each assignment below needs Me. to target the
        ''' field rather than the parameter.
        ''' </summary>
        Public Sub New(userName As String, password As String, sender As ArrayOfString, message As ArrayOfString, receptor As ArrayOfString, unixdate As Long, msgmode As ArrayOfInt, status As Integer, statusmessage As String)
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
    
    ''' <summary>
    ''' Unwrapped message contract. Because IsWrapped is false, no extra operation wrapper is added,
    ''' and the Body field itself is the SOAP body child, named SendArrayByLoginInfoResponse.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SendArrayByLoginInfoResponse
        
        ''' <summary>
        ''' The Name and Namespace here identify the body element, so changing either changes which
        ''' element is read into Body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.kavenegar.com/", Name:="SendArrayByLoginInfoResponse", Order:=0)>  _
        Public Body As SendArrayByLoginInfoResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the body reference as given, with no copy made.
        ''' </summary>
        Public Sub New(Body As SendArrayByLoginInfoResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
        
    End Class
    
    ''' <summary>
    ''' Reply body for the login-based batch send: an ArrayOfLong result at Order 0, followed by
    ''' status at Order 1 and statusmessage at Order 2.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Public Class SendArrayByLoginInfoResponseBody
        
        ''' <summary>
        ''' If the reply omits this element or marks it nil, the field is Nothing, so check it
        ''' before use.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public SendArrayByLoginInfoResult As ArrayOfLong
        
        ''' <summary>
        ''' status is an Integer, so a reply without it reads as 0, which cannot be told apart from
        ''' an explicit 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public status As Integer
        
        ''' <summary>
        ''' statusmessage may be absent from the wire, and then it stays Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies the three values into the same-named fields, where Me. distinguishes each field
        ''' from its parameter.
        ''' </summary>
        Public Sub New(SendArrayByLoginInfoResult As ArrayOfLong, status As Integer, statusmessage As String)
            MyBase.New
            Me.SendArrayByLoginInfoResult = SendArrayByLoginInfoResult
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
        
    End Class
    
    ''' <summary>
    ''' Request message contract for the API-key batch send. With IsWrapped false, its Body is
    ''' emitted directly as the SendArrayByApikey element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SendArrayByApikeyRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.kavenegar.com/", Name:="SendArrayByApikey", Order:=0)>  _
        Public Body As SendArrayByApikeyRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the body reference, so changes made to that body before the message is sent are
        ''' still included.
        ''' </summary>
        Public Sub New(Body As SendArrayByApikeyRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
        
    End Class
    
    ''' <summary>
    ''' API-key counterpart of SendArrayByLoginInfoRequestBody. The single apikey field takes the
    ''' place of user name and password, so every later Order value is one lower; for example,
    ''' sender is Order 1 here and Order 2 there.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Public Class SendArrayByApikeyRequestBody
        
        ''' <summary>
        ''' A Nothing apikey is omitted from the XML rather than sent as an element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public apikey As String
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public sender As ArrayOfString
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public message As ArrayOfString
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>  _
        Public receptor As ArrayOfString
        
        ''' <summary>
        ''' Always serialized, so an unset unixdate goes out as 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=4)>  _
        Public unixdate As Long
        
        ''' <summary>
        ''' msgmode is an ArrayOfInt with no EmitDefaultValue setting, so Nothing is written as a
        ''' nil element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=5)>  _
        Public msgmode As ArrayOfInt
        
        ''' <summary>
        ''' status is part of the request and is always written, while statusmessage at Order 7 is
        ''' skipped when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=6)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=7)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments are assigned in declaration order, but the XML order comes from the Order
        ''' values, not from this constructor.
        ''' </summary>
        Public Sub New(apikey As String, sender As ArrayOfString, message As ArrayOfString, receptor As ArrayOfString, unixdate As Long, msgmode As ArrayOfInt, status As Integer, statusmessage As String)
            MyBase.New
            Me.apikey = apikey
            Me.sender = sender
            Me.message = message
            Me.receptor = receptor
            Me.unixdate = unixdate
            Me.msgmode = msgmode
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
        
    End Class
    
    ''' <summary>
    ''' Response message contract whose Body is read from the SendArrayByApikeyResponse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class SendArrayByApikeyResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.kavenegar.com/", Name:="SendArrayByApikeyResponse", Order:=0)>  _
        Public Body As SendArrayByApikeyResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(Body As SendArrayByApikeyResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
        
    End Class
    
    ''' <summary>
    ''' Reply body for the API-key batch send: an ArrayOfLong result at Order 0 and the status pair
    ''' after it, the same shape as the login-based reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Public Class SendArrayByApikeyResponseBody
        
        ''' <summary>
        ''' An absent or nil result element leaves this field Nothing, so check it before reading.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public SendArrayByApikeyResult As ArrayOfLong
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Fills all three fields, with Me. separating each field from its same-named parameter.
        ''' </summary>
        Public Sub New(SendArrayByApikeyResult As ArrayOfLong, status As Integer, statusmessage As String)
            MyBase.New
            Me.SendArrayByApikeyResult = SendArrayByApikeyResult
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
        
    End Class
    
    ''' <summary>
    ''' Request message contract for the API-key status query. With IsWrapped false, Body is the
    ''' GetStatusByApikey element itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class GetStatusByApikeyRequest
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.kavenegar.com/", Name:="GetStatusByApikey", Order:=0)>  _
        Public Body As GetStatusByApikeyRequestBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(Body As GetStatusByApikeyRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub
        
    End Class
    
    ''' <summary>
    ''' Status query body: apikey, then messageid, then the status pair, in Order 0 to 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Public Class GetStatusByApikeyRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public apikey As String
        
        ''' <summary>
        ''' messageid is an ArrayOfLong, the same type as the send replies' results, so those
        ''' results can be passed here directly. With no EmitDefaultValue setting, Nothing is sent
        ''' as a nil element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public messageid As ArrayOfLong
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=3)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' A statusmessage passed as Nothing is left out when the body is serialized, while status
        ''' is always sent.
        ''' </summary>
        Public Sub New(apikey As String, messageid As ArrayOfLong, status As Integer, statusmessage As String)
            MyBase.New
            Me.apikey = apikey
            Me.messageid = messageid
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
        
    End Class
    
    ''' <summary>
    ''' Reply body for the API-key status query. GetStatusByApikeyResult is an ArrayOfInt, not the
    ''' ArrayOfLong used for message ids.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Public Class GetStatusByApikeyResponseBody
        
        ''' <summary>
        ''' An absent or nil result leaves this field Nothing, so test it before iterating.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public GetStatusByApikeyResult As ArrayOfInt
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns each argument to the field of the same name.
        ''' </summary>
        Public Sub New(GetStatusByApikeyResult As ArrayOfInt, status As Integer, statusmessage As String)
            MyBase.New
            Me.GetStatusByApikeyResult = GetStatusByApikeyResult
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
        
    End Class
    
     ''' <summary>
     ''' Request message contract for the login-based status query. Its attribute block relies on
     ''' implicit line continuation rather than trailing underscores, which compiles the same way.
     ''' </summary>
     <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
      System.Diagnostics.DebuggerStepThroughAttribute(),  _
      System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced), _
      System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>
    Public Class GetStatusByLoginInfoRequest

        ''' <summary>
        ''' Body is emitted as the GetStatusByLoginInfo element in the service namespace.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.kavenegar.com/", Name:="GetStatusByLoginInfo", Order:=0)>
        Public Body As GetStatusByLoginInfoRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(Body As GetStatusByLoginInfoRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub

    End Class

    ''' <summary>
    ''' Login-based status query body. userName and password replace apikey, which shifts messageid
    ''' to Order 2 and the status pair to Orders 3 and 4.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>
    Public Class GetStatusByLoginInfoRequestBody

        ''' <summary>
        ''' userName and password are both omitted from the XML when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>
        Public userName As String

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>
        Public password As String

        ''' <summary>
        ''' messageid is written even when Nothing, as a nil element.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>
        Public messageid As ArrayOfLong

        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>
        Public status As Integer

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>
        Public statusmessage As String

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Copies all five values, using Me. to reach fields that the parameters shadow.
        ''' </summary>
        Public Sub New(userName As String, password As String, messageid As ArrayOfLong, status As Integer, statusmessage As String)
            MyBase.New
            Me.userName = userName
            Me.password = password
            Me.messageid = messageid
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub

    End Class

    ''' <summary>
    ''' Response message contract for the login-based status query, with Body read from the
    ''' GetStatusByLoginInfoResponse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>
    Public Class GetStatusByLoginInfoResponse

        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.kavenegar.com/", Name:="GetStatusByLoginInfoResponse", Order:=0)>
        Public Body As GetStatusByLoginInfoResponseBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(Body As GetStatusByLoginInfoResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub

    End Class

    ''' <summary>
    ''' Reply body: an ArrayOfInt result at Order 0, followed by status and statusmessage.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>
    Public Class GetStatusByLoginInfoResponseBody

        ''' <summary>
        ''' An absent or nil result element leaves this field Nothing, so test it before iterating.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>
        Public GetStatusByLoginInfoResult As ArrayOfInt

        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>
        Public status As Integer

        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>
        Public statusmessage As String

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(GetStatusByLoginInfoResult As ArrayOfInt, status As Integer, statusmessage As String)
            MyBase.New
            Me.GetStatusByLoginInfoResult = GetStatusByLoginInfoResult
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub

    End Class

    ''' <summary>
    ''' Request message contract for reading incoming messages by API key, where Body becomes the
    ''' ReceiveByApikey element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class ReceiveByApikeyRequest

        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.kavenegar.com/", Name:="ReceiveByApikey", Order:=0)>  _
        Public Body As ReceiveByApikeyRequestBody

        Public Sub New()
            MyBase.New
        End Sub

        Public Sub New(Body As ReceiveByApikeyRequestBody)
            MyBase.New
            Me.Body = Body
        End Sub

    End Class
    
    ''' <summary>
    ''' Receive query body: apikey, lineNumber, isRead and the status pair, in Order 0 to 4.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Public Class ReceiveByApikeyRequestBody
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=0)>  _
        Public apikey As String
        
        ''' <summary>
        ''' lineNumber is a String with EmitDefaultValue false, so Nothing drops the element rather
        ''' than sending an empty value.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=1)>  _
        Public lineNumber As String
        
        ''' <summary>
        ''' isRead is an Integer and is always written, so an unset value sends 0.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=2)>  _
        Public isRead As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=3)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=4)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Assigns each argument to its same-named field through Me.
        ''' </summary>
        Public Sub New(apikey As String, lineNumber As String, isRead As Integer, status As Integer, statusmessage As String)
            MyBase.New
            Me.apikey = apikey
            Me.lineNumber = lineNumber
            Me.isRead = isRead
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
        
    End Class
    
    ''' <summary>
    ''' Response message contract for the API-key receive call, read from the
    ''' ReceiveByApikeyResponse element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(IsWrapped:=false)>  _
    Public Class ReceiveByApikeyResponse
        
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://api.kavenegar.com/", Name:="ReceiveByApikeyResponse", Order:=0)>  _
        Public Body As ReceiveByApikeyResponseBody
        
        Public Sub New()
            MyBase.New
        End Sub
        
        Public Sub New(Body As ReceiveByApikeyResponseBody)
            MyBase.New
            Me.Body = Body
        End Sub
        
    End Class
    
    ''' <summary>
    ''' Reply body for the API-key receive call. Unlike the send and status replies, it holds
    ''' ApiReceive records rather than a list of numbers.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Public Class ReceiveByApikeyResponseBody
        
        ''' <summary>
        ''' Unlike the other results, this is a plain ApiReceive array rather than one of the ArrayOf
        ''' types. If the element is absent or nil, the field stays Nothing, so check it before
        ''' iterating.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public ReceiveByApikeyResult() As ApiReceive
        
        ''' <summary>
        ''' status sits at Order 1, after the result array, as in every reply body here.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public status As Integer
        
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the caller's array reference as given, so later changes to that array show
        ''' through this field.
        ''' </summary>
        Public Sub New(ReceiveByApikeyResult() As ApiReceive, status As Integer, statusmessage As String)
            MyBase.New
            Me.ReceiveByApikeyResult = ReceiveByApikeyResult
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
        
    End Class
    
    ''' <summary>
    ''' Reply body for the login-based receive call, shaped like ReceiveByApikeyResponseBody: a
    ''' plain ApiReceive array at Order 0, then status and statusmessage.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.Runtime.Serialization.DataContractAttribute(Namespace:="http://api.kavenegar.com/")>  _
    Public Class ReceiveByLoginInfoResponseBody
        
        ''' <summary>
        ''' Stays Nothing when the reply has no result element or marks it nil, so check it before
        ''' iterating.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(Order:=0)>  _
        Public ReceiveByLoginInfoResult() As ApiReceive
        
        <System.Runtime.Serialization.DataMemberAttribute(Order:=1)>  _
        Public status As Integer
        
        ''' <summary>
        ''' statusmessage is omitted from the XML when Nothing.
        ''' </summary>
        <System.Runtime.Serialization.DataMemberAttribute(EmitDefaultValue:=false, Order:=2)>  _
        Public statusmessage As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Copies the three values into the same-named fields, where Me. is needed because the
        ''' parameters shadow them.
        ''' </summary>
        Public Sub New(ReceiveByLoginInfoResult() As ApiReceive, status As Integer, statusmessage As String)
            MyBase.New
            Me.ReceiveByLoginInfoResult = ReceiveByLoginInfoResult
            Me.status = status
            Me.statusmessage = statusmessage
        End Sub
        
    End Class

End Namespace
