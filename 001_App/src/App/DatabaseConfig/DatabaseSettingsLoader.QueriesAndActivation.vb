' Builds a Persian-calendar date and time stamp, runs SQL text against the database with retries,
' and checks an activation code against a hash of that stamp. LoadCurrentDate reads the stamp from
' the TicketBreakfastServer row and falls back to the local clock if anything fails. ExecuteQuery
' and ExecuteSql share the same logic but use different connection strings. IsActivationValid
' calls ExecuteQuery and LoadCurrentDate, then hashes the Remarks stamp. ConnectionString and the
' name arrays must be set before any of these run, and ErrorMessage is shared by both query
' methods.
Imports System.Globalization
Imports System.Data.SqlClient

Namespace App.DatabaseConfig
Partial Module DatabaseSettingsLoader

    ''' <summary>
    ''' DayNames is indexed by day minus one, so it needs 31 entries. MonthNames is indexed by month
    ''' minus one, so it needs 12. WeekdayNames is indexed 0 to 6, where 0 is Saturday in the
    ''' fallback path.
    ''' </summary>
    Public ErrorMessage As String, DayNames() As String = Global.AldaNix.DBModule.DayArray, MonthNames() As String = Global.AldaNix.DBModule.MonthArray, WeekdayNames() As String = Global.AldaNix.DBModule.WeekArray

    ''' <summary>
    ''' LoadCurrentDate and ExecuteQuery use ConnectionString, and ExecuteSql uses
    ''' FallbackConnectionString.
    ''' </summary>
    Public ConnectionString, FallbackConnectionString As String

    Public ConnectionPart1, ConnectionPart2, ConnectionPart3, ConnectionPart4, ConnectionPart5, ContentText As String
    Public FeatureEnabled As Boolean
    Public ContentColor, DisplayLevel As Integer

    ''' <summary>
    ''' Fills the result with year, month and day text, a yyyy/MM/dd string, name lookups, a time,
    ''' the date, a digit stamp in Remarks and a day-of-year Rank.
    ''' </summary>
    Public Function LoadCurrentDate() As CustomerDetails

        Dim result As New CustomerDetails

        Dim weekdayIndex As Integer

        Dim lastDate, iranianDate As String

        Dim lastTime As String = ResourceStrings.ReadString(1292)

        lastDate = "" : iranianDate = ""

        Dim connection As New SqlConnection(ConnectionString & "Connect Timeout=30")

        Try

            Dim command As New SqlCommand
            command.Connection = connection
            command.CommandType = CommandType.Text
            Dim adapter As New SqlDataAdapter(command)

            Try

                Dim table As New DataTable

                command.CommandText = "SELECT * FROM TicketBreakfastServer WHERE BS_Type=0"

                adapter.Fill(table)

                ' If several rows match, the last row's values win. If no row matches, iranianDate
                ' stays empty and the Substring calls below throw, which sends control to the
                ' local-clock fallback.
                For Each row As DataRow In table.Rows

                    lastDate = row.Item("BS_LastDate")

                    iranianDate = row.Item("BS_LastIraneDate")

                    lastTime = row.Item("BS_LastTime")

                    ' Mod 7 keeps the stored week value inside the bounds of WeekdayNames.
                    weekdayIndex = row.Item("BS_Week") Mod 7

                Next

                With result
                    ' The stored date must have at least 8 characters, laid out as yyyyMMdd with
                    ' no separators at these positions.
                    .FirstName = iranianDate.Substring(0, 4)
                    .LastName = iranianDate.Substring(4, 2)
                    .Email = iranianDate.Substring(6, 2)
                    .Phone = iranianDate.Substring(0, 4) & "/" & iranianDate.Substring(4, 2) & "/" & iranianDate.Substring(6, 2)
                    .Street = WeekdayNames(weekdayIndex)
                    ' The two-digit month text is converted to a number, so "05" becomes index 4.
                    .City = MonthNames(iranianDate.Substring(4, 2) - 1)
                    .Region = DayNames(iranianDate.Substring(6, 2) - 1)
                    .PostalCode = lastTime
                    .CreatedOn = lastDate
                    .LoyaltyPoints = .CreatedOn.Day
                    ' The time's colons are removed and the result is divided by 100, so
                    ' "14:05:30" gives 140530 \ 100 = 1405 before the resource format is applied.
                    .Remarks = iranianDate.Replace("/", "") & (CLng(lastTime.Replace(":", "")) \ 100).ToString(ResourceStrings.ReadString(1786))
                End With

            Catch ex As Exception

                ' Any failure in the read or the parsing lands here. The result is then built from
                ' DateTime.Now through PersianCalendar in the same layout.
                LogException(ex)

                Dim currentTime As DateTime = DateTime.Now

                Dim persianCal As New PersianCalendar

                With result
                    .FirstName = persianCal.GetYear(currentTime).ToString
                    .LastName = persianCal.GetMonth(currentTime).ToString
                    .Email = persianCal.GetDayOfMonth(currentTime).ToString
                    .Phone = persianCal.GetYear(currentTime).ToString & "/" & (persianCal.GetMonth(currentTime) + 100).ToString.Substring(1) & "/" & (persianCal.GetDayOfMonth(currentTime) + 100).ToString.Substring(1)
                    ' DayOfWeek counts Sunday as 0, so adding 1 Mod 7 maps Saturday to 0 and
                    ' Sunday to 1.
                    .Street = WeekdayNames((1 + persianCal.GetDayOfWeek(currentTime)) Mod 7)
                    .City = MonthNames(persianCal.GetMonth(currentTime) - 1)
                    .Region = DayNames(persianCal.GetDayOfMonth(currentTime) - 1)
                    .PostalCode = Now.Hour.ToString("00") & ":" & Now.Minute.ToString("00")
                    .CreatedOn = currentTime
                    .LoyaltyPoints = currentTime.Day
                    ' This gives a yyyyMMddHHmm stamp. For example, 1403/05/09 at 14:05 becomes
                    ' "140305091405".
                    .Remarks = .FirstName & persianCal.GetMonth(currentTime).ToString("00") & persianCal.GetDayOfMonth(currentTime).ToString("00") & Now.Hour.ToString("00") & Now.Minute.ToString("00")
                End With

            End Try

        Finally

            If connection IsNot Nothing Then connection.Dispose()

        End Try

        With result

            ' Rank is the day of the Persian year. The first six months have 31 days and later
            ' months have 30. For example, month 3 day 10 gives 2*31+10 = 72.
            If .LastName > 7 Then
                ' For month 8 day 5: 186 + ((8-1) Mod 6)*30 + 5 = 186 + 30 + 5 = 221.
                .Rank = 31 * 6 + ((.LastName - 1) Mod 6) * 30 + .Email
            Else
                .Rank = (.LastName - 1) * 31 + .Email
            End If

        End With

        Return result

    End Function

    '''<summary>
    '''Return a datatable or the number of a data affeted for a query.
    '''</summary>
    '''<param name="query">select or insert or ... query</param>
    '''<param name="returnTable">if true return datatable else false execute the query and return true</param>
    '''<param name="openConnection">if true open and close sql connection in sub else false not open connection or close them</param>
    '''<param name="closeConnection">if true it is not worked but i assign it to true always</param>
    '''<param name="timeout">Connection timeout</param>
    Public Function ExecuteQuery(ByVal query As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInt32 = 30, Optional ByVal reserved As Boolean = False) As Object

        ' Counts failed attempts. The loop runs at most 10 times with no delay, then logs the last
        ' exception and returns Nothing.
        Dim retryCount As Int16

        Do

            Try

                ErrorMessage = ""

                Dim table As New DataTable

                ' A Connect Timeout is appended only for non-default values. The same value also
                ' becomes the command timeout.
                Dim connection As New SqlConnection(ConnectionString & If(timeout = 30, "", ";Connect Timeout=" & timeout))

                Try

                    Dim command As New SqlCommand
                    command.Connection = connection
                    Dim adapter As New SqlDataAdapter(command)

                    command.CommandType = CommandType.Text
                    command.CommandTimeout = timeout

                    Try
                        ' A table query is not opened here because Fill opens and closes a closed
                        ' connection itself. ExecuteNonQuery needs an open connection, so with
                        ' openConnection False that path throws and goes to the retry handler.
                        If openConnection And Not returnTable Then connection.Open()
                    Catch ex As Exception

                        ErrorMessage = "The server or data source is not found!"
                        ' A failure to open is not retried. The caller gets False and can read
                        ' ErrorMessage.
                        Return False

                    End Try

                    command.CommandText = query

                    If Not returnTable Then

                        Dim affectedRows As Integer = command.ExecuteNonQuery()

                        ' Returns True regardless of the affected row count.
                        Return True

                    Else

                        table = New DataTable

                        Dim filledRows As Integer = adapter.Fill(table)

                        If closeConnection And Not returnTable Then connection.Close()

                        Return table

                    End If

                Finally

                    If connection IsNot Nothing Then connection.Dispose()

                End Try

            Catch ex As Exception

                ' Errors from ExecuteNonQuery or Fill end up here. ErrorMessage is cleared again
                ' at the start of each attempt.
                retryCount += 1

                If retryCount < 10 Then Continue Do

                LogException(ex)

                Return Nothing

            End Try

        Loop

    End Function

    '''<summary>
    '''Return a datatable or the number of a data affeted for a query.
    '''</summary>
    '''<param name="query">select or insert or ... query</param>
    '''<param name="returnTable">if true return datatable else false execute the query and return true</param>
    '''<param name="openConnection">if true open and close sql connection in sub else false not open connection or close them</param>
    '''<param name="closeConnection">if true it is not worked but i assign it to true always</param>
    '''<param name="timeout">Connection timeout</param>
    Public Function ExecuteSql(ByVal query As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInt32 = 30, Optional ByVal reserved As Boolean = False) As Object

        Dim retryCount As Int16

        Do

            Try

                ErrorMessage = ""

                Dim table As New DataTable

                ' Same as ExecuteQuery except it targets FallbackConnectionString.
                Dim connection As New SqlConnection(FallbackConnectionString & If(timeout = 30, "", ";Connect Timeout=" & timeout))

                Try

                    Dim command As New SqlCommand
                    command.Connection = connection
                    Dim adapter As New SqlDataAdapter(command)

                    command.CommandType = CommandType.Text
                    command.CommandTimeout = timeout

                    Try
                        If openConnection And Not returnTable Then connection.Open()
                    Catch ex As Exception

                        ErrorMessage = "The server or data source is not found!"
                        Return False

                    End Try

                    command.CommandText = query

                    If Not returnTable Then

                        Dim affectedRows As Integer = command.ExecuteNonQuery()

                        Return True

                    Else

                        table = New DataTable

                        adapter.Fill(table)

                        If closeConnection And Not returnTable Then connection.Close()

                        Return table

                    End If

                Finally

                    If connection IsNot Nothing Then connection.Dispose()

                End Try

            Catch ex As Exception

                retryCount += 1

                If retryCount < 10 Then Continue Do

                LogException(ex)

                Return Nothing

            End Try

        Loop

    End Function

    ''' <summary>
    ''' This is untyped, so ComputeHash is resolved late, at run time.
    ''' </summary>
    Private _hashProvider = System.Security.Cryptography.SHA1.Create()

    ''' <summary>
    ''' Returns True only if the stored PasswordCode matches the SHA1 hash of the current stamp or
    ''' of the stamp one minute earlier.
    ''' </summary>
    Public Function IsActivationValid() As Boolean

        Try

            ' A False return from ExecuteQuery cannot convert to DataTable. The conversion throws
            ' and is caught below as False.
            Dim config As DataTable = ExecuteQuery("SELECT PasswordCode FROM Config WHERE Id = 1", True)

            If config Is Nothing OrElse config.Rows.Count = 0 OrElse config.Rows(0).Item(0) Is DBNull.Value Then Return False

            Dim currentDate As CustomerDetails = LoadCurrentDate()

            Dim stamp As String = currentDate.Remarks

            ' The stamp is hashed as ASCII bytes and compared with the stored column, which must
            ' be a byte array.
            If HashMatches(_hashProvider.ComputeHash(System.Text.Encoding.ASCII.GetBytes(stamp)), config.Rows(0).Item(0)) Then Return True

            ' The stamp's last four digits are HHmm. The code also accepts the previous minute, so
            ' 1405 is checked again as 1404, 1400 as 1359 and 0000 as 2359 of the day before.
            Dim lastDigits As Integer = stamp Mod 10000
            ' Another example of the wrap: 0100 becomes ((1+23) Mod 24)*100+59 = 0059.
            Dim previousMinute As Integer = If((lastDigits Mod 100 = 0), (((lastDigits \ 100) + 23) Mod 24) * 100 + 59, (lastDigits \ 100) * 100 + (lastDigits Mod 100) - 1)

            ' The stamp text converts to a number, and \ 10000 keeps the date part. Adding 10000
            ' and dropping the first digit pads the minute value to four digits, so 59 becomes
            ' "0059".
            Dim previousStamp As String = stamp \ 10000 & (previousMinute + 10000).ToString.Substring(1)

            ' Only a 0000 stamp produces 2359, so only then is the date part replaced with
            ' PreDate's result.
            If previousMinute = 2359 Then previousStamp = Global.AldaNix.MainModule.PreDate(stamp \ 10000) & "2359"

            If HashMatches(_hashProvider.ComputeHash(System.Text.Encoding.ASCII.GetBytes(previousStamp)), config.Rows(0).Item(0)) Then Return True

            Return False

        Catch ex As Exception
            ' Any exception, including a null or non-byte stored value, counts as not activated.
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The computed hash must match the start of the stored bytes. Stored bytes past the hash
    ''' length are accepted when zero or once index 20 is reached.
    ''' </summary>
    Private Function HashMatches(ByVal computed As Byte(), ByVal stored As Byte()) As Boolean

        ' A stored value shorter than the hash can never match.
        If computed.Length > stored.Length Then Return False

        For i As Integer = 0 To computed.Length - 1

            If computed(i) <> stored(i) Then Return False

        Next

        For i As Integer = computed.Length To stored.Length - 1

            ' SHA1 gives 20 bytes, so this loop starts at 20 and exits at once. Any stored bytes
            ' beyond 20 are therefore ignored.
            If stored(i) = 0 Or i = 20 Then Exit For Else Return False

        Next

        Return True

    End Function

End Module

End Namespace
