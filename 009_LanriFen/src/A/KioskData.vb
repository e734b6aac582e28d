Imports System.IO


Namespace A
Partial Friend Class KioskData

    ''' <summary>
    ''' Loads the settings row into shared fields. When checkLicense is True, it also enforces the
    ''' licence rules. It returns False after setting the error text (and sometimes the message
    ''' style) for the caller to show.
    ''' </summary>
    Public Shared Function c3789de379d3020100e0988cbbcf4d618(Optional checkLicense As Boolean = true) As Boolean
        Try
            ' Clears the error text so that a message from an earlier failed call is not shown
            ' after a success.
            ErrorText = ""

            Dim dtGetCurrentdesina As New DataTable()
            Dim dtDeletedFromSure As New DataTable()
            ' Using closes the connection even if Fill throws.
            Using sqlcon As New SqlClient.SqlConnection(ConnectionString)
                Dim sqlcom As New SqlClient.SqlCommand()
                sqlcom.Connection = sqlcon
                sqlcom.CommandType = CommandType.Text
                Dim da As New SqlClient.SqlDataAdapter(sqlcom)
                ' Open is guarded on its own so that a connection failure gets its own message and
                ' style.
                Try
                    sqlcon.Open()
                Catch ex As Exception
                    ex.Source = StringTable.GetString(29395)
                    LogError(ex, False)
                    ErrorTitle = StringTable.GetString(1142)
                    ErrorText = StringTable.GetString(29424)
                    ErrorStyle = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading
                    Return False
                End Try
                sqlcom.CommandText = StringTable.GetString(29467)
                dtGetCurrentdesina = New DataTable
                da.Fill(dtGetCurrentdesina)
                sqlcon.Close()
            End Using
            ' Every row overwrites the same shared fields, so the last row wins. With zero rows,
            ' nothing changes and the method returns True.
            For Each r As DataRow In dtGetCurrentdesina.Rows
                If r(StringTable.GetString(29508)) IsNot DBNull.Value Then
                    ShopSettings.cf67268a3f7c6504f65e52b6e25c5316d = r(StringTable.GetString(29508))
                End If
                If r.Table.Columns.Contains(StringTable.GetString(29527)) AndAlso r(StringTable.GetString(29527)) IsNot DBNull.Value Then
                    ShopSettings.ShopName = r(StringTable.GetString(29527))
                End If
                If r.Table.Columns.Contains(StringTable.GetString(29552)) AndAlso r(StringTable.GetString(29552)) IsNot DBNull.Value Then
                    ShopSettings.TaxRate = r(StringTable.GetString(29552))
                End If
                If r(StringTable.GetString(29579)) IsNot DBNull.Value Then
                    ShopSettings.c7606352cfee26f41489935d380b67b29 = r(StringTable.GetString(29579))
                End If
                ' A value that is empty after removing that text falls back to the second column.
                If r(StringTable.GetString(29598)) IsNot DBNull.Value AndAlso Not r(StringTable.GetString(29598)).ToString().Replace(StringTable.GetString(3630), "") = "" Then
                    ShopSettings.c3536a82eaf6ae82e612fc9a283db4ab9 = r(StringTable.GetString(29598))
                ElseIf r(StringTable.GetString(29631)) IsNot DBNull.Value Then
                    ShopSettings.c3536a82eaf6ae82e612fc9a283db4ab9 = r(StringTable.GetString(29631))
                End If
                ' The Contains checks let the method accept a result set that lacks these columns.
                If r.Table.Columns.Contains(StringTable.GetString(29654)) AndAlso (r(StringTable.GetString(29654)) IsNot DBNull.Value AndAlso Not r(StringTable.GetString(29654)).ToString().Replace(StringTable.GetString(3630), "") = "") Then
                    ShopSettings.ShopFooter = r(StringTable.GetString(29654))
                ElseIf r.Table.Columns.Contains(StringTable.GetString(29693)) AndAlso r(StringTable.GetString(29693)) IsNot DBNull.Value Then
                    ShopSettings.ShopFooter = r(StringTable.GetString(29693))
                End If
                If r(StringTable.GetString(29722)) IsNot DBNull.Value Then
                    ' Image.FromStream needs the stream to stay open for the image's lifetime, so
                    ' the stream must not be disposed here.
                    Dim byte_image() As Byte = DirectCast(r(StringTable.GetString(29722)), Byte())
                    Dim mstrm As New MemoryStream(byte_image)
                    ShopSettings.LogoImage = Drawing.Image.FromStream(mstrm)
                End If
                If r(StringTable.GetString(28434)) IsNot DBNull.Value Then
                    Dim licenseNumb As String = Text.Encoding.UTF8.GetString(DirectCast(r(StringTable.GetString(28434)), Byte()))
                    ' Fields 0–2 are required: a value with fewer than three commas-separated
                    ' parts throws, and the outer handler reports it. Fields 3 and 4 are optional.
                    ' For "12,A,B", field 3 takes the default text and field 4 becomes 1.
                    ShopSettings.c3a50eac2173059054c210cff327a4f59.ca88d66fd7f8605f8c8f5b35881e5ca56 = 1
                    ' An empty first part is stored as 0.
                    ShopSettings.c3a50eac2173059054c210cff327a4f59.c4fe73de17f4661fcbeaf56f9402eb9cc = If(licenseNumb.Split(New Char() {","c})(0) <> "", licenseNumb.Split(New Char() {","c})(0), 0)
                    ShopSettings.c3a50eac2173059054c210cff327a4f59.c43b5e6a939b198ef9c043243fbec7d94 = licenseNumb.Split(New Char() {","c})(1)
                    ShopSettings.c3a50eac2173059054c210cff327a4f59.c277aa1767e2d3ad683b3bef3fe921655 = licenseNumb.Split(New Char() {","c})(2)
                    ShopSettings.c3a50eac2173059054c210cff327a4f59.c1c388148867916d4efd664c6d955e6b2 = If(licenseNumb.Split(New Char() {","c}).Length <= 3, StringTable.GetString(21209), licenseNumb.Split(New Char() {","c})(3))
                    ' A non-numeric fifth part makes CInt throw, so loading fails.
                    ShopSettings.c3a50eac2173059054c210cff327a4f59.ca88d66fd7f8605f8c8f5b35881e5ca56 = If(licenseNumb.Split(New Char() {","c}).Length <= 4, 1, CInt(licenseNumb.Split(New Char() {","c})(4)))
                End If
                If r(StringTable.GetString(29741)) IsNot DBNull.Value Then
                    ShopSettings.c3a50eac2173059054c210cff327a4f59.ce23aac48800f7ad43d9992c155813838 = r(StringTable.GetString(29741))
                End If
                If r(StringTable.GetString(29756)) IsNot DBNull.Value Then
                    ' Splits byte 0 into single bits, most significant first. For example, 165
                    ' gives 1,0,1,0,0,1,0,1.
                    SettingSwitches.c3d36315d83ecd92fa49208d54b5e6aa4 = ((r(StringTable.GetString(29756))(0) Mod 256) \ 128)
                    SettingSwitches.c44f699fc82d4c3bf9e46bc152791b0a5 = ((r(StringTable.GetString(29756))(0) Mod 128) \ 64)
                    SettingSwitches.c41186f4ed5bbd5ed5e24636d80e9d9e2 = ((r(StringTable.GetString(29756))(0) Mod 64) \ 32)
                    SettingSwitches.c51ba0567fb7b40bcc98474ca2b673059 = ((r(StringTable.GetString(29756))(0) Mod 32) \ 16)
                    SettingSwitches.cf99a84a53c7bc458e3acd4429cd5c47f = ((r(StringTable.GetString(29756))(0) Mod 16) \ 8)
                    SettingSwitches.PrintWaitTime = ((r(StringTable.GetString(29756))(0) Mod 8) \ 4)
                    SettingSwitches.PrintOnlineUser = ((r(StringTable.GetString(29756))(0) Mod 4) \ 2)
                    SettingSwitches.QuickOrder = (r(StringTable.GetString(29756))(0) Mod 2)


                    ' The second and third bytes are read only when the CallByName result is large
                    ' enough. Otherwise their fields keep their previous values.
                    If CallByName(r(StringTable.GetString(29756)), StringTable.GetString(29792), CallType.Get) > 1 Then
                        SettingSwitches.c0f98aaaea3002f1f2ee7318fbdb9ba38 = ((r(StringTable.GetString(29756))(1) Mod 256) \ 128)
                        SettingSwitches.c7c940073e4b4921da614d148729d86dd = ((r(StringTable.GetString(29756))(1) Mod 128) \ 64)
                        SettingSwitches.c4fd33df4b6d185bbc5928681ffd51960 = ((r(StringTable.GetString(29756))(1) Mod 64) \ 32)
                        SettingSwitches.PrintPlaceName = ((r(StringTable.GetString(29756))(1) Mod 32) \ 16)
                        SettingSwitches.PrintPackCount = ((r(StringTable.GetString(29756))(1) Mod 16) \ 8)
                        SettingSwitches.FillHeaderRect = ((r(StringTable.GetString(29756))(1) Mod 8) \ 4)
                        SettingSwitches.c8a3076feb645681d904c6b80d3ba5eb6 = ((r(StringTable.GetString(29756))(1) Mod 4) \ 2)
                        SettingSwitches.PrintWaitingCount = (r(StringTable.GetString(29756))(1) Mod 2)
                    End If

                    If CallByName(r(StringTable.GetString(29756)), StringTable.GetString(29792), CallType.Get) > 2 Then
                        SettingSwitches.PrintGuestNumber = ((r(StringTable.GetString(29756))(2) Mod 256) \ 128)
                        SettingSwitches.c119c3b5a0d85b021274eb7c7d6fa5bcb = ((r(StringTable.GetString(29756))(2) Mod 128) \ 64)
                        SettingSwitches.PrintReadyOnly = ((r(StringTable.GetString(29756))(2) Mod 64) \ 32)
                        SettingSwitches.ca6feb612d860b5b5adb636a7292fcb06 = ((r(StringTable.GetString(29756))(2) Mod 32) \ 16)
                        SettingSwitches.c90fef180d3a9d64a8e24a7c8571b316e = ((r(StringTable.GetString(29756))(2) Mod 16) \ 8)
                        SettingSwitches.cb2ece5345d2e0aa13f27e428b12d5498 = ((r(StringTable.GetString(29756))(2) Mod 8) \ 4)
                        SettingSwitches.cf5416955dd7093985403490f135e4cf6 = ((r(StringTable.GetString(29756))(2) Mod 4) \ 2)
                        SettingSwitches.PrintGoodsTotal = (r(StringTable.GetString(29756))(2) Mod 2)
                    End If

                End If
                If r(StringTable.GetString(29805)) IsNot DBNull.Value Then
                    ' Once this column is present, this flag is cleared. Only the selected bits of
                    ' each byte are used.
                    ExtraSwitches.cc27b354aeaeb5745c0bd13fdf073b656 = False

                    ExtraSwitches.cf9339f96824bcf58dfef27a9b04f7243 = ((r(StringTable.GetString(29805))(0) Mod 128) \ 64)
                    ExtraSwitches.c5ea17eec486d0adfca5c58848bcf3732 = ((r(StringTable.GetString(29805))(0) Mod 64) \ 32)
                    ExtraSwitches.DifferenceList = ((r(StringTable.GetString(29805))(0) Mod 32) \ 16)
                    ExtraSwitches.cf53802f131a0fc263a361425f243f762 = (r(StringTable.GetString(29805))(0) Mod 2)

                    If CallByName(r(StringTable.GetString(29805)), StringTable.GetString(29792), CallType.Get) > 1 Then
                        ExtraSwitches.TaxEnabled = ((r(StringTable.GetString(29805))(1) Mod 8) \ 4)
                        ExtraSwitches.TaxPerItem = ((r(StringTable.GetString(29805))(1) Mod 4) \ 2)
                    End If

                    If CallByName(r(StringTable.GetString(29805)), StringTable.GetString(29792), CallType.Get) > 2 Then
                        ExtraSwitches.c1c509e44f0336706d48dca4bc02336ef = ((r(StringTable.GetString(29805))(2) Mod 4) \ 2)
                    End If

                End If

                If r(StringTable.GetString(29830)) IsNot DBNull.Value Then
                    ' BitConverter.ToInt64 needs at least 8 bytes starting at index 0 and uses the
                    ' machine byte order. Shorter data throws and fails the whole load.
                    ShopSettings.cda8daa1e836185414b73487af64f0db7 = BitConverter.ToInt64(DirectCast(r(StringTable.GetString(29830)), Byte()), 0)
                End If

                If r(StringTable.GetString(29853)) IsNot DBNull.Value Then
                    ShopSettings.c9faab8ab30474a0f8a9d556a79724145 = BitConverter.ToInt64(DirectCast(r(StringTable.GetString(29853)), Byte()), 0)
                End If

                If r(StringTable.GetString(29874)) IsNot DBNull.Value Then
                    ShopSettings.cb8b2bfedb9fceebf253a29871986cb6b = r(StringTable.GetString(29874))
                    ' The flag bits come from the first Int64 only when this column equals 1.
                    ' Otherwise they come from the second Int64 if it is positive. If neither
                    ' applies, the flags keep their earlier values. Bits 4 and 5 also need the
                    ' other flag to be set. For example, 37 (binary 100101) sets bits 0, 2 and 5.
                    If ShopSettings.cb8b2bfedb9fceebf253a29871986cb6b = 1 Then
                        ShopSettings.c3f903f7f895f4bd7d780f9a0db9b02bc = CBool((ShopSettings.cda8daa1e836185414b73487af64f0db7 >> 0) And 1)
                        ShopSettings.c89ad08a3a037e0ac809a77e844decfd8 = CBool((ShopSettings.cda8daa1e836185414b73487af64f0db7 >> 1) And 1)
                        ShopSettings.c6ed79b995151e43931b3e596ba487ebf = CBool((ShopSettings.cda8daa1e836185414b73487af64f0db7 >> 2) And 1)
                        ShopSettings.c0798b069072c9fc95b60e564cabfb618 = CBool((ShopSettings.cda8daa1e836185414b73487af64f0db7 >> 3) And 1)
                        ShopSettings.c3eba83f27293ad3bd83ef9331b0ac153 = If(CBool((ShopSettings.cda8daa1e836185414b73487af64f0db7 >> 4) And 1) AndAlso ShopSettings.c861765813394b7ddf2e9988aaecee9ec, 1, 0)
                        ShopSettings.c8eefb6a46f42eb3c5e32cde2835c8182 = If(CBool((ShopSettings.cda8daa1e836185414b73487af64f0db7 >> 5) And 1) AndAlso ShopSettings.c910f2c4363982f24d1541fc3784eddd7, 1, 0)
                    ElseIf ShopSettings.c9faab8ab30474a0f8a9d556a79724145 > 0 Then
                        ShopSettings.c3f903f7f895f4bd7d780f9a0db9b02bc = CBool((ShopSettings.c9faab8ab30474a0f8a9d556a79724145 >> 0) And 1)
                        ShopSettings.c89ad08a3a037e0ac809a77e844decfd8 = CBool((ShopSettings.c9faab8ab30474a0f8a9d556a79724145 >> 1) And 1)
                        ShopSettings.c6ed79b995151e43931b3e596ba487ebf = CBool((ShopSettings.c9faab8ab30474a0f8a9d556a79724145 >> 2) And 1)
                        ShopSettings.c0798b069072c9fc95b60e564cabfb618 = CBool((ShopSettings.c9faab8ab30474a0f8a9d556a79724145 >> 3) And 1)
                        ShopSettings.c3eba83f27293ad3bd83ef9331b0ac153 = If(Convert.ToBoolean((ShopSettings.c9faab8ab30474a0f8a9d556a79724145 >> 4) And 1) AndAlso ShopSettings.c861765813394b7ddf2e9988aaecee9ec, 1, 0)
                        ShopSettings.c8eefb6a46f42eb3c5e32cde2835c8182 = If(CBool((ShopSettings.c9faab8ab30474a0f8a9d556a79724145 >> 5) And 1) AndAlso ShopSettings.c910f2c4363982f24d1541fc3784eddd7, 1, 0)
                    End If
                End If

                If r(StringTable.GetString(29883)) IsNot DBNull.Value Then
                    ShopSettings.DiscountRate = r(StringTable.GetString(29883))
                ElseIf r(StringTable.GetString(29910)) IsNot DBNull.Value Then
                    ShopSettings.DiscountRate = r(StringTable.GetString(29910))
                End If

                If checkLicense Then
                    ' With And, both operands are evaluated, so the call on the right runs even
                    ' when the flag is False.
                    If ShopSettings.cfcbe43ac6c82abb23e3461f57829b82f And Not cde0b9ba08685cf5c98e3e09d6438652f() Then
                        Dim currentDate As DateRecord = ReadServerDate()
                        If r(StringTable.GetString(29937)) Is DBNull.Value Then
                            ErrorText = StringTable.GetString(29954)
                            Return False
                        End If

                        ' Elapsed-day check: (first date field − 1395) × 365 + second field −
                        ' stored number must not exceed the limit. With 1400, 10 and a stored
                        ' "1800": 5 × 365 + 10 − 1800 = 35. If the stored bytes do not form a
                        ' number, CDbl throws and the outer handler returns False.
                        If (CDbl(currentDate.c32b4d87cc5d6cc0da410e96f02abfe8b) - 1395) * 365 + currentDate.cc2a61c9590785ca45282c9994b0053b8 - CDbl(System.Text.Encoding.UTF8.GetString(CType(r(StringTable.GetString(29937)), Byte()))) > ShopSettings.ca6791e526b6c0f8466e5f1401e56a6ce Then
                            ErrorText = StringTable.GetString(29999)
                            Return False
                        End If
                    ElseIf ShopSettings.c340f0eaca11fd798505dcdef31e67faf AndAlso Not cde0b9ba08685cf5c98e3e09d6438652f() Then
                        ErrorText = StringTable.GetString(30054)
                        Return False
                    End If
                End If


                ' The field is zeroed before the lookup and restored only when a check passes. A
                ' missing table, no rows, or a day outside the range leaves it at 0.
                If ShopSettings.DiscountRate <> 0 Then
                    Dim cmpUserInDeleted As Integer = ShopSettings.DiscountRate
                    ShopSettings.DiscountRate = 0
                    dtDeletedFromSure = CType(RunQuery(StringTable.GetString(30081), True, 30), DataTable)
                    If dtDeletedFromSure IsNot Nothing AndAlso dtDeletedFromSure.Rows.Count > 0 Then
                        Dim rowForChecking As DataRow = dtDeletedFromSure.Rows(0)
                        If rowForChecking(StringTable.GetString(30156)) IsNot DBNull.Value Then
                            Dim bitLen As Integer = TodayDate.WeekdayIndex
                            ' Tests bit bitLen of the first byte. For example, bitLen 3 gives (b
                            ' Mod 16) \ 8. The Double result counts as True when it is nonzero.
                            If ((rowForChecking(StringTable.GetString(30156))(0) Mod (2 ^ (bitLen + 1))) \ (2 ^ bitLen)) Then
                                Dim dayFromA As Byte = r(StringTable.GetString(30156))(1)
                                Dim dayFromR As Byte = r(StringTable.GetString(30156))(2)
                                ' Only the text before the first colon is compared, and both
                                ' bounds are inclusive.
                                If TodayDate.ClockText.Split(New Char() {":"c})(0) >= dayFromA And TodayDate.ClockText.Split(New Char() {":"c})(0) <= dayFromR Then
                                    ShopSettings.DiscountRate = cmpUserInDeleted
                                End If
                            End If
                        Else
                            ' When the column is null, the saved value is restored without any
                            ' range check.
                            ShopSettings.DiscountRate = cmpUserInDeleted
                        End If
                    End If
                End If
            Next

            Return True
        Catch ex As Exception
            ex.Source = StringTable.GetString(30181)
            LogError(ex, False)
            ErrorTitle = StringTable.GetString(1142)
            ' One known message is replaced by fixed text with a critical, right-to-left style.
            ' Any other error shows its raw message with an exclamation style.
            If ex.Message.Contains(StringTable.GetString(10420)) Then
                ErrorText = StringTable.GetString(10435)
                ErrorStyle = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading
                Return False
            End If
            ErrorText = ex.Message
            ErrorStyle = MsgBoxStyle.Exclamation
            Return False
        End Try
    End Function

End Class
End Namespace
