' Sms: a stand-in for the SOAP web services of the SMS panels the program sends through (003_RenreNo's
' clients in RenreNo/<panel>: KaveNegar, Nornemex, Razpayamak, FaraPayamak, SMSAtiyePardaz,
' NegareshPayamak, SMSNegin, NikSMS). One HTTP listener; the program's app.config points each panel's
' endpoint at its own path here (/kavenegar, /nornemex, ...). It serves the operations the program
' calls, in each contract's own message shapes: sending (to one number or many), the credit, and
' Razpayamak's delivery.
'
' A message is sent to a number of digits (a leading + allowed); an empty or other number is refused,
' and so is an account with no name or key, and a message beyond the account's credit. The credit of
' an account is its start credit (credit.txt in the data folder, else 1000) less the messages sent
' from it. Each message sent gets a new id and is kept in received.tsv in the data folder:
'   id <tab> panel <tab> operation <tab> account <tab> sender <tab> number <tab> text
' (\, tab, CR and LF in a field written as \\, \t, \r, \n). A GET answers with that file.
' Refusals are answered as each panel's reply says "not sent": KaveNegar status 401 (no account),
' 411 (number) or 418 (credit) with no ids; Nornemex 20; Razpayamak, NegareshPayamak and FaraPayamak
' the codes 0 (no account), 2 (credit) and 11 (number) where an id would stand (an id is at least
' 7 digits), except that NegareshPayamak's SendSimpleSMS2 and FaraPayamak's SendSmartSMS, whose
' callers take a reply with markup ("<", "<string") as not sent, give that code as the text
' <string xmlns="http://tempuri.org/">11</string>; SMSNegin and SMSAtiyePardaz -1, -2 and -11;
' NikSMS InvalidUserNameOrPass, InsufficientCredit and ReceptionNumberIsIncorrect.
'   Sms.exe [prefix] [data folder]    (default http://127.0.0.1:18081/ and ./sms-data)
Module Sms
    Private ReadOnly SoapNs As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private DataFolder As String
    Private LastId As Long = 1000000
    Private ReadOnly Gate As New Object

    Private Enum Refusal
        None
        Account
        Credit
        Number
    End Enum

    Sub Main(ByVal args() As String)
        Dim prefix As String = If(args.Length > 0, args(0), "http://127.0.0.1:18081/")
        DataFolder = Path.GetFullPath(If(args.Length > 1, args(1), "sms-data"))
        Directory.CreateDirectory(DataFolder)
        ' Ids go on from those already kept, so a restart gives no id twice.
        For Each kept In Received()
            LastId = Math.Max(LastId, CLng(kept(0)))
        Next
        Dim listener As New HttpListener
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("Sms on " & prefix & ", data in " & DataFolder)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Answer(context)
            Catch ex As Exception
                Console.WriteLine(ex.ToString)
                Try
                    Write(context.Response, 500, Fault(ex.Message))
                Catch
                End Try
            End Try
            context.Response.Close()
        Loop
    End Sub

    Private Sub Answer(ByVal context As HttpListenerContext)
        If context.Request.HttpMethod = "GET" Then
            Dim kept As String = Path.Combine(DataFolder, "received.tsv")
            Dim bytes As Byte() = Encoding.UTF8.GetBytes(If(File.Exists(kept), File.ReadAllText(kept), ""))
            context.Response.ContentType = "text/plain; charset=utf-8"
            context.Response.ContentLength64 = bytes.Length
            context.Response.OutputStream.Write(bytes, 0, bytes.Length)
            Return
        End If
        Dim request As XElement = XDocument.Load(context.Request.InputStream).Root.Element(SoapNs + "Body").Elements().First()
        Dim panel As String = context.Request.Url.AbsolutePath.Trim("/"c).ToLowerInvariant()
        Console.WriteLine(Now.ToString("HH:mm:ss.fff") & " /" & panel & " " & request.Name.LocalName)
        Dim reply As XElement
        SyncLock Gate
            Select Case panel
                Case "kavenegar" : reply = KaveNegar(request)
                Case "nornemex" : reply = Nornemex(request)
                Case "razpayamak", "negareshpayamak" : reply = SendSoap(panel, request)
                Case "farapayamak" : reply = FaraPayamak(request)
                Case "negin" : reply = Negin(request)
                Case "atiyepardaz" : reply = AtiyePardaz(request)
                Case "niksms" : reply = NikSms(request)
                Case Else : reply = Nothing
            End Select
        End SyncLock
        If reply Is Nothing Then
            Write(context.Response, 500, Fault("No operation " & request.Name.LocalName & " on /" & panel))
        Else
            Write(context.Response, 200, reply)
        End If
    End Sub

    Private Sub Write(ByVal response As HttpListenerResponse, ByVal status As Integer, ByVal body As XElement)
        Dim envelope As New XElement(SoapNs + "Envelope", New XAttribute(XNamespace.Xmlns + "s", SoapNs.NamespaceName), New XElement(SoapNs + "Body", body))
        Dim bytes As Byte() = New UTF8Encoding(False).GetBytes("<?xml version=""1.0"" encoding=""utf-8""?>" & envelope.ToString(SaveOptions.DisableFormatting))
        response.StatusCode = status
        response.ContentType = "text/xml; charset=utf-8"
        response.ContentLength64 = bytes.Length
        response.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub

    Private Function Fault(ByVal text As String) As XElement
        Return New XElement(SoapNs + "Fault", New XElement("faultcode", "s:Client"), New XElement("faultstring", text))
    End Function

    ' ---- what the panels share: the accounts' credit and the messages kept ----

    Private Function Received() As List(Of String())
        Dim kept As String = Path.Combine(DataFolder, "received.tsv")
        If Not File.Exists(kept) Then Return New List(Of String())
        Return File.ReadAllLines(kept).Where(Function(l) l <> "").Select(Function(l) l.Split(ControlChars.Tab)).ToList()
    End Function

    Private Function Credit(ByVal panel As String, ByVal account As String) As Long
        Dim start As Long = 1000
        Dim file As String = Path.Combine(DataFolder, "credit.txt")
        If IO.File.Exists(file) Then Long.TryParse(IO.File.ReadAllText(file).Trim(), start)
        Return start - Received().LongCount(Function(r) r(1) = panel AndAlso Unescape(r(3)) = account)
    End Function

    Private Function Valid(ByVal number As String) As Boolean
        Return number IsNot Nothing AndAlso Text.RegularExpressions.Regex.IsMatch(number, "^\+?[0-9]{4,15}$")
    End Function

    ''' <summary>Why these messages can't go from this account, or None.</summary>
    Private Function Check(ByVal panel As String, ByVal account As String, ByVal numbers As IList(Of String)) As Refusal
        If String.IsNullOrEmpty(account) Then Return Refusal.Account
        If Not numbers.All(AddressOf Valid) Then Return Refusal.Number
        If Credit(panel, account) < numbers.Count Then Return Refusal.Credit
        Return Refusal.None
    End Function

    ''' <summary>Sends one message: its new id, or the refusal and 0.</summary>
    Private Function Send(ByVal panel As String, ByVal operation As String, ByVal account As String, ByVal sender As String, ByVal number As String, ByVal text As String, Optional ByRef refused As Refusal = Refusal.None) As Long
        refused = Check(panel, account, {number})
        If refused <> Refusal.None Then Return 0
        LastId += 1
        File.AppendAllText(Path.Combine(DataFolder, "received.tsv"), String.Join(ControlChars.Tab, {LastId.ToString(), panel, operation, Escape(account), Escape(sender), Escape(number), Escape(text)}) & vbLf, New UTF8Encoding(False))
        Return LastId
    End Function

    Private Function Escape(ByVal s As String) As String
        Return If(s, "").Replace("\", "\\").Replace(vbTab, "\t").Replace(vbCr, "\r").Replace(vbLf, "\n")
    End Function

    Private Function Unescape(ByVal s As String) As String
        Return Text.RegularExpressions.Regex.Replace(s, "\\(.)", Function(m) If(m.Groups(1).Value = "t", vbTab, If(m.Groups(1).Value = "r", vbCr, If(m.Groups(1).Value = "n", vbLf, m.Groups(1).Value))))
    End Function

    ''' <summary>The text of a request's child element (any namespace), or "".</summary>
    Private Function F(ByVal e As XElement, ByVal name As String) As String
        Dim child As XElement = e.Elements().FirstOrDefault(Function(c) c.Name.LocalName = name)
        Return If(child Is Nothing, "", child.Value)
    End Function

    ''' <summary>The items of a request's array element (any namespace).</summary>
    Private Function L(ByVal e As XElement, ByVal name As String) As List(Of String)
        Dim child As XElement = e.Elements().FirstOrDefault(Function(c) c.Name.LocalName = name)
        Return If(child Is Nothing, New List(Of String), child.Elements().Select(Function(i) i.Value).ToList())
    End Function

    Private Function Item(ByVal list As IList(Of String), ByVal index As Integer) As String
        Return If(index < list.Count, list(index), "")
    End Function

    Private Function Items(ByVal ns As XNamespace, ByVal name As String, ByVal values As IEnumerable) As IEnumerable(Of XElement)
        Return values.Cast(Of Object)().Select(Function(v) New XElement(ns + name, v))
    End Function

    ' ---- the panels ----

    ''' <summary>KaveNegar (v1Soap, api.kavenegar.com): a send is refused whole, with a status.</summary>
    Private Function KaveNegar(ByVal r As XElement) As XElement
        Dim ns As XNamespace = r.Name.Namespace
        Dim op As String = r.Name.LocalName
        Dim account As String = If(op.Contains("Apikey") OrElse op.Contains("ApiKey"), F(r, "apikey"), F(r, "userName"))
        Dim result As Object
        Dim status As Integer = 200
        Select Case op
            Case "SendSimpleByApikey", "SendSimpleByLoginInfo", "SendArrayByApikey", "SendArrayByLoginInfo"
                Dim simple As Boolean = op.StartsWith("SendSimple")
                Dim receptors As List(Of String) = L(r, "receptor")
                Dim senders As List(Of String) = L(r, "sender")
                Dim messages As List(Of String) = L(r, "message")
                Dim refused As Refusal = Check("kavenegar", account, receptors)
                status = {200, 401, 418, 411}(refused)
                Dim ids As New List(Of Long)
                If refused = Refusal.None Then
                    For i As Integer = 0 To receptors.Count - 1
                        ids.Add(Send("kavenegar", op, account, If(simple, F(r, "sender"), Item(senders, i)), receptors(i), If(simple, F(r, "message"), Item(messages, i))))
                    Next
                End If
                result = Items(ns, "long", ids)
            Case "RemainCreditByApiKey", "RemainCreditByLoginInfo"
                status = If(account = "", 401, 200)
                result = If(account = "", 0, Credit("kavenegar", account))
            Case Else
                Return Nothing
        End Select
        Return New XElement(ns + (op & "Response"), New XElement(ns + (op & "Result"), result), New XElement(ns + "status", status),
                            New XElement(ns + "statusmessage", If(status = 200, "OK", If(status = 401, "invalid apikey or login", If(status = 418, "not enough credit", "invalid receptor")))))
    End Function

    ''' <summary>Nornemex (services_smsSoap): the message id, or 20 for a refused send.</summary>
    Private Function Nornemex(ByVal r As XElement) As XElement
        If r.Name.LocalName <> "singleSMS" Then Return Nothing
        Dim id As Long = Send("nornemex", "singleSMS", F(r, "UserName"), F(r, "PortalCode"), F(r, "Mobile"), F(r, "Message"))
        Return New XElement(r.Name.Namespace + "singleSMSResponse", New XElement(r.Name.Namespace + "singleSMSResult", If(id = 0, 20, id)))
    End Function

    Private Function Code(ByVal id As Long, ByVal refused As Refusal, ByVal ParamArray codes() As Long) As Long
        Return If(refused = Refusal.None, id, codes(refused - 1))
    End Function

    ''' <summary>An id as text, or a refusal's code (0, 2, 11) as the text of a string element of the reply's namespace.</summary>
    Private Function MarkedCode(ByVal ns As XNamespace, ByVal id As Long, ByVal refused As Refusal) As String
        If refused = Refusal.None Then Return id.ToString()
        Return New XElement(ns + "string", Code(id, refused, 0, 2, 11)).ToString(SaveOptions.DisableFormatting)
    End Function

    ''' <summary>Razpayamak and NegareshPayamak (SendSoap, tempuri.org): an id, or a short code (NegareshPayamak's SendSimpleSMS2: marked), each.</summary>
    Private Function SendSoap(ByVal panel As String, ByVal r As XElement) As XElement
        Dim ns As XNamespace = r.Name.Namespace
        Dim op As String = r.Name.LocalName
        Dim account As String = F(r, "username")
        Dim refused As Refusal
        Select Case op
            Case "SendSimpleSMS2"
                Dim id As Long = Send(panel, op, account, F(r, "from"), F(r, "to"), F(r, "text"), refused)
                ' Razpayamak's callers read a short reply as a code; NegareshPayamak's, a reply with "<" as refused.
                Return New XElement(ns + "SendSimpleSMS2Response", New XElement(ns + "SendSimpleSMS2Result", If(panel = "negareshpayamak", MarkedCode(ns, id, refused), CStr(Code(id, refused, 0, 2, 11)))))
            Case "SendSimpleSMS"
                Dim replies As New List(Of Long)
                For Each number In L(r, "to")
                    Dim id As Long = Send(panel, op, account, F(r, "from"), number, F(r, "text"), refused)
                    replies.Add(Code(id, refused, 0, 2, 11))
                Next
                Return New XElement(ns + "SendSimpleSMSResponse", New XElement(ns + "SendSimpleSMSResult", Items(ns, "string", replies)))
            Case "SendSms"
                ' One reply for the whole request: 1 when every number was sent, else the first refusal's code.
                Dim result As Long = 1
                Dim ids As New List(Of Long)
                Dim statuses As New List(Of Byte)
                For Each number In L(r, "to")
                    Dim id As Long = Send(panel, op, account, F(r, "from"), number, F(r, "text"), refused)
                    ids.Add(id)
                    statuses.Add(CByte(refused))
                    If refused <> Refusal.None AndAlso result = 1 Then result = Code(id, refused, 0, 2, 11)
                Next
                Return New XElement(ns + "SendSmsResponse", New XElement(ns + "SendSmsResult", result), New XElement(ns + "recId", Items(ns, "long", ids)), New XElement(ns + "status", Convert.ToBase64String(statuses.ToArray())))
            Case "GetCredit"
                Return New XElement(ns + "GetCreditResponse", New XElement(ns + "GetCreditResult", If(account = "", 0, Credit(panel, account))))
            Case "GetDelivery"
                ' 1 for a message this panel sent, 0 for an id it doesn't know.
                Dim delivered As Boolean = Received().Any(Function(m) m(0) = F(r, "recId") AndAlso m(1) = panel)
                Return New XElement(ns + "GetDeliveryResponse", New XElement(ns + "GetDeliveryResult", If(delivered, 1, 0)))
        End Select
        Return Nothing
    End Function

    ''' <summary>FaraPayamak (SmartSmsSoap, tempuri.org): an id, or a short code (SendSmartSMS: marked), each.</summary>
    Private Function FaraPayamak(ByVal r As XElement) As XElement
        Dim ns As XNamespace = r.Name.Namespace
        Dim account As String = F(r, "username")
        Dim refused As Refusal
        Select Case r.Name.LocalName
            Case "SendSmartSMS"
                Dim id As Long = Send("farapayamak", "SendSmartSMS", account, F(r, "from"), F(r, "to"), F(r, "text"), refused)
                ' Its caller takes a reply with "<string" as refused.
                Return New XElement(ns + "SendSmartSMSResponse", New XElement(ns + "SendSmartSMSResult", MarkedCode(ns, id, refused)))
            Case "SendMultipleSmartSMS"
                Dim numbers As List(Of String) = L(r, "to")
                Dim texts As List(Of String) = L(r, "text")
                Dim replies As New List(Of Long)
                For i As Integer = 0 To numbers.Count - 1
                    Dim id As Long = Send("farapayamak", "SendMultipleSmartSMS", account, F(r, "from"), numbers(i), Item(texts, i), refused)
                    replies.Add(Code(id, refused, 0, 2, 11))
                Next
                Return New XElement(ns + "SendMultipleSmartSMSResponse", New XElement(ns + "SendMultipleSmartSMSResult", Items(ns, "long", replies)))
        End Select
        Return Nothing
    End Function

    ''' <summary>SMSNegin (SendSMSSoap, MessagingWS): an id, or a negative code, each.</summary>
    Private Function Negin(ByVal r As XElement) As XElement
        Dim ns As XNamespace = r.Name.Namespace
        Dim op As String = r.Name.LocalName
        Dim account As String = F(r, "UserName")
        Dim refused As Refusal
        Select Case op
            Case "SingleSMSEngine", "singleSMS"
                Dim id As Long = Send("negin", op, account, F(r, "PortalCode"), F(r, "Mobile"), F(r, "Message"), refused)
                Return New XElement(ns + (op & "Response"), New XElement(ns + (op & "Result"), Code(id, refused, -1, -2, -11)))
            Case "MultiSMSEngine"
                ' retCode: how many numbers were refused.
                Dim numbers As List(Of String) = L(r, "Mobiles")
                Dim texts As List(Of String) = L(r, "Messages")
                Dim replies As New List(Of Long)
                For i As Integer = 0 To numbers.Count - 1
                    Dim id As Long = Send("negin", op, account, F(r, "PortalCode"), numbers(i), Item(texts, i), refused)
                    replies.Add(Code(id, refused, -1, -2, -11))
                Next
                Return New XElement(ns + "MultiSMSEngineResponse", New XElement(ns + "MultiSMSEngineResult", Items(ns, "long", replies)), New XElement(ns + "retCode", replies.Where(Function(x) x < 0).Count()))
            Case "GetSystemCredit"
                Return New XElement(ns + "GetSystemCreditResponse", New XElement(ns + "GetSystemCreditResult", If(account = "", -1, Credit("negin", account))))
        End Select
        Return Nothing
    End Function

    ''' <summary>SMSAtiyePardaz (SMSAPIPortType, urn:SMSAPIwsdl): an id, or a negative code, each.</summary>
    Private Function AtiyePardaz(ByVal r As XElement) As XElement
        Dim ns As XNamespace = r.Name.Namespace
        Dim account As String = F(r, "username")
        Dim refused As Refusal
        Select Case r.Name.LocalName
            Case "Send"
                Dim results As New List(Of XElement)
                For Each number In L(r, "destNo")
                    Dim id As Long = Send("atiyepardaz", "Send", account, F(r, "srcNumber"), number, F(r, "body"), refused)
                    results.Add(New XElement(ns + "SendResult", New XElement(ns + "ID", Code(id, refused, -1, -2, -11)), New XElement(ns + "Mobile", number)))
                Next
                Return New XElement(ns + "SendResponse", New XElement(ns + "return", results))
            Case "SendMultiple"
                ' One body for every number when only one is given.
                Dim numbers As List(Of String) = L(r, "destNos")
                Dim senders As List(Of String) = L(r, "srcNumbers")
                Dim bodies As List(Of String) = L(r, "bodys")
                Dim results As New List(Of XElement)
                For i As Integer = 0 To numbers.Count - 1
                    Dim id As Long = Send("atiyepardaz", "SendMultiple", account, Item(senders, i), numbers(i), If(bodies.Count = 1, bodies(0), Item(bodies, i)), refused)
                    results.Add(New XElement(ns + "MultipleSendResult", New XElement(ns + "ID", Code(id, refused, -1, -2, -11))))
                Next
                Return New XElement(ns + "SendMultipleResponse", New XElement(ns + "return", results))
            Case "Balance"
                Return New XElement(ns + "BalanceResponse", New XElement(ns + "return", If(account = "", -1, Credit("atiyepardaz", account))))
        End Select
        Return Nothing
    End Function

    ''' <summary>NikSMS (INiksmsWebservice, tempuri.org): a result with a status and the ids, refused whole.</summary>
    Private Function NikSms(ByVal r As XElement) As XElement
        Dim ns As XNamespace = r.Name.Namespace
        Dim op As String = r.Name.LocalName
        Dim security As XElement = r.Elements().FirstOrDefault(Function(c) c.Name.LocalName = "security")
        Dim account As String = If(security Is Nothing, "", F(security, "Username"))
        Select Case op
            Case "PtpSms", "GroupSms"
                Dim model As XElement = r.Elements().First(Function(c) c.Name.LocalName = "model")
                Dim numbers As List(Of String) = L(model, "Numbers")
                Dim texts As List(Of String) = If(op = "PtpSms", L(model, "Message"), Nothing)
                Dim refused As Refusal = Check("niksms", account, numbers)
                Dim ids As New List(Of Long)
                If refused = Refusal.None Then
                    For i As Integer = 0 To numbers.Count - 1
                        ids.Add(Send("niksms", op, account, F(model, "SenderNumber"), numbers(i), If(texts Is Nothing, F(model, "Message"), Item(texts, i))))
                    Next
                End If
                Return New XElement(ns + (op & "Response"), New XElement(ns + (op & "Result"),
                                    New XElement(ns + "Status", {"Successful", "InvalidUserNameOrPass", "InsufficientCredit", "ReceptionNumberIsIncorrect"}(refused)),
                                    New XElement(ns + "NikIds", Items(ns, "long", ids))))
            Case "GetCredit"
                Return New XElement(ns + "GetCreditResponse", New XElement(ns + "GetCreditResult", If(account = "", 0, Credit("niksms", account))))
        End Select
        Return Nothing
    End Function
End Module
