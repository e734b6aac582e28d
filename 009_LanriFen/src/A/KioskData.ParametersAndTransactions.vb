' Provides three shared data-access pieces of KioskData. The first compares a byte value stored in
' the database with a transform of the server's date-time string, accepting a match for the
' current minute or the minute before; helper functions step a solar date back one day and compare
' byte arrays. The second loads parameter rows into the shared Paraxters array and sets
' ShopSettings.HasParaxters. The third runs a stored procedure that saves an order transaction and
' returns its output values. Failures are logged through KioskModule.LogError and surface as False
' or Nothing instead of being thrown.
Imports System.Data.SqlClient

Namespace A
Partial Class KioskData

    ''' <summary>
    ''' Filled by LoadParaxters; left as Nothing when its query returns no rows.
    ''' </summary>
    Public Shared Paraxters As ParaxterRecord()
    ''' <summary>
    ''' Late-bound object whose member, named by a string-table entry, is called with ASCII bytes
    ''' and must return a Byte array for the comparisons in cde0b9ba08685cf5c98e3e09d6438652f.
    ''' </summary>
    Private Shared c310e3e64538d2fdafeb387a0968a040d As Object

    Public Delegate Sub RowHandler(_Ro As DataRow)

    ''' <summary>
    ''' One row kept by LoadParaxters; every stored record has cef3c5c69f59915b45e844aaa3e546ed7 set
    ''' to 1, because rows with any other non-null value are skipped.
    ''' </summary>
    Public Structure ParaxterRecord
        Public RecordId As Integer
        Public DisplayName As String
        Public IsActive As Boolean
        Public cef3c5c69f59915b45e844aaa3e546ed7 As Integer
        Public cfa69bf191dad67f91ecfdba591b30d63 As Integer
    End Structure

#Region " تاريخ شمسي 8 رقمي "

    ''' <summary>
    ''' Returns True when the stored bytes match the transformed server date-time string, or the
    ''' string for one minute earlier; any exception is logged and gives False.
    ''' </summary>
    Shared Function cde0b9ba08685cf5c98e3e09d6438652f() As Boolean
        Try

            Dim _entityHashV As DataTable = RunQuery(StringTable.GetString(32467), True, 30)

            ' Without a non-null stored value there is nothing to compare, so the check fails.
            If _entityHashV Is Nothing OrElse _entityHashV.Rows.Count = 0 OrElse _entityHashV.Rows(0)(0) Is DBNull.Value Then
                Return False
            End If
            Dim _fingerBac As KioskModule.DateRecord = ReadServerDate()
            Dim s As String = _fingerBac.ce8f11eb15926cbe9a9908f60b8d57ddd

            If CompareBytes(CType(CallByName(c310e3e64538d2fdafeb387a0968a040d, StringTable.GetString(32520), CallType.Get, System.Text.Encoding.ASCII.GetBytes(s)), Byte()), CType(_entityHashV.Rows(0)(0), Byte())) Then
                Return True
            End If

            ' The last four digits of s are taken as a time, and fix is the minute before it, e.g.
            ' 1230 gives 1229 and 1200 gives 1159.
            Dim crCmpr As Integer = CInt(s Mod 10000)
            Dim fix As Integer = If(crCmpr Mod 100 = 0, (crCmpr \ 100 - 1) * 100 + 59, (crCmpr \ 100) * 100 + crCmpr Mod 100 - 1)

            ' Rebuilds the string with the earlier time: the date digits, then fix padded to four
            ' digits through the +10000 and Substring(1), so 905 becomes "0905".
            Dim h_a As String = CStr(CLng(s) \ 10000) & (fix + 10000).ToString().Substring(1)

            ' When fix is 2359, h_a is set to just the value GetPreviousDate returns for the
            ' leading date digits.
            If fix = 2359 Then h_a = CStr(GetPreviousDate(CInt(CLng(s) \ 10000)))

            If CompareBytes(CType(CallByName(c310e3e64538d2fdafeb387a0968a040d, StringTable.GetString(32520), CallType.Get, System.Text.Encoding.ASCII.GetBytes(h_a)), Byte()), CType(_entityHashV.Rows(0)(0), Byte())) Then
                Return True
            End If
            Return False
        Catch _exp As Exception
            _exp.Source = StringTable.GetString(32543)
            KioskModule.LogError(_exp, False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Steps a yyyymmdd solar date back one day: a day above 1 is simply decremented, otherwise the
    ''' month and possibly the year roll back, and the last day is added from the month lengths the
    ''' code assumes.
    ''' </summary>
    Private Shared Function GetPreviousDate(dateValue As Integer) As Object
        Dim _Output As Integer = dateValue
        Try

            If dateValue Mod 100 > 1 Then
                _Output = dateValue - 1
            Else
                ' Months 8 to 12 fall back to a 30-day month, e.g. 14020801 gives 14020730; months
                ' 2 to 7 fall back to a 31-day month, e.g. 14020501 gives 14020431. A month of 0
                ' matches no case, so the input is returned unchanged.
                Select Case Math.Floor((dateValue Mod 10000) / 100)
                    Case Is > 7
                        _Output = dateValue - 100 + 29
                    Case Is > 1
                        _Output = dateValue - 100 + 30
                    Case 1
                        ' Month 1 rolls back to month 12 of the previous year, with 29 days or 30
                        ' in a leap year, e.g. 14020101 gives 14011229, or 14011230 when
                        ' IsLeapYear is true.
                        If Not (IsLeapYear(CInt(Math.Floor(dateValue / 10000) - 1))) Then
                            _Output = dateValue - 10000 + 1100 + 28
                        Else
                            _Output = dateValue - 10000 + 1100 + 29
                        End If
                End Select
            End If
        Catch ex As Exception
            ex.Source = StringTable.GetString(32562)
            KioskModule.LogError(ex, False)
        End Try

        Return _Output
    End Function

    ''' <summary>
    ''' Treats a year as leap when its remainder modulo 33 is one of the eight listed positions,
    ''' e.g. 1403 Mod 33 = 17 gives True.
    ''' </summary>
    Private Shared Function IsLeapYear(year As Integer) As Object
        Dim cycleYear As Integer = year Mod 33
        Dim _int As Integer() = {1, 5, 9, 13, 17, 22, 26, 30}
        Dim _list = _int.ToList
        Dim _pos = _list.FindIndex(Function(ce As Integer) ce = cycleYear)
        If _pos > -1 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Passes when shorter is a prefix of longer and either the lengths match or the first extra
    ''' byte allows it; a longer first argument fails at once.
    ''' </summary>
    Private Shared Function CompareBytes(shorter As Byte(), longer As Byte()) As Boolean
        Try

            If shorter.Length > longer.Length Then Return False
            For i As Integer = 0 To shorter.Length - 1
                If shorter(i) <> longer(i) Then
                    Return False
                End If
            Next
            ' Only the first extra byte is examined: it passes if that byte is 0 or its index is
            ' 20. For example, a 20-byte prefix of a 32-byte array passes whatever follows.
            For j As Integer = shorter.Length To longer.Length - 1

                If longer(j) = 0 Or j = 20 Then
                    Exit For
                End If
                Return False
            Next

        Catch ex As Exception
            ex.Source = StringTable.GetString(32577)
            KioskModule.LogError(ex, False)
        End Try
        Return True
    End Function

