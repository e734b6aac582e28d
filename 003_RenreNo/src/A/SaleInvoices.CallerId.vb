Namespace A
Partial Module SaleInvoices

    Private CallerIdBuffer As String
    Public CallerLines() As CallerCustomer


    Private CallStartStamp As ULong

    Friend Sub HandleCallerIdData(data As String)
        Try

            CallerIdBuffer &= data

            If CallerIdBuffer.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855735)) Then

                Dim lineNumber As Integer
                Dim phoneNumber As String
                Try
                    Dim wrd() As Char = {ChrW(64), ChrW(67), ChrW(13)}
                    For Each tr As String In CallerIdBuffer.Split(wrd)
                        If tr.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(849944)) AndAlso tr.Length = 13 AndAlso (tr.Split(":"c).Length = 1 OrElse tr.Split(":"c)(1).Length < 10) Then
                            lineNumber = CInt(tr.Split(":"c)(0).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(849944), "").Substring(0, 1))
                            phoneNumber = tr.Split(":"c)(0).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(849944), "").Substring(1)
                            Exit For
                        ElseIf tr.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(849944)) Then
                            lineNumber = CInt(tr.Split(":"c)(0).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(849944), ""))
                            phoneNumber = tr.Split(":"c)(1)
                            Exit For
                        End If
                    Next
                Catch ex As Exception
                    WriteErrorLog(ex, False)
                    If CurrentStation.IsRightToLeft Then
                        MsgBox(c18a3c294013f10c3dd1e98ed1991f6a4(61), MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, c18a3c294013f10c3dd1e98ed1991f6a4(102))
                    End If
                    If Not CurrentStation.IsRightToLeft Then
                        MsgBox(c18a3c294013f10c3dd1e98ed1991f6a4(61), MsgBoxStyle.Exclamation, c18a3c294013f10c3dd1e98ed1991f6a4(102))
                    End If
                    Exit Sub
                End Try

                Try

                    If phoneNumber.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855738)) OrElse phoneNumber.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855751)) OrElse phoneNumber.Length <= 2 Then

                    Else

                        If phoneNumber.Substring(0, 3) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855298) Then

                            phoneNumber = phoneNumber.Substring(3)

                        ElseIf phoneNumber.Substring(0, 2) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855305) Then
                            phoneNumber = phoneNumber.Substring(2)
                        ElseIf phoneNumber.Substring(0, 3) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855310) Then
                            phoneNumber = phoneNumber.Substring(3)
                        ElseIf phoneNumber.Substring(0, 4) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855317) Then
                            phoneNumber = phoneNumber.Substring(4)
                        End If

                        If phoneNumber.Substring(0, 1) <> c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781) AndAlso phoneNumber.Length > 8 Then
                            phoneNumber = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781) & phoneNumber
                        End If

                        If phoneNumber.Length > 11 Then
                            phoneNumber = phoneNumber.Substring(phoneNumber.Length - 11)
                        End If


                        CallerLines(lineNumber).LineChanged = True
                        CallerLines(lineNumber).LineNumber = lineNumber
                        Dim aa As Int64 = Convert.ToInt64(phoneNumber)
                        CallerLines(lineNumber).PhoneNumber = phoneNumber

                        Dim dt As DataTable

                        If phoneNumber.Substring(0, 1) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781) Then
                            dt = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855326) & CallerLines(lineNumber).PhoneNumber.Substring(3) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276547) _
            & CallerLines(lineNumber).PhoneNumber.Substring(2) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276586) & CallerLines(lineNumber).PhoneNumber.Substring(3) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(22166), True, True, True, 30UI, False, True)
                        Else
                            dt = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855326) & CallerLines(lineNumber).PhoneNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276547) & CallerLines(lineNumber).PhoneNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276586) & CallerLines(lineNumber).PhoneNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(22166), True, True, True, 30UI, False, True)
                        End If


                        If dt Is Nothing And DbFailureMessage <> "" Then
                            MsgBox(DbFailureMessage, DbFailureStyle, DbFailureTitle)
                        ElseIf Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                            If dt.Rows.Count = 1 Then
                                CallerLines(lineNumber).Name = dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(15464))
                                CallerLines(lineNumber).c1d40581b2c48f7d954a8add9f700003f = dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21700))
                                CallerLines(lineNumber).CustomerNumber = dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21675))
                                CallerLines(lineNumber).MultipleCustomers = False
                            Else
                                CallerLines(lineNumber).Name = ""
                                CallerLines(lineNumber).c1d40581b2c48f7d954a8add9f700003f = ""
                                CallerLines(lineNumber).CustomerNumber = Nothing
                                CallerLines(lineNumber).MultipleCustomers = True
                            End If
                            CallerLines(lineNumber).CustomerNotFound = False
                        Else
                            CallerLines(lineNumber).Name = ""
                            CallerLines(lineNumber).c1d40581b2c48f7d954a8add9f700003f = ""
                            CallerLines(lineNumber).CustomerNumber = Nothing
                            CallerLines(lineNumber).CustomerNotFound = True
                            CallerLines(lineNumber).MultipleCustomers = False
                        End If
                        CallerLines(lineNumber).LineState = CallerLineState.IncomingCall

                    End If
                Catch ex As Exception

                    If phoneNumber.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855762)) Then
                        CallerLines(lineNumber).LineState = CallerLineState.c93f692780d89325997af1919d6b504a2
                    ElseIf phoneNumber.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855775)) Then
                        CallerLines(lineNumber).LineState = CallerLineState.CallEnded
                    End If

                End Try

                CallerIdBuffer = ""

            ElseIf CallerIdBuffer.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(85035)) Then

                Dim txt As String
                Dim dt As DataTable
                Dim splt() As Char = {":"c, "."c, " "c}
                Dim b As String() = CallerIdBuffer.Split(splt, StringSplitOptions.RemoveEmptyEntries)
                Dim lineNumber As Integer
                For a As Integer = 0 To b.Length - 1
                    If b(a).Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(849944)) Then
                        lineNumber = CInt(b(a).Split("L"c)(1))

                        Exit For
                    End If
                Next

                txt = If(b.Length > 1, b(1).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402), ""), "")

                If txt = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855790) Then

                    Dim phoneNumber As String = b(2).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402), "")

                    If phoneNumber.Substring(0, 3) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855298) Then

                        phoneNumber = phoneNumber.Substring(3)

                    ElseIf phoneNumber.Substring(0, 2) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855305) Then
                        phoneNumber = phoneNumber.Substring(2)
                    ElseIf phoneNumber.Substring(0, 3) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855310) Then
                        phoneNumber = phoneNumber.Substring(3)
                    ElseIf phoneNumber.Substring(0, 4) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855317) Then
                        phoneNumber = phoneNumber.Substring(4)
                    End If

                    If phoneNumber.Substring(0, 1) <> c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781) AndAlso phoneNumber.Length > 8 Then
                        phoneNumber = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781) & phoneNumber
                    End If

                    If phoneNumber.Length > 11 Then
                        phoneNumber = phoneNumber.Substring(phoneNumber.Length - 11)
                    End If

                    CallerLines(lineNumber).LineNumber = lineNumber
                    CallerLines(lineNumber).LineChanged = True

                    Dim aa As Int64 = Convert.ToInt64(phoneNumber)
                    CallerLines(lineNumber).PhoneNumber = phoneNumber

                    If phoneNumber.Substring(0, 1) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781) Then
                        dt = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855326) & CallerLines(lineNumber).PhoneNumber.Substring(3) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276547) _
            & CallerLines(lineNumber).PhoneNumber.Substring(2) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276586) & CallerLines(lineNumber).PhoneNumber.Substring(3) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(22166), True, True, True, 30UI, False, True)
                    Else
                        dt = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855326) & CallerLines(lineNumber).PhoneNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276547) & CallerLines(lineNumber).PhoneNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276586) & CallerLines(lineNumber).PhoneNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(22166), True, True, True, 30UI, False, True)
                    End If


                    If dt Is Nothing And DbFailureMessage <> "" Then
                        MsgBox(DbFailureMessage, DbFailureStyle, DbFailureTitle)
                    ElseIf Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                        If dt.Rows.Count = 1 Then
                            CallerLines(lineNumber).Name = dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(15464))
                            CallerLines(lineNumber).c1d40581b2c48f7d954a8add9f700003f = If(dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21700)) Is DBNull.Value, "", dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21700)))
                            CallerLines(lineNumber).CustomerNumber = dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21675))
                            CallerLines(lineNumber).MultipleCustomers = False
                        Else
                            CallerLines(lineNumber).Name = ""
                            CallerLines(lineNumber).c1d40581b2c48f7d954a8add9f700003f = ""
                            CallerLines(lineNumber).CustomerNumber = Nothing
                            CallerLines(lineNumber).MultipleCustomers = True
                        End If
                        CallerLines(lineNumber).CustomerNotFound = False
                    Else
                        CallerLines(lineNumber).Name = ""
                        CallerLines(lineNumber).c1d40581b2c48f7d954a8add9f700003f = ""
                        CallerLines(lineNumber).CustomerNumber = Nothing
                        CallerLines(lineNumber).CustomerNotFound = True
                        CallerLines(lineNumber).MultipleCustomers = False
                    End If
                    CallerLines(lineNumber).LineState = CallerLineState.IncomingCall

                    CallStartStamp = (Convert.ToInt64(CurrentDateNumber) * 10000) + CurrentTimeNumber
                    dt = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855413) & phoneNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(4769) & If(CallerLines(lineNumber).CustomerNumber = 0, c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(25895), CObj(CallerLines(lineNumber).CustomerNumber)) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485) & lineNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485) & lineNumber &
                                                 c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485) & CurrentDateNumber & CurrentTimeNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(13310), True, True, True, 30UI, False, True)

                    CallerLines(lineNumber).CallLogId = dt.Rows(0)(0)

                ElseIf txt = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855807) Then
                    CallerLines(lineNumber).LineNumber = lineNumber
                    CallerLines(lineNumber).LineChanged = True
                    CallerLines(lineNumber).LineState = CallerLineState.c93f692780d89325997af1919d6b504a2
                ElseIf txt = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855820) Then
                    CallerLines(lineNumber).LineNumber = lineNumber
                    CallerLines(lineNumber).LineChanged = True
                    CallerLines(lineNumber).LineState = CallerLineState.CallEnded

                    Dim hv As Boolean = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855647) & CStr(-CallStartStamp + Convert.ToInt64(CurrentDateNumber) * 10000 + CurrentTimeNumber) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855714) & CallerLines(lineNumber).CallLogId.ToString & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3647), False, True, True, 30UI, False, True)


                End If

                If CallerIdBuffer.Split(ControlChars.Lf).Length > 1 AndAlso CallerIdBuffer.Split(ControlChars.Lf)(1).Length > 1 Then

                    CallerIdBuffer = CallerIdBuffer.Replace(CallerIdBuffer.Split(ControlChars.Lf)(0) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(85035), "")
                    HandleCallerIdData("")
                Else
                    CallerIdBuffer = ""
                End If
            End If

        Catch ex As Exception

            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855835)
            WriteErrorLog(ex, True)

        End Try


    End Sub

End Module
End Namespace
