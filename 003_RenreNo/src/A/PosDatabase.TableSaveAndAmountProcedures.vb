' Saves data and runs stored procedures for the point-of-sale database through SqlClient, with
' each method opening and disposing its own connection. SaveTableToDatabase pushes a whole
' DataTable either by bulk copy or through an adapter that applies row changes.
' c1cce2bbebe1a46932026aa7b88ba5ca2 calls one stored procedure and returns its output values as a
' one-row table, and c27dd952791fb51cd17a52d75e220beb7 turns that row into a Boolean, a new id and
' a message. When a connection cannot be opened, the procedure callers clear
' SaleInvoices.DatabaseConnected and fill the shared DbFailure title, message and style fields,
' and they set the flag to True after a successful open.
Imports System.Data.SqlClient
Namespace A
Partial Module PosDatabase

    ''' <summary>
    ''' Module-wide value sent by c64a683bd98338d27045ad84bbd1f6916 as its first, BigInt parameter.
    ''' Nothing in this file assigns it, so it stays 0 until other code sets it.
    ''' </summary>
    Public CurrentDateNumber As Integer

    ''' <summary>
    ''' Returns True or False, but has no declared return type, so callers receive the result boxed
    ''' as Object. tableName is used only by the adapter path, and destinationTable only by the
    ''' bulk-copy path.
    ''' </summary>
    Public Function SaveTableToDatabase(ByVal table As DataTable, ByVal tableName As String, Optional ByVal useBulkCopy As Boolean = False, Optional ByVal destinationTable As String = Nothing)
        Try

            ' SqlBulkCopy opens its own connection from the connection string and writes every row
            ' of the table, whatever the row state.
            If useBulkCopy = True Then
                Using bulkCopy = New SqlBulkCopy(BaseConnectionString & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(818725))

                    For Each column As DataColumn In table.Columns
                        ' Three columns with looked-up names are left out of the mappings. Every
                        ' other column is mapped to a destination column of the same name. For
                        ' example, a five-column table with one of those names gets four mappings.
                        If column.ColumnName = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(237) Or column.ColumnName = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(28727) Or column.ColumnName = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(28764) Then Continue For
                        Dim columnMapping = bulkCopy.ColumnMappings.Add(column.ColumnName, column.ColumnName)
                    Next

                    ' Bulk copy is allowed 600 seconds, while the adapter path and the stored
                    ' procedure calls below use 180.
                    bulkCopy.BulkCopyTimeout = 600
                    bulkCopy.DestinationTableName = destinationTable
                    bulkCopy.WriteToServer(table)
                End Using
            Else
                Using cn As New SqlConnection(BaseConnectionString & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(818725))

                    Dim cmd As New SqlCommand
                    cmd.Connection = cn
                    cmd.CommandTimeout = 180
                    cmd.CommandType = CommandType.Text

                    ' The select text is built by wrapping tableName in two looked-up strings.
                    ' SqlCommandBuilder needs that select to work out the table's columns and key,
                    ' so it can generate the insert, update and delete statements.
                    Dim da As New SqlDataAdapter(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(818750) & tableName & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(818797), cmd.Connection)
                    cmd.CommandType = CommandType.Text
                    Dim cb As New SqlCommandBuilder
                    ' Creating the builder with the adapter attaches it, so that da.Update can use
                    ' the generated commands.
                    cb = New SqlCommandBuilder(da)

                    cn.Open()
                    ' Update sends only rows whose RowState is Added, Modified or Deleted. A table
                    ' with no pending changes succeeds and writes nothing.
                    Dim i As Integer = da.Update(table)
                    cn.Close()

                End Using
            End If
            Return True
        Catch ex As Exception
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(818844)
            ' Two known message fragments are mapped to fixed messages and are not written to the
            ' error log. Any other failure keeps its own message and is logged.
            If ex.Message.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(818867)) Then
                DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(780544)
            ElseIf ex.Message.Contains(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(818918)) Then
                DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(818937)
            Else
                DbFailureMessage = ex.Message
                WriteErrorLog(ex, True)
            End If

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True and sets newId only when the procedure gives back an id that is neither null
    ''' nor -1. Both guids go in as Nothing, which for Guid is Guid.Empty, and the flag and note go
    ''' in as False and Nothing.
    ''' </summary>
    Public Function c27dd952791fb51cd17a52d75e220beb7(ByVal firstId As Integer, ByVal secondId As Integer, ByVal amount As Decimal, ByRef message As String, ByRef newId As Long, ByVal thirdId As Integer, ByVal fourthId As Integer) As Boolean
        Try
            ' message goes in ByVal, so the callee's copy cannot change the caller's message. Any
            ' text comes back only through the returned row.
            Dim dt As DataTable = c1cce2bbebe1a46932026aa7b88ba5ca2(firstId, secondId, amount, Nothing, Nothing, thirdId, fourthId, False, message, Nothing)

            ' A Nothing table means c1cce2bbebe1a46932026aa7b88ba5ca2 has already logged the error
            ' or recorded a connection failure. Only the single-row shape that method builds
            ' passes this check.
            If dt IsNot Nothing AndAlso dt.Rows.Count = 1 Then
                ' For example, an output id of 42 makes newId 42 and returns True, while -1 falls
                ' through to the message checks below.
                If dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)) IsNot DBNull.Value AndAlso dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)) <> -1 Then
                    newId = CLng(dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)))
                    Return True
                End If
                ' A non-null message from the procedure wins over the built message and is
                ' returned unchanged with False.
                If dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(419)) IsNot DBNull.Value Then
                    message = CStr(dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(419)))
                    Return False
                End If
                ' This is reached only when the id is -1 and the message is null. The message is
                ' composed as looked-up text, then firstId (for example 7), then more looked-up
                ' text. If both values are null, the function ends without a Return and yields
                ' False, leaving message as it was.
                If dt.Rows(0)(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)) IsNot DBNull.Value Then
                    message = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(213458) & CStr(firstId) & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(818992)
                    Return False
                End If
            Else
                message = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3478)
                Return False
            End If
        Catch ex As Exception
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819053)
            WriteErrorLog(ex, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs one stored procedure with the given values and returns a table holding one row: the
    ''' BigInt output and the in/out message. On an open failure or any other exception it returns
    ''' Nothing instead.
    ''' </summary>
    Public Function c1cce2bbebe1a46932026aa7b88ba5ca2(ByVal firstId As Integer, ByVal secondId As Integer, ByVal amount As Decimal, ByVal firstGuid As Guid, ByVal secondGuid As Guid, ByVal thirdId As Integer, ByVal fourthId As Integer, ByVal flag As Boolean, ByVal message As String, ByVal note As String) As DataTable
        Try
            Dim dt As New DataTable
            ' The id column is typed Long to hold the BigInt output. The message column is
            ' untyped, so it defaults to String. Both accept DBNull.
            Dim idColumn As DataColumn = dt.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855), GetType(Long))
            dt.Columns.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(419))
            Using cn As New SqlConnection(BaseConnectionString & c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819084))
                Dim cmd As New SqlCommand
                Dim da As New SqlDataAdapter(cmd)
                cmd.Connection = cn
                cmd.CommandTimeout = 180
                cmd.CommandType = CommandType.StoredProcedure
                Dim row As DataRow
                ' Open failures are handled apart from other errors. They clear the connected flag
                ' and fill the shared failure title, message and style so the UI can report them,
                ' then return Nothing.
                Try
                    cn.Open()
                Catch ex As Exception
                    ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819107)
                    WriteErrorLog(ex, False)
                    SaleInvoices.DatabaseConnected = False
                    DbFailureTitle = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3478)
                    DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776151)
                    DbFailureStyle = vbCritical + vbMsgBoxRtlReading + MsgBoxStyle.Question
                    Return Nothing
                End Try
                SaleInvoices.DatabaseConnected = True

                cmd.Parameters.Clear()
                Dim pr As SqlParameter = cmd.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819160), SqlDbType.UniqueIdentifier)
                ' The guid is sent as itself unless its text becomes empty once two looked-up
                ' substrings are removed, in which case DBNull is sent. firstGuid below is tested
                ' the same way.
                cmd.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819160)).Value = If(secondGuid.ToString.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(11942), "") <> "", CObj(secondGuid), DBNull.Value)
                pr = cmd.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776902), SqlDbType.Int)
                cmd.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776902)).Value = firstId
                pr = cmd.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819171), SqlDbType.Int)
                cmd.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819171)).Value = secondId
                pr = cmd.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819198), SqlDbType.Decimal)
                cmd.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819198)).Value = amount
                pr = cmd.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819227), SqlDbType.UniqueIdentifier)
                cmd.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819227)).Value = IIf(firstGuid.ToString.Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(9781), "").Replace(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(11942), "") = "", DBNull.Value, firstGuid)
                pr = cmd.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776565), SqlDbType.Int)
                ' A zero id is sent as DBNull, so 0 cannot reach the procedure as a real value.
                ' fourthId is treated the same way.
                cmd.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776565)).Value = IIf(thirdId = 0, DBNull.Value, thirdId)
                cmd.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819248), SqlDbType.Int)
                cmd.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819248)).Value = IIf(fourthId = 0, DBNull.Value, fourthId)
                cmd.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819273), SqlDbType.Bit)
                cmd.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819273)).Value = flag
                pr = cmd.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777132), SqlDbType.BigInt)
                ' Output only, with no input value. The procedure fills it, and it is read back
                ' after execution.
                cmd.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777132)).Direction = ParameterDirection.Output
                pr = cmd.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(810483), SqlDbType.NVarChar, 5000)
                ' In/out, so the caller's message is passed in and the procedure may overwrite it.
                ' The 5000 size limits both the text passed in and the text returned.
                cmd.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(810483)).Direction = ParameterDirection.InputOutput
                cmd.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(810483)).Value = If(message IsNot Nothing, CObj(message), DBNull.Value)
                cmd.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777525), SqlDbType.NVarChar)
                cmd.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777525)).Value = If(note IsNot Nothing, CObj(note), DBNull.Value)
                cmd.CommandText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819298)
                cmd.ExecuteNonQuery()
                cn.Close()
                row = dt.NewRow
                ' Output values are copied only after ExecuteNonQuery has finished, because output
                ' parameters are filled once the call completes.
                row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(51855)) = cmd.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777132)).Value
                row(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(419)) = cmd.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(810483)).Value
                dt.Rows.Add(row)
            End Using
            Return dt
        Catch ex As Exception
            ' Errors raised by the procedure itself also land here. The Using block has already
            ' disposed the connection, and the caller sees Nothing.
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819298)
            WriteErrorLog(ex, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Executes a stored procedure with CurrentDateNumber, five ids and a short text, and reads
    ''' nothing back. It returns True once the call completes, and False on an open failure or any
    ''' other exception, boxed as Object because no return type is declared.
    ''' </summary>
    Public Function c64a683bd98338d27045ad84bbd1f6916(ByVal firstId As Integer, ByVal secondId As Integer, ByVal thirdId As Integer, ByVal text As String, ByVal fourthId As Integer, ByVal fifthId As Integer)
        Try

            ' Uses BaseConnectionString alone, without the suffix appended by the other methods in
            ' this file.
            Using DbConn As New SqlConnection(BaseConnectionString)
                Dim cm As New SqlCommand
                cm.Connection = DbConn
                cm.CommandType = CommandType.StoredProcedure
                Try
                    DbConn.Open()
                Catch ex As Exception
                    ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819341)
                    WriteErrorLog(ex, False)
                    SaleInvoices.DatabaseConnected = False
                    DbFailureTitle = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3478)
                    DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776151)
                    DbFailureStyle = vbCritical + vbMsgBoxRtlReading + MsgBoxStyle.Question
                    Return False
                End Try
                SaleInvoices.DatabaseConnected = True


                cm.Parameters.Clear()
                cm.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819384), SqlDbType.BigInt)
                ' The module's CurrentDateNumber is read at call time, so it must be set before
                ' this method runs.
                cm.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819384)).Value = CurrentDateNumber
                cm.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819401), SqlDbType.Int)
                cm.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819401)).Value = firstId
                Dim pr As SqlParameter = cm.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819430), SqlDbType.Int)
                cm.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819430)).Value = secondId
                pr = cm.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819443), SqlDbType.Int)
                cm.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819443)).Value = thirdId
                ' With Size 50, a longer text is cut to 50 characters before it is sent.
                cm.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819456), SqlDbType.NVarChar, 50)
                cm.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819456)).Value = text
                pr = cm.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819479), SqlDbType.Int)
                cm.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819479)).Value = fourthId
                pr = cm.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819504), SqlDbType.Int)
                cm.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819504)).Value = fifthId
                cm.CommandText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819541)
                Dim i = cm.ExecuteNonQuery
                DbConn.Close()
            End Using

            ' True means the procedure ran without an exception. The affected-row count is not
            ' checked, so a call that changes no rows still returns True.
            Return True
        Catch ex As Exception
            ex.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(819570)
            WriteErrorLog(ex, True)
            Return False
        End Try
    End Function

End Module
End Namespace
