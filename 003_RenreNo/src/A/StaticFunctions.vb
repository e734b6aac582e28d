Imports System.Text
Imports System.Globalization
Imports System.Data.SqlClient

Namespace A
Partial Module StaticFunctions

    ''' <summary>
    ''' Read once from application settings when the module starts; GetServerDate builds each
    ''' SqlConnection from it, appending a suffix first.
    ''' </summary>
    Public SqlConnectionString As String = My.Settings.ConnectionString
    ''' <summary>
    ''' Failure paths fill MessageTitle, MessageText and MessageStyle instead of showing a box, so
    ''' the caller can read them after a False or Nothing result and display the message.
    ''' </summary>
    Public MessageTitle As String
    Public MessageText As String
    Public MessageStyle As MsgBoxStyle
    ''' <summary>
    ''' All name tables below are zero-based and must be filled before GetServerDate runs.
    ''' PersianDayNames is indexed by the 0..6 day index, the month tables by month minus one, and
    ''' the day-word and ordinal tables by day minus one.
    ''' </summary>
    Public PersianDayNames() As String
    Public PersianMonthNames() As String
    Public PersianDayWords() As String
    Public HijriMonthNames() As String
    Public PersianDayOrdinals() As String
    Public GregorianDayNames() As String
    Public GregorianMonthNames() As String
    ''' <summary>
    ''' Late-bound hashing object, called through CallByName in CheckSessionKey; it must be assigned
    ''' before that call, otherwise the resulting exception makes the check return False.
    ''' </summary>
    Private HashProvider As Object

    '====================================================================================
    '       SaveSettings
    '====================================================================================

    Public Function SaveSettings(ByVal keys As String(), ByVal values As String()) As Object
        ' Runs the database-file check before any connection attempt is made.
        Utilities.CheckDatabaseFile(System.AppDomain.CurrentDomain.BaseDirectory() + "")
        Dim ConnectionString As String = ""

        Using MyConn As New System.Data.OleDb.OleDbConnection(ConnectionString)
            Dim myCmd As New System.Data.OleDb.OleDbCommand
            myCmd.Connection = MyConn
            myCmd.CommandType = CommandType.Text
            Dim myDa As New System.Data.OleDb.OleDbDataAdapter(myCmd)

            ' If the connection cannot open, the message fields are set and False is returned
            ' before any key is processed.
            Try
                MyConn.Open()
            Catch ex As Exception
                MessageTitle = ""
                MessageText = ""
                MessageStyle = MsgBoxStyle.MsgBoxRtlReading
                Return False
            End Try

            ' keys and values are parallel arrays, so values must have at least as many entries as
            ' keys. An error from Fill or ExecuteNonQuery is not caught inside this loop.
            For i As Integer = 0 To keys.Length - 1
                Dim MyDataTable As New DataTable
                ' Each single quote is doubled so the key stays inside its SQL string literal. The
                ' key is looked up first so the next branch can pick a command.
                myCmd.CommandText = "" + keys(i).Replace("'", "''") + ""
                myDa.Fill(MyDataTable)
                ' A missing row and an existing row each get a different command, both built from
                ' the escaped value and key.
                If MyDataTable.Rows.Count = 0 Then
                    myCmd.CommandText = "" + values(i).Replace("'", "''") + "" + keys(i).Replace("'", "''") + ""
                Else
                    myCmd.CommandText = "" + values(i).Replace("'", "''") + "" + keys(i).Replace("'", "''") + ""
                End If
                myCmd.ExecuteNonQuery()
            Next

            MyConn.Close()
            Return True
        End Using
    End Function

    '====================================================================================
    '       CheckAppVersion
    '====================================================================================

    Public Function CheckAppVersion() As Boolean
        Try
            ' Each of the four version parts must fit in a Byte. A part above 255 makes CByte
            ' overflow, and the Catch then returns False.
            Dim parts As String() = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString().Split("."c)
            Dim version As Byte() = {CByte(parts(0)), CByte(parts(1)), CByte(parts(2)), CByte(parts(3))}
            Dim versionHex As String = If(Hex(version(0)).Length = 1, "", "") + Hex(version(0)) _
                                     + If(Hex(version(1)).Length = 1, "", "") + Hex(version(1)) _
                                     + If(Hex(version(2)).Length = 1, "", "") + Hex(version(2)) _
                                     + If(Hex(version(3)).Length = 1, "", "") + Hex(version(3))

            ' Reads the stored version as a byte array from the first column of the first row.
            Dim DTcurrentVersion As DataTable = CType(ExecuteQuery("", True, True, True, 30UI, False, True), DataTable)

            ' When no version is stored yet, the hex of the running version is written, and the
            ' result is whatever that write returns.
            If DTcurrentVersion Is Nothing OrElse DTcurrentVersion.Rows.Count = 0 OrElse DTcurrentVersion.Rows(0)(0) Is DBNull.Value Then
                If CBool(ExecuteQuery("" + versionHex, False, True, True, 30UI, False, True)) Then
                    Return True
                End If
                Return False
            End If

            Dim dbVersion As Byte() = CType(DTcurrentVersion.Rows(0)(0), Byte())
            Dim dbVersionNumber As ULong = CULng(dbVersion(0) * 2 ^ 24 + dbVersion(1) * 2 ^ 16 + dbVersion(2) * 2 ^ 8 + dbVersion(3))
            Dim appVersionNumber As ULong = CULng(CDbl(parts(0)) * 2 ^ 24 + CDbl(parts(1)) * 2 ^ 16 + CDbl(parts(2)) * 2 ^ 8 + CDbl(parts(3)))

            ' A database version newer than the running application is rejected.
            If dbVersionNumber > appVersionNumber Then
                Return False
            End If

            If dbVersionNumber = appVersionNumber Then
                Return True
            End If

            ' The application is newer, so the stored version is raised to the current one.
            If CBool(ExecuteQuery("" + versionHex, False, True, True, 30UI, False, True)) Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    '====================================================================================
    '       CheckSessionKey
    '====================================================================================

    Public Function CheckSessionKey() As Boolean
        Try
            ' Loads the stored hash bytes. No row or a null value means there is no session.
            Dim dt As DataTable = CType(ExecuteQuery("", True, True, True, 30UI, False, True), DataTable)

            If dt Is Nothing OrElse dt.Rows.Count = 0 OrElse dt.Rows(0)(0) Is DBNull.Value Then
                Return False
            End If

            Dim info As ServerDateInfo = GetServerDate(0)
            Dim key As String = info.DateTimeKey

            ' Hashes the ASCII bytes of the current server date-time key and compares them with
            ' the stored hash.
            If CompareBytes(CType(CallByName(HashProvider, "", CallType.Get, Encoding.ASCII.GetBytes(key)), Byte()), CType(dt.Rows(0)(0), Byte())) Then
                Return True
            End If

            ' Treats the last four digits of the key as HHMM so the previous minute can also be
            ' accepted. For example, 1400 gives 1359 and 1435 gives 1434, while 0000 gives -41,
            ' which the next line turns into 2359.
            Dim minutes As Integer = CInt(CDbl(key) Mod 10000)
            Dim previous As Integer = If(minutes Mod 100 = 0, (minutes \ 100 - 1) * 100 + 59, (minutes \ 100) * 100 + minutes Mod 100 - 1)
            If previous < 0 Then previous = 2359
            ' Keeps the date prefix and appends the previous time padded to four digits, e.g.
            ' (1359 + 10000).ToString() is "11359", and Substring(1) gives "1359".
            Dim previousKey As String = CStr(CLng(key) \ 10000) + (previous + 10000).ToString().Substring(1)
            ' At the midnight wrap, the key is instead built by Utilities.GetPreviousDay from the
            ' date portion.
            If previous = 2359 Then previousKey = CStr(Utilities.GetPreviousDay(CInt(CLng(key) \ 10000)))

            If CompareBytes(CType(CallByName(HashProvider, "", CallType.Get, Encoding.ASCII.GetBytes(previousKey)), Byte()), CType(dt.Rows(0)(0), Byte())) Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The prefix must match byte for byte, and second may be longer only if its first extra byte
    ''' is zero or sits at index 20. For example, a 20-byte first against a 32-byte second passes,
    ''' and equal lengths pass once the bytes match.
    ''' </summary>
    Private Function CompareBytes(ByVal first As Byte(), ByVal second As Byte()) As Boolean
        If first.Length > second.Length Then
            Return False
        Else
            Dim i As Integer
            For i = 0 To first.Length - 1
                If Not first(i) = second(i) Then Return False
            Next
            For j As Integer = first.Length To second.Length - 1
                ' Only the first extra byte is examined: the loop either exits here or returns
                ' False.
                If second(j) = 0 Or j = 20 Then
                    Exit For
                End If
                Return False
            Next
            Return True
        End If
    End Function

    '====================================================================================
    '       GetServerDate
    '====================================================================================

    Public Function GetServerDate(Optional ByVal persianDate As Integer = 0) As ServerDateInfo
        Dim dayIndex, dayPart, monthPart As Integer
        Dim result As ServerDateInfo
        Dim time As String = ""
        Dim gregorianDate As String = ""
        Dim persianDateText As String = ""
        Dim hijriDate As String = ""
        ' The wait cursor is reset before both normal returns.
        My.Forms.Main.Cursor = Cursors.WaitCursor
        Dim dayOfYear As Integer
        Dim persianCal As New PersianCalendar()
        Dim hijriCal As New HijriCalendar()
        Dim retry As Integer

        ' A zero argument means today's date is read from the server. Otherwise the argument is a
        ' yyyyMMdd Persian date.
        If persianDate = 0 Then
            retry = 0
            Do
                Using conn As New SqlConnection(SqlConnectionString + "")
                    Dim myCmd As New SqlCommand
                    myCmd.Connection = conn
                    myCmd.CommandType = CommandType.Text
                    Dim myDa As New SqlDataAdapter(myCmd)
                    Try
                        Dim myDs As New DataTable
                        myCmd.CommandText = ""
                        myDa.Fill(myDs)
                        ' If the query returns several rows, the last one wins.
                        For Each dr As DataRow In myDs.Rows
                            gregorianDate = CStr(dr(""))
                            persianDateText = CStr(dr(""))
                            ' Keeps only the first space-separated token of the Hijri value,
                            ' dropping anything after the date.
                            hijriDate = dr("").ToString().Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)(0)
                            time = CStr(dr(""))
                            dayIndex = CInt(dr("") Mod 7)
                        Next
                    Catch ex As Exception
                        ' Allows three attempts in total. Continue Do leaves the Using block, so
                        ' the connection is disposed before the retry. The third failure logs the
                        ' error and returns Nothing.
                        retry += 1
                        If retry < 3 Then
                            Continue Do
                        End If
                        ex.Source = ""
                        LogError(ex, False)
                        MessageTitle = ""
                        MessageText = ""
                        MessageStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
                        My.Forms.Main.Cursor = Cursors.Default
                        Return Nothing
                    End Try
                End Using
                Exit Do
            Loop
            ' Positions of the day and month within the Hijri text read from the server. The else
            ' branch swaps them.
            dayPart = 0
            monthPart = 1
        Else
            ' E.g. 14020115 gives year 1402, month 01 and day 15 in the Persian calendar. An
            ' invalid date throws an exception that is not caught here.
            Dim d As DateTime = New DateTime(persianDate \ 10000, (persianDate Mod 10000) \ 100, persianDate Mod 100, New PersianCalendar())
            Try
                ' If this fails, hijriDate stays empty, and the Try below then leaves the Hijri
                ' fields unset.
                hijriDate = CStr(New DateTime(hijriCal.GetYear(d), hijriCal.GetMonth(d), hijriCal.GetDayOfMonth(d)))
            Catch ex As Exception
            End Try
            gregorianDate = CStr(d.Year) + "" + d.Month.ToString("") + "" + d.Day.ToString("")
            persianDateText = CStr(persianDate)
            ' Shifts .NET's Sunday-based DayOfWeek by one, so Saturday becomes 0, Sunday 1 and
            ' Friday 6.
            dayIndex = (1 + CInt(persianCal.GetDayOfWeek(d))) Mod 7
            dayPart = 1
            monthPart = 0
        End If
        ' The Hijri parts are read from either branch's date, with that branch's part order.
        Try
            result.HijriYear = hijriDate.Split("/"c)(2)
            result.HijriMonth = hijriDate.Split("/"c)(monthPart)
            result.HijriDay = hijriDate.Split("/"c)(dayPart)
            result.HijriMonthName = HijriMonthNames(CInt(CDbl(result.HijriMonth) - 1))
            result.HijriDaysInMonth = hijriCal.GetDaysInMonth(CInt(result.HijriYear), CInt(result.HijriMonth))
            result.HijriDaysInYear = hijriCal.GetDaysInYear(CInt(result.HijriYear))
        Catch ex As Exception
        End Try

        ' persianDateText must hold at least eight characters in yyyyMMdd form, or these Substring
        ' calls throw.
        result.PersianYear = persianDateText.Substring(0, 4)
        result.PersianMonth = persianDateText.Substring(4, 2)
        result.PersianDay = persianDateText.Substring(6, 2)
        result.PersianDate = persianDateText.Substring(0, 4) + "" + persianDateText.Substring(4, 2) + "" + persianDateText.Substring(6, 2)
        result.DayOfWeekIndex = CStr(dayIndex)
        result.PersianDayName = PersianDayNames(dayIndex)
        result.PersianMonthName = PersianMonthNames(CInt(CDbl(persianDateText.Substring(4, 2)) - 1))
        result.PersianDayWord = PersianDayWords(CInt(CDbl(persianDateText.Substring(6, 2)) - 1))
        result.PersianDayOrdinal = PersianDayOrdinals(CInt(CDbl(persianDateText.Substring(6, 2)) - 1))
        result.Time = time
        result.GregorianDate = CDate(gregorianDate)
        ' Indexes GregorianDayNames by the DayOfWeek value, where Sunday is 0.
        result.GregorianDayName = GregorianDayNames(result.GregorianDate.DayOfWeek)
        result.GregorianMonthName = GregorianMonthNames(result.GregorianDate.Month - 1)
        result.GregorianDay = result.GregorianDate.Day
        result.PersianDaysInMonth = persianCal.GetDaysInMonth(CInt(result.PersianYear), CInt(result.PersianMonth))
        result.PersianDaysInYear = persianCal.GetDaysInYear(CInt(result.PersianYear))

        Dim dateKey As String = persianDateText.Replace("", "")
        ' Integer division by 100 drops the last two digits of the time, e.g. 143527 becomes 1435.
        Dim timeNumber As Long = CLng(time.Replace("", "")) \ 100
        ' CheckSessionKey reads this key back, taking its last four digits as HHMM.
        result.DateTimeKey = dateKey + timeNumber.ToString("")

        ' Persian months 1 to 6 have 31 days and later months 30. For month 8, day 5: 186 + (7 Mod
        ' 6)*30 + 5 = 221. For month 7, day 5, the other branch gives 6*31 + 5 = 191.
        If CDbl(result.PersianMonth) > 7 Then
            dayOfYear = CInt(186 + ((CDbl(result.PersianMonth) - 1) Mod 6) * 30 + CDbl(result.PersianDay))
        Else
            dayOfYear = CInt((CDbl(result.PersianMonth) - 1) * 31 + CDbl(result.PersianDay))
        End If
        result.PersianDayOfYear = dayOfYear

        My.Forms.Main.Cursor = Cursors.Default
        Return result
    End Function

End Module
End Namespace
