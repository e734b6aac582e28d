Namespace A
Partial Module SaleInvoices

    Private CallerIdBuffer As String
    Public CallerLines() As CallerCustomer


    Private CallStartStamp As ULong

    Friend Sub HandleCallerIdData(data As String)
        Try

            CallerIdBuffer &= data

            If CallerIdBuffer.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855735)) Then

                Dim BZ As Integer
                Dim drezult As String
                Try
                    Dim wrd() As Char = {ChrW(64), ChrW(67), ChrW(13)}
                    For Each tr As String In CallerIdBuffer.Split(wrd)
                        If tr.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(849944)) AndAlso tr.Length = 13 AndAlso (tr.Split(":"c).Length = 1 OrElse tr.Split(":"c)(1).Length < 10) Then
                            BZ = CInt(tr.Split(":"c)(0).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(849944), "").Substring(0, 1))
                            drezult = tr.Split(":"c)(0).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(849944), "").Substring(1)
                            Exit For
                        ElseIf tr.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(849944)) Then
                            BZ = CInt(tr.Split(":"c)(0).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(849944), ""))
                            drezult = tr.Split(":"c)(1)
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

                    If drezult.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855738)) OrElse drezult.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855751)) OrElse drezult.Length <= 2 Then

                    Else

                        If drezult.Substring(0, 3) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855298) Then

                            drezult = drezult.Substring(3)

                        ElseIf drezult.Substring(0, 2) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855305) Then
                            drezult = drezult.Substring(2)
                        ElseIf drezult.Substring(0, 3) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855310) Then
                            drezult = drezult.Substring(3)
                        ElseIf drezult.Substring(0, 4) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855317) Then
                            drezult = drezult.Substring(4)
                        End If

                        If drezult.Substring(0, 1) <> c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781) AndAlso drezult.Length > 8 Then
                            drezult = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781) & drezult
                        End If

                        If drezult.Length > 11 Then
                            drezult = drezult.Substring(drezult.Length - 11)
                        End If


                        CallerLines(BZ).LineChanged = True
                        CallerLines(BZ).LineNumber = BZ
                        Dim aa As Int64 = Convert.ToInt64(drezult)
                        CallerLines(BZ).PhoneNumber = drezult

                        Dim dt As DataTable

                        If drezult.Substring(0, 1) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781) Then
                            dt = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855326) & CallerLines(BZ).PhoneNumber.Substring(3) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276547) _
            & CallerLines(BZ).PhoneNumber.Substring(2) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276586) & CallerLines(BZ).PhoneNumber.Substring(3) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(22166), True, True, True, 30UI, False, True)
                        Else
                            dt = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855326) & CallerLines(BZ).PhoneNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276547) & CallerLines(BZ).PhoneNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276586) & CallerLines(BZ).PhoneNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(22166), True, True, True, 30UI, False, True)
                        End If


                        If dt Is Nothing And DbFailureMessage <> "" Then
                            MsgBox(DbFailureMessage, DbFailureStyle, DbFailureTitle)
                        ElseIf Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                            If dt.Rows.Count = 1 Then
                                CallerLines(BZ).Name = dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(15464))
                                CallerLines(BZ).c1d40581b2c48f7d954a8add9f700003f = dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21700))
                                CallerLines(BZ).CustomerNumber = dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21675))
                                CallerLines(BZ).MultipleCustomers = False
                            Else
                                CallerLines(BZ).Name = ""
                                CallerLines(BZ).c1d40581b2c48f7d954a8add9f700003f = ""
                                CallerLines(BZ).CustomerNumber = Nothing
                                CallerLines(BZ).MultipleCustomers = True
                            End If
                            CallerLines(BZ).CustomerNotFound = False
                        Else
                            CallerLines(BZ).Name = ""
                            CallerLines(BZ).c1d40581b2c48f7d954a8add9f700003f = ""
                            CallerLines(BZ).CustomerNumber = Nothing
                            CallerLines(BZ).CustomerNotFound = True
                            CallerLines(BZ).MultipleCustomers = False
                        End If
                        CallerLines(BZ).LineState = CallerLineState.IncomingCall

                    End If
                Catch ex As Exception

                    If drezult.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855762)) Then
                        CallerLines(BZ).LineState = CallerLineState.c93f692780d89325997af1919d6b504a2
                    ElseIf drezult.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855775)) Then
                        CallerLines(BZ).LineState = CallerLineState.CallEnded
                    End If

                End Try

                CallerIdBuffer = ""

            ElseIf CallerIdBuffer.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(85035)) Then

                Dim txt As String
                Dim dt As DataTable
                Dim splt() As Char = {":"c, "."c, " "c}
                Dim b As String() = CallerIdBuffer.Split(splt, StringSplitOptions.RemoveEmptyEntries)
                Dim ids As Integer
                For a As Integer = 0 To b.Length - 1
                    If b(a).Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(849944)) Then
                        ids = CInt(b(a).Split("L"c)(1))

                        Exit For
                    End If
                Next

                txt = If(b.Length > 1, b(1).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402), ""), "")

                If txt = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855790) Then

                    Dim rez As String = b(2).Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3402), "")

                    If rez.Substring(0, 3) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855298) Then

                        rez = rez.Substring(3)

                    ElseIf rez.Substring(0, 2) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855305) Then
                        rez = rez.Substring(2)
                    ElseIf rez.Substring(0, 3) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855310) Then
                        rez = rez.Substring(3)
                    ElseIf rez.Substring(0, 4) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855317) Then
                        rez = rez.Substring(4)
                    End If

                    If rez.Substring(0, 1) <> c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781) AndAlso rez.Length > 8 Then
                        rez = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781) & rez
                    End If

                    If rez.Length > 11 Then
                        rez = rez.Substring(rez.Length - 11)
                    End If

                    CallerLines(ids).LineNumber = ids
                    CallerLines(ids).LineChanged = True

                    Dim aa As Int64 = Convert.ToInt64(rez)
                    CallerLines(ids).PhoneNumber = rez

                    If rez.Substring(0, 1) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781) Then
                        dt = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855326) & CallerLines(ids).PhoneNumber.Substring(3) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276547) _
            & CallerLines(ids).PhoneNumber.Substring(2) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276586) & CallerLines(ids).PhoneNumber.Substring(3) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(22166), True, True, True, 30UI, False, True)
                    Else
                        dt = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855326) & CallerLines(ids).PhoneNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276547) & CallerLines(ids).PhoneNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276586) & CallerLines(ids).PhoneNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(22166), True, True, True, 30UI, False, True)
                    End If


                    If dt Is Nothing And DbFailureMessage <> "" Then
                        MsgBox(DbFailureMessage, DbFailureStyle, DbFailureTitle)
                    ElseIf Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                        If dt.Rows.Count = 1 Then
                            CallerLines(ids).Name = dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(15464))
                            CallerLines(ids).c1d40581b2c48f7d954a8add9f700003f = If(dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21700)) Is DBNull.Value, "", dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21700)))
                            CallerLines(ids).CustomerNumber = dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21675))
                            CallerLines(ids).MultipleCustomers = False
                        Else
                            CallerLines(ids).Name = ""
                            CallerLines(ids).c1d40581b2c48f7d954a8add9f700003f = ""
                            CallerLines(ids).CustomerNumber = Nothing
                            CallerLines(ids).MultipleCustomers = True
                        End If
                        CallerLines(ids).CustomerNotFound = False
                    Else
                        CallerLines(ids).Name = ""
                        CallerLines(ids).c1d40581b2c48f7d954a8add9f700003f = ""
                        CallerLines(ids).CustomerNumber = Nothing
                        CallerLines(ids).CustomerNotFound = True
                        CallerLines(ids).MultipleCustomers = False
                    End If
                    CallerLines(ids).LineState = CallerLineState.IncomingCall

                    CallStartStamp = (Convert.ToInt64(CurrentDateNumber) * 10000) + CurrentTimeNumber
                    dt = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855413) & rez & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(4769) & If(CallerLines(ids).CustomerNumber = 0, c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(25895), CObj(CallerLines(ids).CustomerNumber)) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485) & ids & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485) & ids &
                                                 c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485) & CurrentDateNumber & CurrentTimeNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(13310), True, True, True, 30UI, False, True)

                    CallerLines(ids).CallLogId = dt.Rows(0)(0)

                ElseIf txt = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855807) Then
                    CallerLines(ids).LineNumber = ids
                    CallerLines(ids).LineChanged = True
                    CallerLines(ids).LineState = CallerLineState.c93f692780d89325997af1919d6b504a2
                ElseIf txt = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855820) Then
                    CallerLines(ids).LineNumber = ids
                    CallerLines(ids).LineChanged = True
                    CallerLines(ids).LineState = CallerLineState.CallEnded

                    Dim hv As Boolean = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855647) & CStr(-CallStartStamp + Convert.ToInt64(CurrentDateNumber) * 10000 + CurrentTimeNumber) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855714) & CallerLines(ids).CallLogId.ToString & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3647), False, True, True, 30UI, False, True)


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