#End Region

#Region "Load Paraxter Json"
    ''' <summary>
    ''' A customerId of 0 selects one filter fragment; any other value appends the id to a different
    ''' fragment, and the fragment is added to the query text.
    ''' </summary>
    Public Shared Sub LoadParaxters(customerId As Integer)
        Paraxters = Nothing
        Dim strParaxter As String
        If customerId = 0 Then
            strParaxter = StringTable.GetString(32604)
        Else
            strParaxter = StringTable.GetString(32647) & customerId
        End If
        Dim odt As DataTable = RunQuery(StringTable.GetString(32676) & strParaxter, True, 30)
        ' HasParaxters is true whenever the query returns rows, even if every row is skipped below
        ' and Paraxters ends up empty.
        KioskModule.ShopSettings.HasParaxters = False
        If odt IsNot Nothing AndAlso odt.Rows.Count > 0 Then
            KioskModule.ShopSettings.HasParaxters = True

            Dim _ListOf As New List(Of ParaxterRecord)
            ReDim Paraxters(odt.Rows.Count - 1)

            For Each _Row As DataRow In odt.Rows
                Dim n As New ParaxterRecord
                n.RecordId = CInt(_Row(StringTable.GetString(16824)))
                If Not (_Row(StringTable.GetString(2259)) Is DBNull.Value) Then n.DisplayName = CStr(_Row(StringTable.GetString(2259)))
                If Not (_Row(StringTable.GetString(16839)) Is DBNull.Value) Then n.IsActive = CBool(_Row(StringTable.GetString(16839)))
                ' A null or 1 in this column keeps the row; any other value drops it before the
                ' remaining column is read.
                If _Row(StringTable.GetString(16862)) Is DBNull.Value OrElse _Row(StringTable.GetString(16862)) = 1 Then
                    n.cef3c5c69f59915b45e844aaa3e546ed7 = 1
                Else
                    Continue For
                End If
                If Not (_Row(StringTable.GetString(10380)) Is DBNull.Value) Then n.cfa69bf191dad67f91ecfdba591b30d63 = CInt(_Row(StringTable.GetString(10380)))

                _ListOf.Add(n)
            Next
            Paraxters = _ListOf.ToArray
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Returns a one-row table holding the stored procedure's BigInt output and the final value of
    ''' its NVarChar InputOutput parameter, or Nothing on any failure.
    ''' </summary>
    Public Shared Function SaveOrderTransaction(typeId As Integer _
                                         , platformId As Integer _
                                         , amount As Decimal _
                                         , referenceId As Guid _
                                         , groupId As Guid _
                                         , externalId As Integer _
                                         , customerId As Integer _
                                         , createCard As Boolean _
                                         , xmlData As String _
                                         , title As String) As DataTable
        Try

            Dim Rtn As New DataTable
            Rtn.Columns.Add(StringTable.GetString(2283), GetType(Long))

            Rtn.Columns.Add(StringTable.GetString(21482))

            Using myCon As New SqlConnection(ConnectionString)

                Dim Cmm As New SqlCommand()
                Dim DtAdp As New SqlDataAdapter(Cmm)

                Cmm.Connection = myCon
                Cmm.CommandType = System.Data.CommandType.StoredProcedure

                ' An open failure also sets KioskModule's error title, text and style, then
                ' returns Nothing without throwing.
                Try
                    myCon.Open()
                Catch ex As Exception
                    ex.Source = StringTable.GetString(32868)
                    KioskModule.LogError(ex, False)
                    KioskModule.ErrorTitle = StringTable.GetString(1142)
                    KioskModule.ErrorText = StringTable.GetString(32921)
                    KioskModule.ErrorStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
                    Return Nothing
                End Try

                Cmm.Parameters.Clear()
                Cmm.Parameters.Add(StringTable.GetString(32964), SqlDbType.UniqueIdentifier)
                ' groupId is sent as NULL when removing two string-table substrings from its text
                ' leaves an empty string.
                Cmm.Parameters(StringTable.GetString(32964)).Value = If(groupId.ToString.Replace(StringTable.GetString(21209), "").Replace(StringTable.GetString(3621), "") = "", DBNull.Value, groupId)

                Cmm.Parameters.Add(StringTable.GetString(32975), SqlDbType.Int)
                Cmm.Parameters(StringTable.GetString(32975)).Value = typeId

                Cmm.Parameters.Add(StringTable.GetString(32992), SqlDbType.Int)
                Cmm.Parameters(StringTable.GetString(32992)).Value = platformId

                Cmm.Parameters.Add(StringTable.GetString(33019), SqlDbType.Decimal)
                Cmm.Parameters(StringTable.GetString(33019)).Value = amount

                Cmm.Parameters.Add(StringTable.GetString(33048), SqlDbType.UniqueIdentifier)
                Cmm.Parameters(StringTable.GetString(33048)).Value = referenceId

                Cmm.Parameters.Add(StringTable.GetString(33069), SqlDbType.Int)
                ' A zero externalId or customerId is sent as NULL rather than 0.
                Cmm.Parameters(StringTable.GetString(33069)).Value = IIf(externalId = 0, DBNull.Value, externalId)

                Cmm.Parameters.Add(StringTable.GetString(33094), SqlDbType.Int)
                Cmm.Parameters(StringTable.GetString(33094)).Value = IIf(customerId = 0, DBNull.Value, customerId)

                Cmm.Parameters.Add(StringTable.GetString(33119), SqlDbType.Bit)
                Cmm.Parameters(StringTable.GetString(33119)).Value = createCard

                Cmm.Parameters.Add(StringTable.GetString(30964), SqlDbType.BigInt)
                Cmm.Parameters(StringTable.GetString(30964)).Direction = System.Data.ParameterDirection.Output

                ' The xmlData parameter is sent in and read back after execution, capped at 5000
                ' characters.
                Cmm.Parameters.Add(StringTable.GetString(33144), SqlDbType.NVarChar, 5000)
                Cmm.Parameters(StringTable.GetString(33144)).Direction = System.Data.ParameterDirection.InputOutput
                Cmm.Parameters(StringTable.GetString(33144)).Value = If(xmlData IsNot Nothing, xmlData, DBNull.Value)

                Cmm.Parameters.Add(StringTable.GetString(31552), SqlDbType.NVarChar)
                Cmm.Parameters(StringTable.GetString(31552)).Value = If(title IsNot Nothing, title, DBNull.Value)

                Cmm.CommandText = StringTable.GetString(33161)
                Cmm.ExecuteNonQuery()

                myCon.Close()
                ' Output values are read from the command's parameters only after ExecuteNonQuery,
                ' once the procedure has set them.
                Dim r As DataRow = Rtn.NewRow()
                r(StringTable.GetString(2283)) = Cmm.Parameters(StringTable.GetString(30964)).Value
                r(StringTable.GetString(21482)) = Cmm.Parameters(StringTable.GetString(33144)).Value

                Rtn.Rows.Add(r)
            End Using
            Return Rtn
        Catch ex As Exception
            ex.Source = StringTable.GetString(33161)
            KioskModule.LogError(ex, True)
            Return Nothing
        End Try

    End Function

End Class
End Namespace
