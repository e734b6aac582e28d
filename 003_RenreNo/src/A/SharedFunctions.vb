Namespace A
Partial Module SharedFunctions

    ''' <summary>
    ''' smsData is "numbers,text[,passwords]". Numbers and passwords are separated by apostrophes
    ''' and matched by position. Only the Razpayamak, Negin and Nornemex branches return True or False;
    ''' every other path, including a caught exception, ends without Return and yields Nothing.
    ''' </summary>
    Public Function SendSms(ByVal smsData As String)
        ' Starts at 0 and is set only by a request that returns, so a branch in which no request
        ' returned sees 0 here.
        Dim replyCode As Long
        ' This and i4 are passed uninitialized as the last two arguments of each request in the
        ' first branch and are not read afterwards.
        Dim i3() As Long
        Dim i4() As Byte
        Try
            ' The third field is optional; without it passwords is empty and every %Password% becomes
            ' empty. Example: "n1'n2,Code %Password%,ab'cd" sends "Code ab" to n1 and "Code cd" to
            ' n2, and a third number with no password would get "Code ".
            Dim passwords = If(smsData.Split(",").Length <= 2, "", smsData.Split(",")(2))
            If PublicVariables.Current.SmsSettings.Provider = PublicVariables.SmsProviders.Razpayamak Then
                ' Each branch below splits smsData again rather than reusing one split, so every
                ' branch needs at least two comma fields or the index 1 access throws and the
                ' outer Catch ends the call.
                Dim phoneNumbers As String = smsData.Split(",")(0) 'شماره تلفن
                Dim messageText As String = smsData.Split(",")(1) 'متن
                Dim client As New RenreNo.Razpayamak.SendSoapClient
                Dim numberList As New List(Of String)
                numberList.AddRange(phoneNumbers.Split("'"))
                Dim textList As New List(Of String)
                client.Open()
                For i As Integer = 0 To numberList.Count - 1
                    ' Only the text before the first apostrophe is used. %Password% takes the
                    ' password at index i, or empty when there are fewer passwords, and %Inventory
                    ' of product% takes ProductInventory, or empty when it is Nothing.
                    textList.Add(messageText.Split("'")(0).Replace("%Password%", If(passwords.Split("'").Length > i, passwords.Split("'")(i), "")).Replace("%Inventory of product%", If(PublicVariables.Current.ProductInventory Is Nothing, "", PublicVariables.Current.ProductInventory)))
                    ' A request goes for each 100 numbers and for the last ones, with the numbers of
                    ' that batch. textList is cleared only after a reply of 1.
                    If (i + 1) Mod 100 = 0 OrElse i = numberList.Count - 1 Then
                        Try
                            ' The start index i + 1 - textList.Count is the first number of the
                            ' current batch. With 250 numbers the calls cover indexes 0–99 at i =
                            ' 99, 100–199 at i = 199 and 200–249 at i = 249. Only textList(0) is
                            ' sent, so every number in a batch gets the text built for the first
                            ' number of that batch.
                            replyCode = client.SendSms(PublicVariables.Current.SmsSettings.UserName, PublicVariables.Current.SmsSettings.Password, numberList.GetRange(i + 1 - textList.Count, textList.Count).ToArray(), PublicVariables.Current.SmsSettings.SenderNumber, textList(0), False, "", i3, i4)
                        Catch tt As Exception
                            ' The exception is logged and the loop continues to the replyCode
                            ' check below, which still holds the previous reply.
                            tt.Source = "متد ارسال پیغام"
                            LogError(tt, False)
                        End Try

                        ' Any reply other than 1 stops the loop, so later batches are not sent.
                        If replyCode = 1 Then
                            textList = New List(Of String)
                        Else

                            Exit For
                        End If
                    End If
                Next
                client.Close()
                ' replyCode holds the reply of the last request that returned, or 0 if none did. A
                ' request that throws leaves replyCode unchanged.
                If replyCode = 1 Then
                    ' Only one of these two lines runs. The right-to-left form adds the
                    ' right-align and RTL-reading flags to the same Messages(62) text and
                    ' Messages(101) caption.
                    If PublicVariables.Current.IsRightToLeft Then MsgBox(LanguageTexts.Messages(62), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LanguageTexts.Messages(101))
                    If PublicVariables.Current.IsRightToLeft = False Then MsgBox(LanguageTexts.Messages(62), , LanguageTexts.Messages(101))
                    Return True
                Else
                    ' The error text comes from GetSmsErrorText for the last reply code. That code
                    ' is 0 when no request returned.
                    If PublicVariables.Current.IsRightToLeft Then MsgBox(GetSmsErrorText(replyCode), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LanguageTexts.Messages(102))
                    If PublicVariables.Current.IsRightToLeft = False Then MsgBox(GetSmsErrorText(replyCode), , LanguageTexts.Messages(102))
                    Return False
                End If
            ElseIf PublicVariables.Current.SmsSettings.Provider = PublicVariables.SmsProviders.Negin Then
                ' =========Negin
                Dim phoneNumbers As String = smsData.Split(",")(0) 'شماره تلفن
                Dim messageText As String = smsData.Split(",")(1) 'متن
                Dim client As New RenreNo.SMSNegin.SendSMSSoapClient
                Dim numberList As New List(Of String)
                numberList.AddRange(phoneNumbers.Split("'"))
                ' The empty number is added before the text loop, so the loop also builds a text
                ' for it, and textList then gets one more empty entry.
                numberList.Add("")
                Dim textList As New List(Of String)
                For i As Integer = 0 To numberList.Count - 1
                    ' Each text is built the same way as in the branch above, from the first
                    ' apostrophe segment with the password at the same index.
                    textList.Add(messageText.Split("'")(0).Replace("%Password%", If(passwords.Split("'").Length > i, passwords.Split("'")(i), "")).Replace("%Inventory of product%", If(PublicVariables.Current.ProductInventory Is Nothing, "", PublicVariables.Current.ProductInventory)))
                Next
                ' With two numbers, numberList holds three entries at this point and textList
                ' holds four after this line.
                textList.Add("")
                client.Open()
                Dim sendReplies As Long()
                Try
                    ' The numbers and texts go as parallel arrays in a single request, with the
                    ' service code from SmsSettings.
                    sendReplies = client.MultiSMSEngine(PublicVariables.Current.SmsSettings.SenderNumber, PublicVariables.Current.SmsSettings.UserName, PublicVariables.Current.SmsSettings.Password, numberList.ToArray(), textList.ToArray(), False, PublicVariables.Current.SmsSettings.ServiceCode, 0)
                Catch ex As Exception
                    ex.Source = "متد ارسال پیغام"
                    ' This catch passes True to LogError, while the per-request catches in the
                    ' other two loops pass False.
                    LogError(ex, True)
                End Try

                client.Close()
                ' This message is shown whether or not MultiSMSEngine threw, because that
                ' exception is only logged and sendReplies is not read.
                If PublicVariables.Current.IsRightToLeft Then MsgBox(LanguageTexts.Messages(62), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LanguageTexts.Messages(101))
                If PublicVariables.Current.IsRightToLeft = False Then MsgBox(LanguageTexts.Messages(62), , LanguageTexts.Messages(101))
                Return True
            ElseIf PublicVariables.Current.SmsSettings.Provider = PublicVariables.SmsProviders.Nornemex Then
                'Nornemex
                Dim phoneNumbers As String = smsData.Split(",")(0) 'شماره تلفن
                Dim messageText As String = smsData.Split(",")(1) 'متن
                Dim client As New RenreNo.Nornemex.services_smsSoapClient
                Dim numberList As New List(Of String)
                numberList.AddRange(phoneNumbers.Split("'"))

                client.Open()
                ' Each number gets its own request with its own password. A failing request is
                ' logged and the loop continues; replyCode is not checked, so success is always shown.
                For i As Integer = 0 To numberList.Count - 1
                    Try
                        ' Each reply overwrites replyCode, and the text is built separately for
                        ' each number, so each recipient gets the password at its own index.
                        replyCode = client.singleSMS(PublicVariables.Current.SmsSettings.SenderNumber, PublicVariables.Current.SmsSettings.UserName, PublicVariables.Current.SmsSettings.Password, numberList(i), messageText.Split("'")(0).Replace("%Password%", If(passwords.Split("'").Length > i, passwords.Split("'")(i), "")).Replace("%Inventory of product%", If(PublicVariables.Current.ProductInventory Is Nothing, "", PublicVariables.Current.ProductInventory)), PublicVariables.Current.SmsSettings.ServiceCode)

                    Catch tt As Exception
                        tt.Source = "متد ارسال پیغام"
                        LogError(tt, False)
                    End Try
                Next
                client.Close()

                If PublicVariables.Current.IsRightToLeft Then MsgBox(LanguageTexts.Messages(62), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LanguageTexts.Messages(101))
                If PublicVariables.Current.IsRightToLeft = False Then MsgBox(LanguageTexts.Messages(62), , LanguageTexts.Messages(101))
                Return True
            ElseIf PublicVariables.Current.SmsSettings.Provider = PublicVariables.SmsProviders.NikSms Then
                ' Without %Password% the same text goes to all numbers in one group request. With
                ' it, the Else part builds one text per number.
                If smsData.Split(",")(1).Contains("%Password%") = False Then   'آیا ارسال یک پیغام به چند شماره هست؟
                    Dim numbers() As String = smsData.Split(",")(0).Split("'")
                    Dim messageText As String = smsData.Split(",")(1)

                    Dim client As RenreNo.NikSMS.NiksmsWebserviceClient = New RenreNo.NikSMS.NiksmsWebserviceClient()
                    Dim Auth As RenreNo.NikSMS.AuthenticationModel = New RenreNo.NikSMS.AuthenticationModel()
                    Auth.Username = PublicVariables.Current.SmsSettings.UserName
                    Auth.Password = PublicVariables.Current.SmsSettings.Password
                    Dim PtpSms As RenreNo.NikSMS.GroupSmsModel = New RenreNo.NikSMS.GroupSmsModel()
                    Dim Message_Que As RenreNo.NikSMS.ArrayOfString = New RenreNo.NikSMS.ArrayOfString()
                    Dim ID_Que As RenreNo.NikSMS.ArrayOfLong = New RenreNo.NikSMS.ArrayOfLong()
                    ' Message_Que receives the phone numbers here, and the message ids start at 1.
                    For i As Integer = 0 To numbers.Length - 1
                        Message_Que.Add(numbers(i))
                        ID_Que.Add(i + 1)

                    Next
                    ' The text is sent unchanged, so %Inventory of product% is not replaced in
                    ' this path.
                    PtpSms.Message = messageText
                    PtpSms.Numbers = Message_Que
                    PtpSms.YourMessageId = ID_Que
                    ' SendOn is assigned Now twice, at this line and again after SendType is set.
                    PtpSms.SendOn = Now()
                    PtpSms.SenderNumber = PublicVariables.Current.SmsSettings.SenderNumber
                    PtpSms.SendType = RenreNo.NikSMS.OperatorSmsSendType.Normal
                    PtpSms.SendOn = Now()
                    ' The reply is not read. This branch shows no message and has no Return, so
                    ' the function yields Nothing.
                    Dim reply = client.GroupSms(Auth, PtpSms)
                    client.Close()
                Else
                    ' The next request sends point-to-point, with one text per number in
                    ' Message_Que and Number_Que at the same index.
                    Dim numbers() As String = smsData.Split(",")(0).Split("'")
                    Dim messageTexts() As String = smsData.Split(",")(1).Split("'")
                    Dim client As RenreNo.NikSMS.NiksmsWebserviceClient = New RenreNo.NikSMS.NiksmsWebserviceClient()
                    Dim Auth As RenreNo.NikSMS.AuthenticationModel = New RenreNo.NikSMS.AuthenticationModel()
                    Auth.Username = PublicVariables.Current.SmsSettings.UserName
                    Auth.Password = PublicVariables.Current.SmsSettings.Password
                    Dim PtpSms As RenreNo.NikSMS.PtpSmsModel = New RenreNo.NikSMS.PtpSmsModel()
                    Dim Message_Que As RenreNo.NikSMS.ArrayOfString = New RenreNo.NikSMS.ArrayOfString()
                    Dim Number_Que As RenreNo.NikSMS.ArrayOfString = New RenreNo.NikSMS.ArrayOfString()
                    Dim ID_Que As RenreNo.NikSMS.ArrayOfLong = New RenreNo.NikSMS.ArrayOfLong()
                    For i As Integer = 0 To numbers.Length - 1
                        ' messageTexts(0) keeps only the text before its first apostrophe. The message
                        ' list stays index-aligned with Number_Que.
                        Message_Que.Add(messageTexts(0).Replace("%Password%", If(passwords.Split("'").Length > i, passwords.Split("'")(i), "")).Replace("%Inventory of product%", If(PublicVariables.Current.ProductInventory Is Nothing, "", PublicVariables.Current.ProductInventory)))
                        Number_Que.Add(numbers(i))
                        ' Ids here start at 0, unlike the group path above, where they start at 1.
                        ID_Que.Add(i)

                    Next
                    PtpSms.Message = Message_Que
                    PtpSms.Numbers = Number_Que
                    PtpSms.YourMessageId = ID_Que
                    PtpSms.SendOn = Now()
                    PtpSms.SenderNumber = PublicVariables.Current.SmsSettings.SenderNumber
                    PtpSms.SendType = RenreNo.NikSMS.OperatorSmsSendType.Normal
                    PtpSms.SendOn = Now()
                    ' As in the group path, the reply is not checked and nothing is shown.
                    Dim reply = client.PtpSms(Auth, PtpSms)
                    client.Close()
                End If

            ElseIf PublicVariables.Current.SmsSettings.Provider = PublicVariables.SmsProviders.KaveNegar Then
                ' The same choice as the branch above. Without %Password% one simple request goes
                ' to all numbers, and otherwise the Else part builds an array request with one
                ' text per number.
                If smsData.Split(",")(1).Contains("%Password%") = False Then
                    Dim numbers() As String = smsData.Split(",")(0).Split("'")
                    Dim messageText As String = smsData.Split(",")(1)
                    Dim receptor = ""
                    Dim mList As List(Of Int64)
                    Dim newKave As RenreNo.KaveNegar.v1SoapClient = New RenreNo.KaveNegar.v1SoapClient
                    ' A SenderNumber longer than 15 characters is read as CRLF-separated lines.
                    ' The first line is the API key and the optional second line is the sender
                    ' line, falling back to a fixed sender when that line is absent. For "KEY…"
                    ' CRLF "3000…", the key is the first line and the sender is "3000…".
                    If PublicVariables.Current.SmsSettings.SenderNumber IsNot Nothing AndAlso PublicVariables.Current.SmsSettings.SenderNumber.Length > 15 Then
                        mList = newKave.SendSimpleByApikey(PublicVariables.Current.SmsSettings.SenderNumber.Split({vbCrLf}, StringSplitOptions.None)(0), If(PublicVariables.Current.SmsSettings.SenderNumber.Split({vbCrLf}, StringSplitOptions.None).Length > 1, PublicVariables.Current.SmsSettings.SenderNumber.Split({vbCrLf}, StringSplitOptions.None)(1), "2000660110"), messageText.Replace("%Password%", "").Replace("%Inventory of product%", If(PublicVariables.Current.ProductInventory Is Nothing, "", PublicVariables.Current.ProductInventory)), New RenreNo.KaveNegar.ArrayOfString(numbers), 0, 1, 0, receptor)
                    Else
                        ' The login path always uses the fixed sender and passes messageText
                        ' without replacing %Inventory of product%.
                        mList = newKave.SendSimpleByLoginInfo(PublicVariables.Current.SmsSettings.UserName, PublicVariables.Current.SmsSettings.Password, "2000660110", messageText, New RenreNo.KaveNegar.ArrayOfString(numbers), 0, 1, 0, receptor)
                    End If
                    ' Failure is judged only by a Nothing result. Any returned list counts as
                    ' success.
                    If mList Is Nothing Then
                        If PublicVariables.Current.IsRightToLeft Then MsgBox(LanguageTexts.Messages(63), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LanguageTexts.Messages(102))
                        If PublicVariables.Current.IsRightToLeft = False Then MsgBox(LanguageTexts.Messages(63), MsgBoxStyle.Exclamation, LanguageTexts.Messages(102))
                    Else
                        If PublicVariables.Current.IsRightToLeft Then MsgBox(LanguageTexts.Messages(62), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LanguageTexts.Messages(101))
                        If PublicVariables.Current.IsRightToLeft = False Then MsgBox(LanguageTexts.Messages(62), , LanguageTexts.Messages(101))
                    End If
                Else
                    Dim numbers() As String = smsData.Split(",")(0).Split("'")
                    Dim messageTexts() As String = smsData.Split(",")(1).Split("'")
                    ' Both arrays have one slot per number, so they line up with numbers by index.
                    Dim messagelist(numbers.Length - 1) As String
                    Dim sendarraymessages(numbers.Length - 1) As Integer
                    Dim receptorlist As New List(Of String)
                    For i As Integer = 0 To numbers.Length - 1
                        ' receptorlist holds the per-number message text, built from the first
                        ' apostrophe segment with the password at index i.
                        receptorlist.Add(messageTexts(0).Split("'")(0).Replace("%Password%", If(passwords.Split("'").Length > i, passwords.Split("'")(i), "")).Replace("%Inventory of product%", If(PublicVariables.Current.ProductInventory Is Nothing, "", PublicVariables.Current.ProductInventory)))
                        ' messagelist holds the sender line for each number. It is the second CRLF
                        ' line of SenderNumber, or the fixed fallback when that line is absent.
                        messagelist(i) = If(PublicVariables.Current.SmsSettings.SenderNumber.Split({vbCrLf}, StringSplitOptions.None).Length > 1, PublicVariables.Current.SmsSettings.SenderNumber.Split({vbCrLf}, StringSplitOptions.None)(1), "2000660110")
                        ' Each slot of sendarraymessages is set to 1 for every number.
                        sendarraymessages(i) = 1
                    Next

                    Dim newKave As RenreNo.KaveNegar.v1SoapClient = New RenreNo.KaveNegar.v1SoapClient
                    Dim rnn As List(Of Int64)
                    If PublicVariables.Current.SmsSettings.SenderNumber IsNot Nothing AndAlso PublicVariables.Current.SmsSettings.SenderNumber.Length > 15 Then
                        ' The argument order is messagelist, receptorlist, numbers, then the
                        ' sendarraymessages flags. PublicVariables.KaveNegarStatus is passed as
                        ' the last argument.
                        rnn = newKave.SendArrayByApikey(PublicVariables.Current.SmsSettings.SenderNumber.Split({vbCrLf}, StringSplitOptions.None)(0), New RenreNo.KaveNegar.ArrayOfString(messagelist), New RenreNo.KaveNegar.ArrayOfString(receptorlist), New RenreNo.KaveNegar.ArrayOfString(numbers), 0, New RenreNo.KaveNegar.ArrayOfInt(sendarraymessages), 0, PublicVariables.KaveNegarStatus)
                    Else
                        rnn = newKave.SendArrayByLoginInfo(PublicVariables.Current.SmsSettings.UserName, PublicVariables.Current.SmsSettings.Password, New RenreNo.KaveNegar.ArrayOfString(messagelist), New RenreNo.KaveNegar.ArrayOfString(receptorlist), New RenreNo.KaveNegar.ArrayOfString(numbers), 0, New RenreNo.KaveNegar.ArrayOfInt(sendarraymessages), 0, PublicVariables.KaveNegarStatus)
                    End If
                    If rnn Is Nothing Then
                        If PublicVariables.Current.IsRightToLeft Then MsgBox(LanguageTexts.Messages(63), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LanguageTexts.Messages(102))
                        If PublicVariables.Current.IsRightToLeft = False Then MsgBox(LanguageTexts.Messages(63), MsgBoxStyle.Exclamation, LanguageTexts.Messages(102))
                    Else
                        If PublicVariables.Current.IsRightToLeft Then MsgBox(LanguageTexts.Messages(62), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LanguageTexts.Messages(101))
                        If PublicVariables.Current.IsRightToLeft = False Then MsgBox(LanguageTexts.Messages(62), , LanguageTexts.Messages(101))
                    End If
                End If
            ElseIf PublicVariables.Current.SmsSettings.Provider = PublicVariables.SmsProviders.NegareshPayamak Then
                Dim Serial As String = ""
                Dim numbers() As String = smsData.Split(",")(0).Split("'")
                Dim messageText As String = smsData.Split(",")(1)
                Dim client As New RenreNo.NegareshPayamak.SendSoapClient
                Dim Status = Nothing
                ' Without %Password% one SendSimpleSMS call sends the same text to all numbers.
                ' Otherwise the loop sends one SendSimpleSMS2 call per number with its own
                ' password.
                If smsData.Split(",")(1).Contains("%Password%") = False Then  'پیامک ارسالی تکی دارای پسوند است یا خیر
                    'شماره موبایل ها
                    Status = client.SendSimpleSMS(PublicVariables.Current.SmsSettings.UserName, PublicVariables.Current.SmsSettings.Password, numbers, PublicVariables.Current.SmsSettings.SenderNumber, messageText.Replace("%Password%", "").Replace("%Inventory of product%", If(PublicVariables.Current.ProductInventory Is Nothing, "", PublicVariables.Current.ProductInventory)), False)
                Else
                    For i As Integer = 0 To numbers.Length - 1
                        Dim pr() As String = {numbers(i)}
                        Dim personalText = messageText.Replace("%Password%", If(passwords.Split("'").Length > i, passwords.Split("'")(i), "")).Replace("%Inventory of product%", If(PublicVariables.Current.ProductInventory Is Nothing, "", PublicVariables.Current.ProductInventory))
                        ' Status is wrapped in a one-element array, so after the loop it holds
                        ' only the last reply. It is never Nothing once the loop has run, and the
                        ' loop runs at least once because Split returns at least one element.
                        Status = {client.SendSimpleSMS2(PublicVariables.Current.SmsSettings.UserName, PublicVariables.Current.SmsSettings.Password, numbers(i), PublicVariables.Current.SmsSettings.SenderNumber, personalText, False)}
                    Next


                End If
                If Status Is Nothing Then
                    If PublicVariables.Current.IsRightToLeft Then MsgBox(LanguageTexts.Messages(63) & ": " & Serial, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LanguageTexts.Messages(102))
                    If PublicVariables.Current.IsRightToLeft = False Then MsgBox(LanguageTexts.Messages(63) & ": " & Serial, MsgBoxStyle.Exclamation, LanguageTexts.Messages(102))
                Else
                    If PublicVariables.Current.IsRightToLeft Then MsgBox(LanguageTexts.Messages(62), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LanguageTexts.Messages(101))
                    If PublicVariables.Current.IsRightToLeft = False Then MsgBox(LanguageTexts.Messages(62), , LanguageTexts.Messages(101))
                End If
            ElseIf PublicVariables.Current.SmsSettings.Provider = PublicVariables.SmsProviders.FaraPayamak Then
                Dim Serial As String = ""
                Dim numbers() As String = smsData.Split(",")(0).Split("'") 'شماره موبایل ها
                Dim numberTexts(numbers.Length - 1) As String
                Dim messageTexts() As String = smsData.Split(",")(1).Split("'") 'متن پیام ها
                ' Texts pair with numbers by index only when the two counts match. For example,
                ' "a'b" with "x'y" sends x to a and y to b.
                If messageTexts.Length = numberTexts.Length Then
                    numberTexts = messageTexts
                Else
                    For i As Integer = 0 To numberTexts.Length - 1
                        ' When the counts differ, each slot gets the first text with
                        ' %ToNormalMode% appended. If that text contains %MaxLenlessLimit%, the
                        ' slots stay Nothing. This branch does not replace %Password% or
                        ' %Inventory of product%.
                        If messageTexts(0).Contains("%MaxLenlessLimit%") = False Then
                            numberTexts(i) = messageTexts(0) & "%ToNormalMode%"
                        End If
                    Next
                End If
                Dim client As RenreNo.FaraPayamak.SmartSmsSoapClient = New RenreNo.FaraPayamak.SmartSmsSoapClient()
                ' The returned array is checked only for Nothing below, not read entry by entry.
                Dim Status() As Long = client.SendMultipleSmartSMS(PublicVariables.Current.SmsSettings.UserName, PublicVariables.Current.SmsSettings.Password, numbers, numberTexts, PublicVariables.Current.SmsSettings.SenderNumber, Nothing, Nothing)
                If Status Is Nothing Then
                    If PublicVariables.Current.IsRightToLeft Then MsgBox(LanguageTexts.Messages(63) & ": " & Serial, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LanguageTexts.Messages(102))
                    If PublicVariables.Current.IsRightToLeft = False Then MsgBox(LanguageTexts.Messages(63) & ": " & Serial, MsgBoxStyle.Exclamation, LanguageTexts.Messages(102))
                Else
                    If PublicVariables.Current.IsRightToLeft Then MsgBox(LanguageTexts.Messages(62), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LanguageTexts.Messages(101))
                    If PublicVariables.Current.IsRightToLeft = False Then MsgBox(LanguageTexts.Messages(62), , LanguageTexts.Messages(101))
                End If
            ElseIf PublicVariables.Current.SmsSettings.Provider = PublicVariables.SmsProviders.AtiyePardaz Then
                Dim numbers() As String = smsData.Split(",")(0).Split("'")
                Dim messageTexts() As String = smsData.Split(",")(1).Split("'")
                Dim client As New RenreNo.SMSAtiyePardaz.SMSAPIPortTypeClient
                ' The sender line is the second CRLF line of SenderNumber, or the fixed fallback,
                ' with dashes removed. The same sender line is repeated for every number.
                Dim senderLine As String = If(PublicVariables.Current.SmsSettings.SenderNumber.Split({vbCrLf}, StringSplitOptions.None).Length > 1, PublicVariables.Current.SmsSettings.SenderNumber.Split({vbCrLf}, StringSplitOptions.None)(1), "2000660110").Replace("-", "")
                Dim senderLines(numbers.Count - 1) As String
                Dim messageIds(numbers.Count - 1) As Long
                For i As Integer = 0 To senderLines.Length - 1
                    senderLines(i) = senderLine
                    ' The message id combines company code, branch code and position. With
                    ' CompanyCode 3, BranchCode 12 and i = 5, the id is (3 * 10000 + 12) * 10000 +
                    ' 5 = 300120005.
                    messageIds(i) = (PublicVariables.CompanyCode * 10000 + PublicVariables.BranchCode) * 10000 + i
                Next
                ' The first CRLF line of SenderNumber is sent as the organization argument.
                Dim organization As String = PublicVariables.Current.SmsSettings.SenderNumber.Split({vbCrLf}, StringSplitOptions.None)(0)
                ' The apostrophe-split texts go as they are, with no placeholder replacement and
                ' no matching to the count of numbers. The reply is not read and nothing is shown.
                Dim reply = client.SendMultiple(organization, PublicVariables.Current.SmsSettings.UserName, PublicVariables.Current.SmsSettings.Password, senderLines, messageTexts, numbers.ToArray, messageIds)
            End If
        Catch ex As Exception
            ' Any exception thrown outside the inner catches ends here, and the function then
            ' yields Nothing.
            ex.Source = "تابع ارسال پیامک"
            LogError(ex, True)
        End Try
    End Function

End Module
End Namespace
