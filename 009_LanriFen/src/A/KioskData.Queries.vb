' Runs the kiosk's SQL Server work through short-lived SqlConnection objects, each created and
' disposed inside a single method call. Every method catches its own exceptions, sets the
' exception's Source from StringTable and hands it to LogError. Several methods report failure
' through the shared ErrorTitle, ErrorText and ErrorStyle fields instead of throwing, so callers
' must read those after a False or Nothing result. Query text, column names and parameter names
' all come from StringTable by number. ReadServerDate turns one row of server date fields into a
' DateRecord, while the other methods run one or two commands and return a flag, a table or a
' single value.
Imports System.Data.SqlClient
Imports A.KioskModule

Namespace A

    Partial Class KioskData

        ''' <summary>
        ''' Called by RunProcedure with Nothing when its connection fails to open; the
        ''' null-conditional call makes this a no-op while no handler is assigned.
        ''' </summary>
        Private Shared OpenFailedHandler As RowHandler

        ''' <summary>
        ''' Builds a DateRecord from server-side date text; the date column must hold at least eight
        ''' digits laid out as four for the year, two for the month and two for the day, because
        ''' every later field is sliced from those positions.
        ''' </summary>
        Public Shared Function ReadServerDate() As DateRecord
            Dim result As New DateRecord
            Try
                Dim dayIndex As Integer
                Dim timeText As String = StringTable.GetString(30200)
                Dim dateTimeText As String = ""
                Dim dateText As String = ""
                Dim connection As New SqlConnection(ConnectionString)
                Using connection
                    Dim command As New SqlCommand
                    command.Connection = connection
                    command.CommandType = CommandType.Text
                    Dim adapter As New SqlDataAdapter(command)
                    Try
                        Dim table As New DataTable
                        command.CommandText = StringTable.GetString(30207)
                        ' If several rows come back, the loop keeps overwriting, so only the last
                        ' row's values survive.
                        Dim rowCount As Integer = adapter.Fill(table)
                        For Each row As DataRow In table.Rows
                            dateTimeText = row(StringTable.GetString(30607))
                            dateText = row(StringTable.GetString(30620))
                            timeText = row(StringTable.GetString(30633))
                            ' The Mod 7 keeps dayIndex in 0..6, the range that PersianDayName and
                            ' the weekday index rely on.
                            dayIndex = row(StringTable.GetString(30650)) Mod 7
                        Next
                    Catch ex As Exception
                        ex.Source = StringTable.GetString(30669)
                        LogError(ex, False)
                        ' A failed query returns Nothing, unlike the outer handler below, which
                        ' returns the partly filled record.
                        Return Nothing
                    End Try
                End Using
                ' With no rows, dateText is still empty, so this Substring throws; the outer
                ' handler logs it and the default DateRecord is returned.
                result.c32b4d87cc5d6cc0da410e96f02abfe8b = dateText.Substring(0, 4)
                result.MonthText = dateText.Substring(4, 2)
                result.DayText = dateText.Substring(6, 2)
                result.ShortDate = dateText.Substring(0, 4) &
                          StringTable.GetString(3618) & dateText.Substring(4, 2) & StringTable.GetString(3618) &
                          dateText.Substring(6, 2)
                result.DayName = PersianDayName(dayIndex)
                result.WeekdayIndex = CUShort(dayIndex)
                ' Month and day name lookups are zero-based, so month text "08" becomes index 7.
                result.MonthTitle = PersianMonthName(CDbl(dateText.Substring(4, 2)) - 1)
                result.DayNumberText = DayNumberName(CDbl(dateText.Substring(6, 2)) - 1)
                result.ClockText = timeText
                result.FullDateTime = CDate(dateTimeText)
                ' Shifts the index back by one with wraparound: dayIndex 0 gives 6, and 3 gives 2.
                result.InvariantDayNameText = InvariantDayName((dayIndex + 6) Mod 7)
                result.DayOfMonth = result.FullDateTime.Day
                Dim compactDate As String = dateText.Replace(StringTable.GetString(3618), "")
                ' Strips a separator from the clock text and drops the last two digits, so
                ' "143025" becomes 1430.
                Dim hourMinute As Long = CLng(timeText.Replace(StringTable.GetString(3624), "")) \ 100
                result.ce8f11eb15926cbe9a9908f60b8d57ddd = compactDate + hourMinute.ToString(StringTable.GetString(25205))
                Dim dayOfYear As Integer
                ' Months 1 to 7 count 31 days each, and later months count 30 from a base of 186.
                ' For example, 08/10 gives 186 + (7 Mod 6) * 30 + 10 = 226, and 03/05 gives 2 * 31
                ' + 5 = 67.
                If CDbl(result.MonthText) > 7 Then
                    dayOfYear = _
                        186 + ((CDbl(result.MonthText) - 1) Mod 6) * 30 + CDbl(result.DayText)
                Else
                    dayOfYear = (CDbl(result.MonthText) - 1) * 31 + CDbl(result.DayText)
                End If
                ' Counts days from a base year of 1395 with 365-day years: year 1396, month 01,
                ' day 01 gives 1 * 365 + 1 = 366.
                result.cc2a61c9590785ca45282c9994b0053b8 = (CDbl(dateText.Substring(0, 4)) - 1395) * 365 + dayOfYear

            Catch ex As Exception
                ex.Source = StringTable.GetString(30669)
                LogError(ex, False)
            End Try
            Return result
        End Function

        ''' <summary>
        ''' Checks connectivity only by opening and closing a connection. An open failure returns
        ''' False with ErrorText left empty, while any other failure also stores the full exception
        ''' text in ErrorText.
        ''' </summary>
        Public Shared Function CanConnect() As Boolean
            Try
                ErrorText = ""
                Using connection As New SqlConnection(ConnectionString)
                    Try
                        connection.Open()
                    Catch ex As Exception
                        ex.Source = StringTable.GetString(30694)
                        LogError(ex, False)
                        Return False
                    End Try
                    connection.Close()
                End Using
                Return True
            Catch ex As Exception
                ex.Source = StringTable.GetString(30733)
                LogError(ex, False)
                ErrorText = ex.ToString
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns a loosely typed result: True after a non-query, a DataTable when returnsTable is
        ''' set, False if the connection cannot open, and Nothing after any other exception, so
        ''' callers must test the type before using it.
        ''' </summary>
        Public Shared Function RunQuery(query As String, returnsTable As Boolean, Optional connectTimeout As UInteger = 30) As Object
            Try
                ErrorText = ""
                Dim table As New DataTable
                Dim connectionString As String = LanriFen.Globals.ConnectionString
                ' The timeout text is appended to the connection string only when a value other
                ' than 30 is passed.
                Dim timeoutPart As String = If(connectTimeout = 30, "", StringTable.GetString(30762) & connectTimeout)
                Dim connection As New SqlConnection(connectionString & timeoutPart)
                Using connection
                    Dim command As New SqlCommand
                    command.Connection = connection
                    command.CommandType = CommandType.Text
                    Dim adapter As New SqlDataAdapter(command)
                    Try
                        connection.Open()
                    Catch ex As Exception
                        ex.Source = StringTable.GetString(30779)
                        LogError(ex, False)
                        Return False
                    End Try
                    command.CommandText = query
                    If Not returnsTable Then
                        Dim affectedRows As Integer = command.ExecuteNonQuery
                        Return True
                    Else
                        table = New DataTable
                        Dim rowCount As Integer = adapter.Fill(table)
                        Return table
                    End If
                End Using
            Catch ex As Exception
                ex.Source = StringTable.GetString(30812)
                LogError(ex, False)
                ' One recognised error message is swapped for a fixed StringTable text in
                ' ErrorText; any other error stores the raw message.
                If ex.Message.Contains(StringTable.GetString(10420)) Then
                    ErrorText = StringTable.GetString(10435)
                    Return Nothing
                End If
                ErrorText = ex.Message
            End Try
            Return Nothing
        End Function

        ''' <summary>
        ''' Instance method that runs a stored procedure with a 60-second command timeout and
        ''' returns the first column of the first row. No rows, or any error, ends in the catch and
        ''' returns Nothing.
        ''' </summary>
        Public Function RunProcedure() As Object
            Try
                Dim table As New DataTable
                Dim connection As New SqlConnection(ConnectionString)
                Using connection
                    Dim command As New SqlCommand
                    command.Connection = connection
                    command.CommandType = CommandType.StoredProcedure
                    Dim adapter As New SqlDataAdapter(command)
                    Try
                        connection.Open()
                    Catch ex As Exception
                        ex.Source = StringTable.GetString(31759)
                        LogError(ex, False)
                        ErrorTitle = StringTable.GetString(1142)
                        ErrorText = StringTable.GetString(29424)
                        ' Execution continues after a failed open: SqlDataAdapter.Fill opens a
                        ' closed connection itself, so the procedure is still attempted and a
                        ' second failure lands in the outer handler.
                        OpenFailedHandler?.Invoke(Nothing)
                    End Try
                    command.Parameters.Clear()
                    command.CommandTimeout = 60
                    command.CommandText = StringTable.GetString(31794)
                    adapter.Fill(table)
                    connection.Close()
                End Using
                Return table.Rows(0)(0)
            Catch ex As Exception
                ex.Source = StringTable.GetString(31813)
                LogError(ex, False)
                If ex.Message.Contains(StringTable.GetString(10420)) Then
                    ErrorText = StringTable.GetString(10435)
                Else
                    ErrorText = ex.Message
                End If
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' Looks up rows matching the given Guid and runs a second command only when exactly one
        ''' row matches. It returns True after that second command, False for zero or several
        ''' matches or when opening fails, and Nothing after an exception.
        ''' </summary>
        Public Shared Function cf88d3d7a781e9368e6c3d0d21b464c71(id As Guid) As Object
            Try
                Dim table As New DataTable
                Dim connection As New SqlConnection(ConnectionString)
                Using connection
                    Dim command As New SqlCommand
                    command.Connection = connection
                    command.CommandType = CommandType.Text
                    Dim adapter As New SqlDataAdapter(command)
                    Try
                        connection.Open()
                    Catch ex As Exception
                        ex.Source = StringTable.GetString(31838)
                        LogError(ex, False)
                        Return False
                    End Try
                    command.Parameters.Clear()
                    command.Parameters.Add(StringTable.GetString(30877), SqlDbType.UniqueIdentifier)
                    command.Parameters(StringTable.GetString(30877)).Value = id
                    table = New DataTable
                    command.CommandText = StringTable.GetString(31877)
                    Dim rowCount As Integer = adapter.Fill(table)
                    If table IsNot Nothing AndAlso table.Rows.Count = 1 Then
                        ' The second command reuses the same command object, so the Guid parameter
                        ' added above is still bound to it.
                        command.CommandText =
                            StringTable.GetString(32051)
                        command.ExecuteNonQuery()
                        Return True
                    End If
                    Return False
                End Using
            Catch ex As Exception
                ex.Source = StringTable.GetString(32154)
                LogError(ex, False)
                Return Nothing

            End Try
        End Function

        ''' <summary>
        ''' Stores image bytes as a VarBinary parameter and runs one of two update commands keyed by
        ''' recordId. Open failures set an exclamation, right-to-left message style for display.
        ''' </summary>
        Public Shared Function SaveGoodImage(recordId As Integer, imageBytes() As Byte, Optional saveToDisk As Boolean = False) As Object
            Try
                Dim connection As New SqlConnection(ConnectionString)
                Using connection
                    Dim command As New SqlCommand
                    command.Connection = connection
                    command.CommandType = CommandType.Text
                    Dim adapter As New SqlDataAdapter(command)
                    Try
                        connection.Open()
                    Catch ex As Exception
                        ex.Source = StringTable.GetString(32183)
                        LogError(ex, False)
                        ErrorTitle = StringTable.GetString(1142)
                        ErrorText = StringTable.GetString(29424)
                        ErrorStyle = MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading
                        Return False
                    End Try
                    command.Parameters.Clear()
                    command.Parameters.Add(StringTable.GetString(32224), SqlDbType.VarBinary)
                    command.Parameters(StringTable.GetString(32224)).Value = imageBytes
                    If saveToDisk Then
                        ' The file under the application base directory is overwritten, not
                        ' appended, and it is written before the database command runs, so it
                        ' stays on disk even if the command later fails.
                        FileIO.FileSystem.WriteAllBytes(AppDomain.CurrentDomain.BaseDirectory & StringTable.GetString(10140) & recordId & StringTable.GetString(10180), imageBytes, False)
                        command.CommandText = StringTable.GetString(32233) & c2365ce7a35342e3934ec4f170c5176bb & c261c1b32e895c552e7751329f5bb88ad & StringTable.GetString(32320) &
                                           recordId
                    Else
                        command.CommandText = StringTable.GetString(32357) & recordId
                    End If
                    Dim affectedRows As Integer = command.ExecuteNonQuery
                    connection.Close()
                End Using
                Return True
            Catch ex As Exception
                ex.Source = StringTable.GetString(32436)
                LogError(ex, False)
                ' As in RunQuery, one recognised message maps to fixed text; other errors set a
                ' title, the full exception text and an exclamation style.
                If ex.Message.Contains(StringTable.GetString(10420)) Then
                    ErrorText = StringTable.GetString(10435)
                    Return False
                End If
                ErrorTitle = StringTable.GetString(1142)
                ErrorText = ex.ToString
                ErrorStyle = MsgBoxStyle.Exclamation
                Return False
            End Try
        End Function
    End Class
End Namespace
