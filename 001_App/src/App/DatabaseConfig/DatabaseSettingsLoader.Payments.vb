' Runs one stored procedure that saves or looks up a payment request and returns the procedure's
' result set as a DataTable. The caller supplies one argument per procedure parameter, and the
' payments array is flattened into a single delimited text parameter. Failure state is shared
' through the module fields. A failed connection open sets ErrorTitle, ErrorMessage and
' DialogStyle and clears SharedHelpers.IsSaved, so callers can show a message box after a Nothing
' result. Any other exception is retried from the top, and Nothing is returned after ten failed
' attempts.
Imports System.Data.SqlClient

Namespace App.DatabaseConfig
Partial Module DatabaseSettingsLoader

    ''' <summary>
    ''' Title for the caller's message box; it is only assigned here when the connection cannot be
    ''' opened.
    ''' </summary>
    Public ErrorTitle As String
    ''' <summary>
    ''' Message box style set together with ErrorTitle on a failed open: an exclamation icon with
    ''' right-to-left reading order.
    ''' </summary>
    Public DialogStyle As MsgBoxStyle
    ''' <summary>
    ''' Shared batch options; only Rotation is read here, and it is sent as a procedure parameter on
    ''' every call.
    ''' </summary>
    Public Options As DatabaseSettingsLoader.BatchOptions

    ''' <summary>
    ''' Returns the filled table, or Nothing when the connection cannot be opened or when ten
    ''' attempts have all thrown. Zero numeric IDs and missing text are sent as DBNull rather than
    ''' as literal values, so the procedure sees them as absent.
    ''' </summary>
    Public Function LoadPayments(ByVal requestId As System.Guid, ByVal accountCode As String, ByVal branchCode As String, ByVal terminalCode As String, ByVal deviceCode As String, ByVal isActive As Boolean, ByVal payments() As AldaNix.Payment, ByVal typeId As Integer, ByVal statusId As Integer, ByVal categoryId As Integer, ByVal sourceId As Integer, ByVal lineItem As SharedHelpers.LineItem, ByVal quantity As Int32, ByVal barcode As Int64, ByVal groupId As Int32, ByVal firstName As String, ByVal lastName As String, ByVal phoneNumber As String, ByVal documentNumber As String, ByVal userId As Integer, ByVal regionId As Integer, ByVal dateText As String, ByVal currencyId As Integer, ByVal parentId As Integer, ByVal comment As String, ByVal externalId As String, ByVal transactionNumber As Long, ByVal operatorId As Int32, ByVal orderId As Int64, ByVal description As String, ByVal isRefund As Boolean, ByVal batchId As Integer) As DataTable

        ' Counts failed attempts across jumps to the retry label; it is declared before the label
        ' so that it is not reset on each pass.
        Dim attempt As Short = 0

retry:
        ' Everything under this Try is rerun on retry, including rebuilding paymentText and
        ' creating a new connection.
        Try

            Dim table As DataTable
            Dim paymentText As String = ""
            Dim index As Integer
            ' Flattens the payments into one string. Each payment is written as TypeID, Amount,
            ' RRN and AccountID joined by resource string 1783, and payments are joined by
            ' resource string 1862. Two payments give four fields, the 1862 separator, then four
            ' more fields. An empty array gives "". A Nothing array throws here and goes through
            ' the retry path.
            For index = 0 To payments.Length - 1
                If index > 0 Then
                    paymentText &= ResourceStrings.ReadString(1862)
                End If
                paymentText &= payments(index).TypeID
                paymentText &= ResourceStrings.ReadString(1783) & payments(index).Amount
                paymentText &= ResourceStrings.ReadString(1783) & payments(index).RRN
                paymentText &= ResourceStrings.ReadString(1783) & payments(index).AccountID
            Next

            table = New DataTable
            Using connection As New SqlConnection(ConnectionString)
                Dim command As New SqlCommand
                command.Connection = connection
                Dim adapter As New SqlDataAdapter(command)

                ' An open failure is handled separately from the outer catch, so it returns at
                ' once without retrying.
                Try
                    connection.Open()
                Catch openError As Exception
                    ' The exception is tagged with a resource-string source before it is logged,
                    ' which lets the log tell open failures apart from execution failures.
                    openError.Source = ResourceStrings.ReadString(1865)
                    LogException(openError)

                    SharedHelpers.IsSaved = False
                    ErrorTitle = ResourceStrings.ReadString(1)
                    ErrorMessage = ResourceStrings.ReadString(1886)

                    DialogStyle = MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading

                    Return Nothing
                End Try

                ' This is set as soon as the connection opens, before the procedure runs, so an
                ' exception thrown later by Fill leaves it True.
                SharedHelpers.IsSaved = True

                command.CommandType = CommandType.StoredProcedure
                command.Parameters.Clear()

                command.Parameters.Add(ResourceStrings.ReadString(1929), SqlDbType.UniqueIdentifier)
                command.Parameters(ResourceStrings.ReadString(1929)).Value = requestId

                command.Parameters.Add(ResourceStrings.ReadString(1946), SqlDbType.VarChar)
                command.Parameters(ResourceStrings.ReadString(1946)).Value = accountCode

                command.Parameters.Add(ResourceStrings.ReadString(1961), SqlDbType.VarChar)
                command.Parameters(ResourceStrings.ReadString(1961)).Value = branchCode

                command.Parameters.Add(ResourceStrings.ReadString(1984), SqlDbType.VarChar)
                command.Parameters(ResourceStrings.ReadString(1984)).Value = terminalCode

                command.Parameters.Add(ResourceStrings.ReadString(1999), SqlDbType.VarChar)
                command.Parameters(ResourceStrings.ReadString(1999)).Value = deviceCode

                command.Parameters.Add(ResourceStrings.ReadString(2012), SqlDbType.NVarChar)
                ' In VB a Nothing string compares equal to "", so both Nothing and empty names,
                ' document numbers and phone numbers go to the procedure as NULL.
                command.Parameters(ResourceStrings.ReadString(2012)).Value = IIf(firstName = "", DBNull.Value, firstName)

                command.Parameters.Add(ResourceStrings.ReadString(2033), SqlDbType.NVarChar)
                command.Parameters(ResourceStrings.ReadString(2033)).Value = IIf(lastName = "", DBNull.Value, lastName)

                command.Parameters.Add(ResourceStrings.ReadString(2056), SqlDbType.VarChar)
                command.Parameters(ResourceStrings.ReadString(2056)).Value = IIf(documentNumber = "", DBNull.Value, documentNumber)

                command.Parameters.Add(ResourceStrings.ReadString(2083), SqlDbType.VarChar)
                command.Parameters(ResourceStrings.ReadString(2083)).Value = IIf(phoneNumber = "", DBNull.Value, phoneNumber)

                command.Parameters.Add(ResourceStrings.ReadString(2100), SqlDbType.Int)
                command.Parameters(ResourceStrings.ReadString(2100)).Value = statusId

                command.Parameters.Add(ResourceStrings.ReadString(2125), SqlDbType.Bit)
                command.Parameters(ResourceStrings.ReadString(2125)).Value = isActive

                command.Parameters.Add(ResourceStrings.ReadString(2142), SqlDbType.Int)
                command.Parameters(ResourceStrings.ReadString(2142)).Value = typeId

                command.Parameters.Add(ResourceStrings.ReadString(2167), SqlDbType.Int)
                command.Parameters(ResourceStrings.ReadString(2167)).Value = sourceId

                command.Parameters.Add(ResourceStrings.ReadString(2180), SqlDbType.NVarChar)
                ' Each lineItem field is sent as NULL when lineItem itself is Nothing or when that
                ' field is Nothing. Otherwise the field's value is used.
                If lineItem Is Nothing OrElse lineItem.Unit Is Nothing Then
                    command.Parameters(ResourceStrings.ReadString(2180)).Value = DBNull.Value
                Else
                    command.Parameters(ResourceStrings.ReadString(2180)).Value = lineItem.Unit
                End If

                command.Parameters.Add(ResourceStrings.ReadString(2197), SqlDbType.VarChar)
                If lineItem Is Nothing OrElse lineItem.ItemCode Is Nothing Then
                    command.Parameters(ResourceStrings.ReadString(2197)).Value = DBNull.Value
                Else
                    command.Parameters(ResourceStrings.ReadString(2197)).Value = lineItem.ItemCode
                End If

                command.Parameters.Add(ResourceStrings.ReadString(2212), SqlDbType.NVarChar)
                If lineItem Is Nothing OrElse lineItem.Description Is Nothing Then
                    command.Parameters(ResourceStrings.ReadString(2212)).Value = DBNull.Value
                Else
                    command.Parameters(ResourceStrings.ReadString(2212)).Value = lineItem.Description
                End If

                command.Parameters.Add(ResourceStrings.ReadString(2239), SqlDbType.Int)
                ' A groupId of 0 means no group and is sent as NULL. The same zero-to-NULL rule is
                ' applied below to Rank, regionId, parentId, operatorId, orderId and batchId.
                If groupId = 0 Then
                    command.Parameters(ResourceStrings.ReadString(2239)).Value = DBNull.Value
                Else
                    command.Parameters(ResourceStrings.ReadString(2239)).Value = groupId
                End If

                command.Parameters.Add(ResourceStrings.ReadString(2258), SqlDbType.Int)
                If lineItem Is Nothing OrElse lineItem.Rank = 0 Then
                    command.Parameters(ResourceStrings.ReadString(2258)).Value = DBNull.Value
                Else
                    command.Parameters(ResourceStrings.ReadString(2258)).Value = lineItem.Rank
                End If

                command.Parameters.Add(ResourceStrings.ReadString(2285), SqlDbType.Int)
                command.Parameters(ResourceStrings.ReadString(2285)).Value = categoryId

                command.Parameters.Add(ResourceStrings.ReadString(2306), SqlDbType.BigInt)
                command.Parameters(ResourceStrings.ReadString(2306)).Value = barcode

                command.Parameters.Add(ResourceStrings.ReadString(2325), SqlDbType.Int)
                command.Parameters(ResourceStrings.ReadString(2325)).Value = quantity

                command.Parameters.Add(ResourceStrings.ReadString(2356), SqlDbType.Int)
                command.Parameters(ResourceStrings.ReadString(2356)).Value = userId

                command.Parameters.Add(ResourceStrings.ReadString(2379), SqlDbType.Int)
                command.Parameters(ResourceStrings.ReadString(2379)).Value = IIf(regionId = 0, DBNull.Value, regionId)

                command.Parameters.Add(ResourceStrings.ReadString(2404), SqlDbType.Int)
                ' This value comes from the module-level Options and not from an argument.
                command.Parameters(ResourceStrings.ReadString(2404)).Value = Options.Rotation

                ' The date parameter is fixed at CHAR(10).
                command.Parameters.Add(ResourceStrings.ReadString(2421), SqlDbType.Char, 10)
                ' The date is sent only if something is left after every occurrence of resource
                ' string 2442 is removed. Nothing, "" or text made only of that string becomes
                ' NULL.
                If dateText IsNot Nothing AndAlso dateText.Replace(ResourceStrings.ReadString(2442), "") <> "" Then
                    command.Parameters(ResourceStrings.ReadString(2421)).Value = dateText
                Else
                    command.Parameters(ResourceStrings.ReadString(2421)).Value = DBNull.Value
                End If

                command.Parameters.Add(ResourceStrings.ReadString(2445), SqlDbType.VarChar)
                ' This is the delimited payments string built before the connection was opened.
                command.Parameters(ResourceStrings.ReadString(2445)).Value = paymentText

                command.Parameters.Add(ResourceStrings.ReadString(2464), SqlDbType.Int)
                command.Parameters(ResourceStrings.ReadString(2464)).Value = currencyId

                command.Parameters.Add(ResourceStrings.ReadString(2489), SqlDbType.Int)
                If parentId = 0 Then
                    command.Parameters(ResourceStrings.ReadString(2489)).Value = DBNull.Value
                Else
                    command.Parameters(ResourceStrings.ReadString(2489)).Value = parentId
                End If

                command.Parameters.Add(ResourceStrings.ReadString(2510), SqlDbType.VarChar)
                ' Unlike the name fields, comment, externalId and description are set to NULL only
                ' when they are Nothing, so an empty string is passed through as an empty value.
                command.Parameters(ResourceStrings.ReadString(2510)).Value = IIf(comment Is Nothing, DBNull.Value, comment)

                command.Parameters.Add(ResourceStrings.ReadString(2529), SqlDbType.BigInt)
                command.Parameters(ResourceStrings.ReadString(2529)).Value = transactionNumber

                command.Parameters.Add(ResourceStrings.ReadString(2538), SqlDbType.VarChar)
                command.Parameters(ResourceStrings.ReadString(2538)).Value = IIf(externalId Is Nothing, DBNull.Value, externalId)

                command.Parameters.Add(ResourceStrings.ReadString(2551), SqlDbType.Int)
                command.Parameters(ResourceStrings.ReadString(2551)).Value = IIf(operatorId = 0, DBNull.Value, operatorId)

                command.Parameters.Add(ResourceStrings.ReadString(2578), SqlDbType.BigInt)
                command.Parameters(ResourceStrings.ReadString(2578)).Value = IIf(orderId = 0, DBNull.Value, orderId)

                command.Parameters.Add(ResourceStrings.ReadString(2607), SqlDbType.NVarChar)
                command.Parameters(ResourceStrings.ReadString(2607)).Value = IIf(description Is Nothing, DBNull.Value, description)

                command.Parameters.Add(ResourceStrings.ReadString(2632), SqlDbType.Bit)
                ' Taken from the global feature flags rather than from the caller.
                command.Parameters(ResourceStrings.ReadString(2632)).Value = SharedHelpers.Features.[ReadOnly]

                command.Parameters.Add(ResourceStrings.ReadString(2663), SqlDbType.Bit)
                command.Parameters(ResourceStrings.ReadString(2663)).Value = isRefund

                command.Parameters.Add(ResourceStrings.ReadString(2682), SqlDbType.Int)
                command.Parameters(ResourceStrings.ReadString(2682)).Value = IIf(batchId = 0, DBNull.Value, batchId)

                command.Parameters.Add(ResourceStrings.ReadString(2701), SqlDbType.Int)
                ' These last two parameters are always given fixed values, NULL and 0, whatever
                ' the arguments.
                command.Parameters(ResourceStrings.ReadString(2701)).Value = DBNull.Value

                command.Parameters.Add(ResourceStrings.ReadString(2726), SqlDbType.Int)
                command.Parameters(ResourceStrings.ReadString(2726)).Value = 0

                ' The same resource string is the procedure name and, in the outer catch, the
                ' exception source.
                command.CommandText = ResourceStrings.ReadString(2747)
                ' Fill runs the stored procedure through the adapter and loads its first result
                ' set into the table. The adapter opens nothing itself because the connection is
                ' already open.
                Dim rowCount As Integer = adapter.Fill(table)

                connection.Close()
            End Using

            Return table
        Catch ex As Exception
            ' attempt becomes 1 after the first failure, and the jump repeats while it is below
            ' 10. The tenth failure therefore falls through, so at most ten passes are made in
            ' total.
            attempt += 1
            If attempt < 10 Then GoTo retry
            ' Only the final failure is logged; earlier failed attempts are retried without being
            ' recorded.
            ex.Source = ResourceStrings.ReadString(2747)
            LogException(ex)
            Return Nothing
        End Try
    End Function

End Module
End Namespace
