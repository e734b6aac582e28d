Namespace A
Partial Module SaleInvoices

    Private c48b7c66eaaffa17eef64eb6521b64acc As String
    Public c5d25eea4a69fcd64f142c29546a80152() As c1720d4dd64b5ac3397a22427c1e1f50b


    Private c0b85ff85ee56d9772d15592386769879 As ULong

    Friend Sub c5f40f91d85718ad3cd32195b5fef6a96(data As String)
        Try

            c48b7c66eaaffa17eef64eb6521b64acc &= data

            If c48b7c66eaaffa17eef64eb6521b64acc.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855735)) Then

                Dim BZ As Integer
                Dim drezult As String
                Try
                    Dim wrd() As Char = {ChrW(64), ChrW(67), ChrW(13)}
                    For Each tr As String In c48b7c66eaaffa17eef64eb6521b64acc.Split(wrd)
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
                    If c023333df693caa66dc057ed189c51109.cff129186e8a6eed315d7355c2b0bd865 Then
                        MsgBox(c18a3c294013f10c3dd1e98ed1991f6a4(61), MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, c18a3c294013f10c3dd1e98ed1991f6a4(102))
                    End If
                    If Not c023333df693caa66dc057ed189c51109.cff129186e8a6eed315d7355c2b0bd865 Then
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


                        c5d25eea4a69fcd64f142c29546a80152(BZ).cdcd30363f00067fb1da8455305691ae0 = True
                        c5d25eea4a69fcd64f142c29546a80152(BZ).c04693b0fb80a27cb0e76126b06173a21 = BZ
                        Dim aa As Int64 = Convert.ToInt64(drezult)
                        c5d25eea4a69fcd64f142c29546a80152(BZ).ce8a759cf59d8b2ec1a32b934d54c68ca = drezult

                        Dim dt As DataTable

                        If drezult.Substring(0, 1) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781) Then
                            dt = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855326) & c5d25eea4a69fcd64f142c29546a80152(BZ).ce8a759cf59d8b2ec1a32b934d54c68ca.Substring(3) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276547) _
            & c5d25eea4a69fcd64f142c29546a80152(BZ).ce8a759cf59d8b2ec1a32b934d54c68ca.Substring(2) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276586) & c5d25eea4a69fcd64f142c29546a80152(BZ).ce8a759cf59d8b2ec1a32b934d54c68ca.Substring(3) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(22166), True, True, True, 30UI, False, True)
                        Else
                            dt = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855326) & c5d25eea4a69fcd64f142c29546a80152(BZ).ce8a759cf59d8b2ec1a32b934d54c68ca & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276547) & c5d25eea4a69fcd64f142c29546a80152(BZ).ce8a759cf59d8b2ec1a32b934d54c68ca & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276586) & c5d25eea4a69fcd64f142c29546a80152(BZ).ce8a759cf59d8b2ec1a32b934d54c68ca & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(22166), True, True, True, 30UI, False, True)
                        End If


                        If dt Is Nothing And DbFailureMessage <> "" Then
                            MsgBox(DbFailureMessage, DbFailureStyle, DbFailureTitle)
                        ElseIf Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                            If dt.Rows.Count = 1 Then
                                c5d25eea4a69fcd64f142c29546a80152(BZ).ce810042d2f46e70a040a1ac90d2421a2 = dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(15464))
                                c5d25eea4a69fcd64f142c29546a80152(BZ).c1d40581b2c48f7d954a8add9f700003f = dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21700))
                                c5d25eea4a69fcd64f142c29546a80152(BZ).c39217f1d69c8a2d4279178392f4f7660 = dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21675))
                                c5d25eea4a69fcd64f142c29546a80152(BZ).c2d19a3da1c27fad2f6f1aab6d1d0a0d2 = False
                            Else
                                c5d25eea4a69fcd64f142c29546a80152(BZ).ce810042d2f46e70a040a1ac90d2421a2 = ""
                                c5d25eea4a69fcd64f142c29546a80152(BZ).c1d40581b2c48f7d954a8add9f700003f = ""
                                c5d25eea4a69fcd64f142c29546a80152(BZ).c39217f1d69c8a2d4279178392f4f7660 = Nothing
                                c5d25eea4a69fcd64f142c29546a80152(BZ).c2d19a3da1c27fad2f6f1aab6d1d0a0d2 = True
                            End If
                            c5d25eea4a69fcd64f142c29546a80152(BZ).c53df07bf6c43fb454e357a6d7a987c89 = False
                        Else
                            c5d25eea4a69fcd64f142c29546a80152(BZ).ce810042d2f46e70a040a1ac90d2421a2 = ""
                            c5d25eea4a69fcd64f142c29546a80152(BZ).c1d40581b2c48f7d954a8add9f700003f = ""
                            c5d25eea4a69fcd64f142c29546a80152(BZ).c39217f1d69c8a2d4279178392f4f7660 = Nothing
                            c5d25eea4a69fcd64f142c29546a80152(BZ).c53df07bf6c43fb454e357a6d7a987c89 = True
                            c5d25eea4a69fcd64f142c29546a80152(BZ).c2d19a3da1c27fad2f6f1aab6d1d0a0d2 = False
                        End If
                        c5d25eea4a69fcd64f142c29546a80152(BZ).c14691c1e7d8af2d16ffea2b1ca38c13d = c88a361625f5e9d6302d7467855ca1cad.c9a0131c76bfaed96fd1dae9d38471b8c

                    End If
                Catch ex As Exception

                    If drezult.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855762)) Then
                        c5d25eea4a69fcd64f142c29546a80152(BZ).c14691c1e7d8af2d16ffea2b1ca38c13d = c88a361625f5e9d6302d7467855ca1cad.c93f692780d89325997af1919d6b504a2
                    ElseIf drezult.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855775)) Then
                        c5d25eea4a69fcd64f142c29546a80152(BZ).c14691c1e7d8af2d16ffea2b1ca38c13d = c88a361625f5e9d6302d7467855ca1cad.cdee28b10cbe489ec7cbc82c5b293e8e3
                    End If

                End Try

                c48b7c66eaaffa17eef64eb6521b64acc = ""

            ElseIf c48b7c66eaaffa17eef64eb6521b64acc.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(85035)) Then

                Dim txt As String
                Dim dt As DataTable
                Dim splt() As Char = {":"c, "."c, " "c}
                Dim b As String() = c48b7c66eaaffa17eef64eb6521b64acc.Split(splt, StringSplitOptions.RemoveEmptyEntries)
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

                    c5d25eea4a69fcd64f142c29546a80152(ids).c04693b0fb80a27cb0e76126b06173a21 = ids
                    c5d25eea4a69fcd64f142c29546a80152(ids).cdcd30363f00067fb1da8455305691ae0 = True

                    Dim aa As Int64 = Convert.ToInt64(rez)
                    c5d25eea4a69fcd64f142c29546a80152(ids).ce8a759cf59d8b2ec1a32b934d54c68ca = CStr(rez)

                    If rez.Substring(0, 1) = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781) Then
                        dt = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855326) & c5d25eea4a69fcd64f142c29546a80152(ids).ce8a759cf59d8b2ec1a32b934d54c68ca.Substring(3) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276547) _
            & c5d25eea4a69fcd64f142c29546a80152(ids).ce8a759cf59d8b2ec1a32b934d54c68ca.Substring(2) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276586) & c5d25eea4a69fcd64f142c29546a80152(ids).ce8a759cf59d8b2ec1a32b934d54c68ca.Substring(3) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(22166), True, True, True, 30UI, False, True)
                    Else
                        dt = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855326) & c5d25eea4a69fcd64f142c29546a80152(ids).ce8a759cf59d8b2ec1a32b934d54c68ca & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276547) & c5d25eea4a69fcd64f142c29546a80152(ids).ce8a759cf59d8b2ec1a32b934d54c68ca & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(276586) & c5d25eea4a69fcd64f142c29546a80152(ids).ce8a759cf59d8b2ec1a32b934d54c68ca & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(22166), True, True, True, 30UI, False, True)
                    End If


                    If dt Is Nothing And DbFailureMessage <> "" Then
                        MsgBox(DbFailureMessage, DbFailureStyle, DbFailureTitle)
                    ElseIf Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                        If dt.Rows.Count = 1 Then
                            c5d25eea4a69fcd64f142c29546a80152(ids).ce810042d2f46e70a040a1ac90d2421a2 = dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(15464))
                            c5d25eea4a69fcd64f142c29546a80152(ids).c1d40581b2c48f7d954a8add9f700003f = If(dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21700)) Is DBNull.Value, "", dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21700)))
                            c5d25eea4a69fcd64f142c29546a80152(ids).c39217f1d69c8a2d4279178392f4f7660 = dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(21675))
                            c5d25eea4a69fcd64f142c29546a80152(ids).c2d19a3da1c27fad2f6f1aab6d1d0a0d2 = False
                        Else
                            c5d25eea4a69fcd64f142c29546a80152(ids).ce810042d2f46e70a040a1ac90d2421a2 = ""
                            c5d25eea4a69fcd64f142c29546a80152(ids).c1d40581b2c48f7d954a8add9f700003f = ""
                            c5d25eea4a69fcd64f142c29546a80152(ids).c39217f1d69c8a2d4279178392f4f7660 = Nothing
                            c5d25eea4a69fcd64f142c29546a80152(ids).c2d19a3da1c27fad2f6f1aab6d1d0a0d2 = True
                        End If
                        c5d25eea4a69fcd64f142c29546a80152(ids).c53df07bf6c43fb454e357a6d7a987c89 = False
                    Else
                        c5d25eea4a69fcd64f142c29546a80152(ids).ce810042d2f46e70a040a1ac90d2421a2 = ""
                        c5d25eea4a69fcd64f142c29546a80152(ids).c1d40581b2c48f7d954a8add9f700003f = ""
                        c5d25eea4a69fcd64f142c29546a80152(ids).c39217f1d69c8a2d4279178392f4f7660 = Nothing
                        c5d25eea4a69fcd64f142c29546a80152(ids).c53df07bf6c43fb454e357a6d7a987c89 = True
                        c5d25eea4a69fcd64f142c29546a80152(ids).c2d19a3da1c27fad2f6f1aab6d1d0a0d2 = False
                    End If
                    c5d25eea4a69fcd64f142c29546a80152(ids).c14691c1e7d8af2d16ffea2b1ca38c13d = c88a361625f5e9d6302d7467855ca1cad.c9a0131c76bfaed96fd1dae9d38471b8c

                    c0b85ff85ee56d9772d15592386769879 = (Convert.ToInt64(CurrentDateNumber) * 10000) + CurrentTimeNumber
                    dt = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855413) & rez & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(4769) & If(c5d25eea4a69fcd64f142c29546a80152(ids).c39217f1d69c8a2d4279178392f4f7660 = 0, c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(25895), CObj(c5d25eea4a69fcd64f142c29546a80152(ids).c39217f1d69c8a2d4279178392f4f7660)) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485) & ids & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485) & ids &
                                                 c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485) & CurrentDateNumber & CurrentTimeNumber & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(13310), True, True, True, 30UI, False, True)

                    c5d25eea4a69fcd64f142c29546a80152(ids).cdcb14091666876c1281be5d1b75ef2f7 = dt.Rows(0)(0)

                ElseIf txt = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855807) Then
                    c5d25eea4a69fcd64f142c29546a80152(ids).c04693b0fb80a27cb0e76126b06173a21 = ids
                    c5d25eea4a69fcd64f142c29546a80152(ids).cdcd30363f00067fb1da8455305691ae0 = True
                    c5d25eea4a69fcd64f142c29546a80152(ids).c14691c1e7d8af2d16ffea2b1ca38c13d = c88a361625f5e9d6302d7467855ca1cad.c93f692780d89325997af1919d6b504a2
                ElseIf txt = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855820) Then
                    c5d25eea4a69fcd64f142c29546a80152(ids).c04693b0fb80a27cb0e76126b06173a21 = ids
                    c5d25eea4a69fcd64f142c29546a80152(ids).cdcd30363f00067fb1da8455305691ae0 = True
                    c5d25eea4a69fcd64f142c29546a80152(ids).c14691c1e7d8af2d16ffea2b1ca38c13d = c88a361625f5e9d6302d7467855ca1cad.cdee28b10cbe489ec7cbc82c5b293e8e3

                    Dim hv As Boolean = ExecuteQuery(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855647) & CStr(-c0b85ff85ee56d9772d15592386769879 + Convert.ToInt64(CurrentDateNumber) * 10000 + CurrentTimeNumber) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855714) & c5d25eea4a69fcd64f142c29546a80152(ids).cdcb14091666876c1281be5d1b75ef2f7.ToString & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3647), False, True, True, 30UI, False, True)


                End If

                If c48b7c66eaaffa17eef64eb6521b64acc.Split(ControlChars.Lf).Length > 1 AndAlso c48b7c66eaaffa17eef64eb6521b64acc.Split(ControlChars.Lf)(1).Length > 1 Then

                    c48b7c66eaaffa17eef64eb6521b64acc = c48b7c66eaaffa17eef64eb6521b64acc.Replace(c48b7c66eaaffa17eef64eb6521b64acc.Split(ControlChars.Lf)(0) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(85035), "")
                    c5f40f91d85718ad3cd32195b5fef6a96("")
                Else
                    c48b7c66eaaffa17eef64eb6521b64acc = ""
                End If
            End If

        Catch ex As Exception

            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(855835)
            WriteErrorLog(ex, True)

        End Try


    End Sub

End Module
End Namespace
