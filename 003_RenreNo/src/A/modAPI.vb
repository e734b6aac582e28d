' Sends one SMS through whichever provider the current database configuration selects, then shows
' the user a success or failure box. The single string argument is comma-separated: field 0 is the
' destination number, field 1 is the message template, and the optional field 2 replaces
' {CellNumber}. {ID} is always replaced with Globals.TemporaryBarcode. Each provider branch builds
' its own SOAP client, reads credentials from the configuration, and judges success by its own
' reply rule. Any exception not caught inside a branch reaches the outer handler and is logged.
Imports RenreNo

Namespace A
Partial Module modAPI

    ''' <summary>
    ''' The parameters are split on every comma, so a message that itself contains a comma is cut
    ''' short. For example, "A,Hi, {CellNumber},B" yields the message "Hi" and the cell number "
    ''' {CellNumber}". Fewer than two fields makes the index throw, which the outer Catch logs.
    ''' </summary>
    Public Sub SendSMS(parameters As String)
        Try

            ' The third field is optional. With "A,Hello {CellNumber}" the split has 2 parts, so
            ' cellNo is "" and the placeholder becomes empty.
            Dim cellNo As String = If(parameters.Split(",").Length > 2, parameters.Split(",")(2), "")

            If Globals.CurrentDatabaseConfiguration.SMSServiceProvider = ServiceProvider.Razpayamak Then
                ' The check uses Or rather than OrElse, so both sides are evaluated. A username or
                ' password that is blank once the literal text "Username" is removed ends the send
                ' silently, with no message box. Replace is case-sensitive, so "username" is not
                ' removed.
                If Globals.CurrentDatabaseConfiguration.SMSUsername.Replace("Username", "") = "" Or Globals.CurrentDatabaseConfiguration.SMSPassword.Replace("Username", "") = "" Then
                    Exit Sub
                Else
                    Dim PhoneNumber As String = parameters.Split(",")(0)
                    ' Placeholders are replaced in order: {CellNumber} first, then {ID}. A Nothing
                    ' barcode is turned into "" so that Replace is never given Nothing.
                    Dim message As String = (parameters.Split(",")(1).Replace("{CellNumber}", cellNo).Replace("{ID}", If(Globals.TemporaryBarcode Is Nothing, "", Globals.TemporaryBarcode)))

                    Dim servicess As New Razpayamak.SendSoapClient
                    servicess.Open()
                    ' fdg starts empty so that a failed call still leaves a string whose Length
                    ' can be tested below.
                    Dim fdg As String = ""
                    ' Errors from the call are dropped without logging. fdg then stays empty and
                    ' is shown through GetSmsErrorText.
                    Try
                        fdg = servicess.SendSimpleSMS2(Globals.CurrentDatabaseConfiguration.SMSUsername, Globals.CurrentDatabaseConfiguration.SMSPassword, PhoneNumber, Globals.CurrentDatabaseConfiguration.SMSLogin, message, False)
                    Catch ex As Exception
                    End Try
                    servicess.Close()
                    ' The two separate If blocks act as an if/else. The right-to-left flag only
                    ' adds the RTL reading and right-align styles. The message text and title are
                    ' the same in both.
                    If Globals.IsRightToLeft Then
                        ' A reply longer than 3 characters counts as success. Shorter replies are
                        ' passed to GetSmsErrorText for display.
                        Dim d As MsgBoxResult = MsgBox(If(fdg.Length > 3, Language.Values(62), GetSmsErrorText(fdg)), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Language.Values(101))
                    End If
                    If Not Globals.IsRightToLeft Then
                        ' With a reply of "12345" (length 5) the box shows entry 62. With a reply
                        ' of "3" it shows whatever GetSmsErrorText returns for "3".
                        Dim d As MsgBoxResult = MsgBox(If(fdg.Length > 3, Language.Values(62), GetSmsErrorText(fdg)), MsgBoxStyle.OkOnly, Language.Values(101))
                    End If
                End If
            ElseIf Globals.CurrentDatabaseConfiguration.SMSServiceProvider = ServiceProvider.SMSNegin Then
                If Globals.CurrentDatabaseConfiguration.SMSUsername.Replace("Username", "") = "" Or Globals.CurrentDatabaseConfiguration.SMSPassword.Replace("Username", "") = "" Then
                    Exit Sub
                Else
                    Dim PhoneNumber As String = parameters.Split(",")(0)
                    Dim message As String = (parameters.Split(",")(1).Replace("{CellNumber}", cellNo).Replace("{ID}", If(Globals.TemporaryBarcode Is Nothing, "", Globals.TemporaryBarcode)))

                    Dim servicess As New SMSNegin.SendSMSSoapClient
                    servicess.Open()
                    ' sent becomes True only if SingleSMSEngine returns without throwing. The
                    ' numeric result it returns is not checked, so any returned value counts as
                    ' delivered.
                    Dim sent As Boolean = False
                    Try
                        ' CInt throws when SMSLogin is not numeric. That error is caught and
                        ' logged just below like a connection failure, and the failure text is shown.
                        Dim result As Long = servicess.SingleSMSEngine(CInt(Globals.CurrentDatabaseConfiguration.SMSLogin), Globals.CurrentDatabaseConfiguration.SMSUsername, Globals.CurrentDatabaseConfiguration.SMSPassword, PhoneNumber, message, False, Globals.CurrentDatabaseConfiguration.SMSSenderNumber)
                        sent = True
                    Catch ex As Exception
                        ' Source is overwritten before logging so that the log shows this fixed
                        ' text instead of the original source. The False argument differs from the
                        ' True used by the outer handler.
                        ex.Source = "مشکل در اتصال این سرویس به اینترنت"
                        LogError(ex, False)
                    End Try
                    servicess.Close()
                    ' The box shows entry 62 when the call returned and entry 63 when it threw.
                    ' The title is entry 101 in both cases.
                    If Globals.IsRightToLeft Then MsgBox(If(sent, Language.Values(62), Language.Values(63)), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Language.Values(101))
                    If Not Globals.IsRightToLeft Then MsgBox(If(sent, Language.Values(62), Language.Values(63)), MsgBoxStyle.OkOnly, Language.Values(101))
                End If
            ElseIf Globals.CurrentDatabaseConfiguration.SMSServiceProvider = ServiceProvider.Nornemex Then
                If Globals.CurrentDatabaseConfiguration.SMSUsername.Replace("Username", "") = "" Or Globals.CurrentDatabaseConfiguration.SMSPassword.Replace("Username", "") = "" Then
                    Exit Sub
                Else
                    Dim PhoneNumber As String = parameters.Split(",")(0)
                    Dim message As String = (parameters.Split(",")(1).Replace("{CellNumber}", cellNo).Replace("{ID}", If(Globals.TemporaryBarcode Is Nothing, "", Globals.TemporaryBarcode)))

                    Dim servicess As New Nornemex.services_smsSoapClient
                    ' The login field goes through CInt just as in the SMSNegin branch. A
                    ' non-numeric value therefore throws inside the Try, and control goes to the
                    ' failure message.
                    servicess.Open()
                    Dim result As String = ""
                    Try
                        result = servicess.singleSMS(CInt(Globals.CurrentDatabaseConfiguration.SMSLogin), Globals.CurrentDatabaseConfiguration.SMSUsername, Globals.CurrentDatabaseConfiguration.SMSPassword, PhoneNumber, message, Globals.CurrentDatabaseConfiguration.SMSSenderNumber)
                    Catch ex As Exception
                        ex.Source = "مشکل در اتصال این سرویس به اینترنت"
                        LogError(ex, False)
                        ' On an exception, GoTo jumps straight to label p inside the failure arm,
                        ' so the failure box is shown without the result comparison.
                        GoTo p
                    End Try
                    servicess.Close()
                    ' A reply equal to 20 is treated as failure. Every other reply, including one
                    ' that is not numeric text, falls to the success box.
                    If result = 20 Then
p:
                        If Globals.IsRightToLeft Then
                            ' The failure box adds the Exclamation icon and uses title entry 102,
                            ' unlike the success boxes, which use 101.
                            MsgBox(Language.Values(63), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Exclamation, Language.Values(102))
                        Else
                            MsgBox(Language.Values(63), MsgBoxStyle.Exclamation, Language.Values(102))
                        End If
                    Else
                        If Globals.IsRightToLeft Then MsgBox(Language.Values(62), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Language.Values(101))
                        If Not Globals.IsRightToLeft Then MsgBox(Language.Values(62), MsgBoxStyle.OkOnly, Language.Values(101))
                    End If
                End If
            ElseIf Globals.CurrentDatabaseConfiguration.SMSServiceProvider = ServiceProvider.Niksms Then
                ' This branch does no credential check, and it shows no message box. The outcome
                ' in result is not read. Only an exception reaching the outer handler makes a
                ' failure visible.
                Dim PhoneNumber As String = parameters.Split(",")(0)
                Dim message As String = (parameters.Split(",")(1).Replace("{CellNumber}", cellNo).Replace("{ID}", If(Globals.TemporaryBarcode Is Nothing, "", Globals.TemporaryBarcode)))

                Dim niksmsWebserviceClient As New NikSMS.NiksmsWebserviceClient
                Dim authModel As New NikSMS.AuthenticationModel
                authModel.Username = Globals.CurrentDatabaseConfiguration.SMSUsername
                authModel.Password = Globals.CurrentDatabaseConfiguration.SMSPassword
                Dim ptpSmsModel As New NikSMS.PtpSmsModel
                Dim arrayofstr As New NikSMS.ArrayOfString
                ' The message and the number are each wrapped in a one-element ArrayOfString,
                ' because the point-to-point model takes parallel lists.
                arrayofstr.Add(message)
                ptpSmsModel.Message = arrayofstr
                Dim arrayofstr2 As New NikSMS.ArrayOfString
                arrayofstr2.Add(PhoneNumber)
                ptpSmsModel.Numbers = arrayofstr2
                'Optional
                Dim arrayofInt64 As New NikSMS.ArrayOfLong
                ' Every send uses the same message id, 1.
                arrayofInt64.Add(1)
                ptpSmsModel.YourMessageId = arrayofInt64
                ptpSmsModel.SendOn = Now
                ' Here SMSLogin supplies the sender number, while the other SOAP branches pass
                ' SMSSenderNumber or pass SMSLogin as a line field.
                ptpSmsModel.SenderNumber = Globals.CurrentDatabaseConfiguration.SMSLogin
                ptpSmsModel.SendType = NikSMS.OperatorSmsSendType.Normal
                ptpSmsModel.SendOn = Now
                'Execute
                Dim result As NikSMS.ReturnSmsResult = niksmsWebserviceClient.PtpSms(authModel, ptpSmsModel)
                niksmsWebserviceClient.Close()

            ElseIf Globals.CurrentDatabaseConfiguration.SMSServiceProvider = ServiceProvider.KavehNegar Then
                Dim result As String = ""
                Dim PhoneNumber As String = parameters.Split(",")(0)
                Dim message As String = (parameters.Split(",")(1).Replace("{CellNumber}", cellNo).Replace("{ID}", If(Globals.TemporaryBarcode Is Nothing, "", Globals.TemporaryBarcode)))
                Dim SendSimpleByApikeyResponse As List(Of Long)

                Dim arrayofstr As New KaveNegar.ArrayOfString
                arrayofstr.Add(PhoneNumber)
                Dim kaveNegarClient As New KaveNegar.v1SoapClient

                Dim statusCode As Integer
                Dim model As KaveNegar.SendSimpleByApikeyRequest
                ' A login longer than 15 characters is read as two CRLF-separated lines: an API
                ' key on the first line and the sender line on the second. For example,
                ' "KEYTEXTLONGERTHAN15\r\n3000" gives the key "KEYTEXTLONGERTHAN15" and the sender
                ' "3000". Anything shorter is taken as a sender line for username/password
                ' sending. A Nothing login falls to the Else arm.
                If Globals.CurrentDatabaseConfiguration.SMSLogin IsNot Nothing AndAlso Globals.CurrentDatabaseConfiguration.SMSLogin.Length > 15 Then
                    ' When there is no second line, the sender is "". The literal "UserName" (this
                    ' exact case) is removed, so a line holding only that text counts as empty.
                    Dim senderLine As String = If(Globals.CurrentDatabaseConfiguration.SMSLogin.Split({vbCrLf}, StringSplitOptions.None).Length > 1, Globals.CurrentDatabaseConfiguration.SMSLogin.Split({vbCrLf}, StringSplitOptions.None)(1), "").Replace("UserName", "")
                    Dim PasswordKey As String = Globals.CurrentDatabaseConfiguration.SMSLogin.Split({vbCrLf}, StringSplitOptions.None)(0)


                    Dim requestBody = New KaveNegar.SendSimpleByApikeyRequestBody(PasswordKey, senderLine, message, arrayofstr, 0, 1, statusCode, result)
                    model = New KaveNegar.SendSimpleByApikeyRequest(requestBody)
                    ' result is passed in and can come back holding the provider's status text.
                    ' The failure box below appends that text.
                    SendSimpleByApikeyResponse = kaveNegarClient.SendSimpleByApikey(PasswordKey, senderLine, message, arrayofstr, 0, 1, 0, result)
                Else
                    ' In the short-login case the first line is the sender. Split always returns
                    ' at least one element for a non-Nothing string, so the Length > 0 test always
                    ' holds there.
                    Dim senderLine As String = If(Globals.CurrentDatabaseConfiguration.SMSLogin.Split({vbCrLf}, StringSplitOptions.None).Length > 0, Globals.CurrentDatabaseConfiguration.SMSLogin.Split({vbCrLf}, StringSplitOptions.None)(0), "").Replace("UserName", "")
                    Dim requestBody = New KaveNegar.SendSimpleByLoginInfoRequestBody(Globals.CurrentDatabaseConfiguration.SMSUsername, Globals.CurrentDatabaseConfiguration.SMSPassword, senderLine, message, arrayofstr, 0, 1, statusCode, result)
                    Dim loginModel As New KaveNegar.SendSimpleByLoginInfoRequest(requestBody)
                    SendSimpleByApikeyResponse = kaveNegarClient.SendSimpleByLoginInfo(Globals.CurrentDatabaseConfiguration.SMSUsername, Globals.CurrentDatabaseConfiguration.SMSPassword, senderLine, message, arrayofstr, 0, 1, 0, result)
                End If

                ' Success means a non-Nothing, non-empty id list. An empty or Nothing list shows
                ' entry 63 followed by a new line and the returned result text.
                If SendSimpleByApikeyResponse IsNot Nothing AndAlso SendSimpleByApikeyResponse.Count > 0 Then
                    If Globals.IsRightToLeft Then
                        MsgBox(Language.Values(62), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Language.Values(101))
                    End If
                    If Not Globals.IsRightToLeft Then MsgBox(Language.Values(62), MsgBoxStyle.OkOnly, Language.Values(101))
                Else
                    If Globals.IsRightToLeft Then
                        MsgBox(Language.Values(63) + vbCrLf + result, MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Exclamation, Language.Values(102))
                    End If
                    If Not Globals.IsRightToLeft Then
                        MsgBox(Language.Values(63) + vbCrLf + result, MsgBoxStyle.Exclamation, Language.Values(102))
                    End If
                End If

            ElseIf Globals.CurrentDatabaseConfiguration.SMSServiceProvider = ServiceProvider.Negaresh Then
                Dim status As String = ""
                Dim PhoneNumber As String = parameters.Split(",")(0)
                Dim message As String = (parameters.Split(",")(1).Replace("{CellNumber}", cellNo).Replace("{ID}", If(Globals.TemporaryBarcode Is Nothing, "", Globals.TemporaryBarcode)))
                Dim result As String
                Dim arrayofstr As New KaveNegar.ArrayOfString
                arrayofstr.Add(PhoneNumber)
                Dim services As New NegareshPayamak.SendSoapClient
                ' This branch does no credential check and has no local Try, so a connection error
                ' goes to the outer handler. The client is not opened or closed explicitly.
                result = services.SendSimpleSMS2(Globals.CurrentDatabaseConfiguration.SMSUsername, Globals.CurrentDatabaseConfiguration.SMSPassword, PhoneNumber, Globals.CurrentDatabaseConfiguration.SMSLogin, message, False)
                ' A Nothing reply, or a reply containing "<", is treated as failure. Any other
                ' reply counts as success. status stays "", so the failure box shows entry 63 and
                ' an empty second line.
                If result Is Nothing OrElse result.Contains("<") Then
                    If Globals.IsRightToLeft Then
                        MsgBox(Language.Values(63) + vbCrLf + status, MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Exclamation, Language.Values(102))
                    End If
                    If Not Globals.IsRightToLeft Then
                        MsgBox(Language.Values(63) + vbCrLf + status, MsgBoxStyle.Exclamation, Language.Values(102))
                    End If
                Else
                    If Globals.IsRightToLeft Then
                        MsgBox(Language.Values(62), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Language.Values(101))
                    End If
                    If Not Globals.IsRightToLeft Then
                        MsgBox(Language.Values(62), MsgBoxStyle.OkOnly, Language.Values(101))
                    End If
                End If
            ElseIf Globals.CurrentDatabaseConfiguration.SMSServiceProvider = ServiceProvider.FaraPayamak Then
                Dim status As String = ""
                Dim PhoneNumber As String = parameters.Split(",")(0)
                ' Unlike the earlier branches, a CRLF is appended to the message before it is
                ' sent.
                Dim message As String = (parameters.Split(",")(1).Replace("{CellNumber}", cellNo).Replace("{ID}", If(Globals.TemporaryBarcode Is Nothing, "", Globals.TemporaryBarcode))) & vbCrLf
                Dim result As String
                Dim services As New FaraPayamak.SmartSmsSoapClient
                result = services.SendSmartSMS(Globals.CurrentDatabaseConfiguration.SMSUsername, Globals.CurrentDatabaseConfiguration.SMSPassword, PhoneNumber, message, Globals.CurrentDatabaseConfiguration.SMSLogin, Nothing, Nothing)

                ' A reply containing "<string" is failure, and anything else is success. A Nothing
                ' reply makes Contains throw, and the outer Catch logs it without showing either
                ' box.
                If result.Contains("<string") Then
                    If Globals.IsRightToLeft Then
                        MsgBox(Language.Values(63) + vbCrLf + status, MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Exclamation, Language.Values(102))
                    End If
                    If Not Globals.IsRightToLeft Then
                        MsgBox(Language.Values(63) + vbCrLf + status, MsgBoxStyle.Exclamation, Language.Values(102))
                    End If
                Else
                    If Globals.IsRightToLeft Then
                        MsgBox(Language.Values(62), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Language.Values(101))
                    End If
                    If Not Globals.IsRightToLeft Then MsgBox(Language.Values(62), MsgBoxStyle.OkOnly, Language.Values(101))
                End If
            ElseIf Globals.CurrentDatabaseConfiguration.SMSServiceProvider = ServiceProvider.SMSAtiyePardaz Then
                Dim status As String = ""
                Dim PhoneNumber As String = parameters.Split(",")(0)
                ' This branch also appends a CRLF to the message.
                Dim message As String = (parameters.Split(",")(1).Replace("{CellNumber}", cellNo).Replace("{ID}", If(Globals.TemporaryBarcode Is Nothing, "", Globals.TemporaryBarcode))) & vbCrLf
                Dim result() As SMSAtiyePardaz.SendResult

                ' The provider's Send takes an array of numbers, so the single destination is put
                ' into a list and converted with ToArray.
                Dim mobileList As New List(Of String)
                mobileList.Add(PhoneNumber)

                Dim services As New SMSAtiyePardaz.SMSAPIPortTypeClient

                ' SMSLogin is read as two CRLF-separated lines: the organization on the first line
                ' and the sender line on the second. With only one line the sender is "". Any
                ' "UserName" text is removed, just as in the KavehNegar branch.
                Dim senderLine As String = If(Globals.CurrentDatabaseConfiguration.SMSLogin.Split({vbCrLf}, StringSplitOptions.None).Length > 1, Globals.CurrentDatabaseConfiguration.SMSLogin.Split({vbCrLf}, StringSplitOptions.None)(1), "").Replace("UserName", "")
                Dim organization As String = Globals.CurrentDatabaseConfiguration.SMSLogin.Split({vbCrLf}, StringSplitOptions.None)(0)

                ' The returned SendResult array is stored but never inspected, and no message box
                ' is shown for this provider in either case.
                result = services.Send(organization, Globals.CurrentDatabaseConfiguration.SMSUsername, Globals.CurrentDatabaseConfiguration.SMSPassword, senderLine, message, mobileList.ToArray)
            End If
        Catch c As Exception
            ' This handler catches anything the branches let through: bad parameter counts, a
            ' non-numeric login, a Nothing reply, or network errors. It logs with True rather than
            ' the False used by the inner handlers. The user sees no SMS-specific box from here.
            c.Source = "مشکل در اتصال این سرویس به اینترنت"
            LogError(c, True)
        End Try
    End Sub
End Module
End Namespace
