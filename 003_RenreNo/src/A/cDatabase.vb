Imports System.Data.SqlClient
Imports LanviRa
Imports SergeUtils


Namespace A
Partial Module cDatabase
    ''' <summary>
    ''' Read once from My.Settings when the module is first used and shared by every method here;
    ''' the voucher, bill and credit lookups append ";Connect Timeout=60" to it, and in a SqlClient
    ''' connection string the last copy of a keyword wins.
    ''' </summary>
    Public sDbConn As String = My.Settings.ConnectionString
    ''' <summary>
    ''' These three fields are set together only when a connection fails to open, so callers can
    ''' show a message box afterwards; nothing here clears them after a later success.
    ''' </summary>
    Public NoServerMsg As String
    Public MessageCaption As String
    Public MessageFlags As MsgBoxStyle
    Function GetBranchClosingBytes(ByVal YearId As Integer, ByVal RegisterNo As Integer, ByVal BranchId As Integer) As String
        Try
            Dim StatusTbl As New DataTable
            Using cn As New SqlConnection(sDbConn)
                Dim cmd As New SqlCommand
                cmd.Connection = cn
                cmd.CommandType = CommandType.Text
                ' The adapter keeps cmd as its select command, so each later change to cmd's text,
                ' type or parameters applies to the next Fill.
                Dim da As New SqlDataAdapter(cmd)
                Try
                    cn.Open()
                Catch ex As Exception
                    ex.Source = clsGen.i18n("et0012")
                    ShowError(ex, False)
                    ' IsConnected is the shared connectivity flag: false after a failed open, true
                    ' once an open succeeds.
                    ActivationClass.IsConnected = False
                    NoServerMsg = i18n("et0012")
                    MessageCaption = i18n("et0153")
                    MessageFlags = MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading
                    ' Returning inside Using still disposes the connection.
                    Return Nothing
                End Try
                ActivationClass.IsConnected = True
                cmd.CommandText = "select top 1 SystemId as ID from cSystem where BranchId=" & BranchId & " and RegisterNo=" & RegisterNo & " and YearId=" & YearId
                StatusTbl = New DataTable
                da.Fill(StatusTbl)
                If StatusTbl IsNot Nothing AndAlso StatusTbl.Rows.Count > 0 Then
                    ' The same command object is reused for the stored procedure, so its type must
                    ' switch and its parameter list must be emptied before the new parameters are
                    ' added.
                    cmd.CommandType = CommandType.StoredProcedure
                    cmd.Parameters.Clear()
                    Dim pVoucher As SqlParameter = cmd.Parameters.Add("@VoucherId", SqlDbType.UniqueIdentifier)
                    ' Item(0) is the column aliased ID; binding it as UniqueIdentifier means the
                    ' value must convert to a Guid, or the Fill throws and the outer Catch returns
                    ' Nothing.
                    cmd.Parameters("@VoucherId").Value = StatusTbl.Rows(0).Item(0)

                    Dim p As SqlParameter = cmd.Parameters.Add("@LanguageId", SqlDbType.Int)
                    ' The language is fixed at 0 here, unlike GetVoucherBytes, where the caller
                    ' chooses it.
                    cmd.Parameters("@LanguageId").Value = 0

                    ' A fresh table keeps the procedure's rows and columns from being appended to
                    ' the cSystem result.
                    StatusTbl = New DataTable
                    cmd.CommandText = "usp_GetVoucher"
                    Dim i As Integer = da.Fill(StatusTbl)
                    If StatusTbl Is Nothing OrElse StatusTbl.Rows.Count = 0 Then
                        Return i18n("et0010")
                    Else
                        Return StatusTbl.Rows(0).Item(0)
                    End If
                Else
                    ' NoData marks the case where no cSystem row matched, so callers can tell it
                    ' apart from the et0010 text, which means the procedure returned nothing.
                    Return NoData
                End If
            End Using
        Catch ex As Exception
            ' Any failure after the connection opens is labelled usp_GetVoucher, even one raised
            ' by the cSystem query.
            ex.Source = "usp_GetVoucher"
            ShowError(ex, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Runs usp_GetVoucher for a voucher and language chosen by the caller, with 60-second connect
    ''' and command timeouts. It returns the first cell of the first row, the et0010 text when no
    ''' row comes back, or Nothing on failure; of the lookups here, only this one passes True to
    ''' ShowError on a query failure.
    ''' </summary>
    Function GetVoucherBytes(ByVal VoucherId As Guid, ByVal LanguageId As Integer) As String
        Try
            Dim StatusTbl As New DataTable
            Using cn As New SqlConnection(sDbConn & ";Connect Timeout=60")
                Dim cmd As New SqlCommand
                cmd.Connection = cn
                Dim da As New SqlDataAdapter(cmd)
                Try
                    cn.Open()
                Catch ex As Exception
                    ex.Source = clsGen.i18n("et0012")
                    ShowError(ex, False)
                    ActivationClass.IsConnected = False
                    NoServerMsg = i18n("et0012")
                    MessageCaption = i18n("et0153")
                    MessageFlags = MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading
                    Return Nothing
                End Try
                ActivationClass.IsConnected = True
                cmd.CommandType = CommandType.StoredProcedure
                ' This raises the command timeout from the SqlClient default of 30 seconds to 60.
                cmd.CommandTimeout = 60
                cmd.Parameters.Clear()
                cmd.Parameters.Add("@VoucherId", SqlDbType.UniqueIdentifier)
                cmd.Parameters("@VoucherId").Value = VoucherId
                Dim p As SqlParameter = cmd.Parameters.Add("@LanguageId", SqlDbType.Int)
                cmd.Parameters("@LanguageId").Value = LanguageId
                StatusTbl = New DataTable
                cmd.CommandText = "usp_GetVoucher"
                da.Fill(StatusTbl)
                ' The table was just created, so only the row count decides between the et0010
                ' text and the first cell.
                If StatusTbl Is Nothing OrElse StatusTbl.Rows.Count = 0 Then
                    Return i18n("et0010")
                Else
                    Return StatusTbl.Rows(0).Item(0)
                End If
            End Using
        Catch ex As Exception
            ex.Source = "usp_GetVoucher"
            ShowError(ex, True)
            Return Nothing
        End Try
    End Function
    Function GetBillBytes(ByVal BillId As Guid, ByVal LanguageId As Integer) As String
        Try
            Dim StatusTbl As New DataTable
            Using cn As New SqlConnection(sDbConn & ";Connect Timeout=60")
                Dim cmd As New SqlCommand
                cmd.Connection = cn
                Dim da As New SqlDataAdapter(cmd)
                Try
                    cn.Open()
                Catch ex As Exception
                    ex.Source = clsGen.i18n("et0012")
                    ShowError(ex, False)
                    ActivationClass.IsConnected = False
                    NoServerMsg = i18n("et0012")
                    MessageCaption = i18n("et0153")
                    MessageFlags = MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading
                    Return Nothing
                End Try
                ActivationClass.IsConnected = True
                cmd.CommandType = CommandType.StoredProcedure
                cmd.CommandTimeout = 90
                cmd.Parameters.Clear()
                Dim p As SqlParameter = cmd.Parameters.Add("@BillId", SqlDbType.UniqueIdentifier)
                cmd.Parameters("@BillId").Value = BillId
                cmd.Parameters.Add("@LanguageId", SqlDbType.Int)
                cmd.Parameters("@LanguageId").Value = LanguageId
                StatusTbl = New DataTable
                cmd.CommandText = "usp_GetBill"
                Dim i As Integer = da.Fill(StatusTbl)
                If StatusTbl Is Nothing OrElse StatusTbl.Rows.Count = 0 Then
                    Return i18n("et0010")
                Else
                    Return StatusTbl.Rows(0).Item(0)
                End If
            End Using
        Catch ex As Exception
            ex.Source = "usp_GetBill"
            ShowError(ex, False)
            Return Nothing
        End Try
    End Function
    Function GetCreditBytes(ByVal BillId As Guid, ByVal LanguageId As Integer) As String
        Try
            Dim StatusTbl As New DataTable
            Using cn As New SqlConnection(sDbConn & ";Connect Timeout=60")
                Dim cmd As New SqlCommand
                cmd.Connection = cn
                Dim da As New SqlDataAdapter(cmd)
                Try
                    cn.Open()
                Catch ex As Exception
                    ex.Source = clsGen.i18n("et0012")
                    ShowError(ex, False)
                    ActivationClass.IsConnected = False
                    NoServerMsg = i18n("et0012")
                    MessageCaption = i18n("et0153")
                    MessageFlags = MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading
                    Return Nothing
                End Try
                ActivationClass.IsConnected = True
                cmd.CommandTimeout = 60
                cmd.CommandType = CommandType.StoredProcedure
                cmd.Parameters.Clear()
                Dim p As SqlParameter = cmd.Parameters.Add("@BillId", SqlDbType.UniqueIdentifier)
                cmd.Parameters("@BillId").Value = BillId
                cmd.Parameters.Add("@LanguageId", SqlDbType.Int)
                cmd.Parameters("@LanguageId").Value = LanguageId
                StatusTbl = New DataTable
                cmd.CommandText = "usp_GetCredit"
                da.Fill(StatusTbl)
                If StatusTbl Is Nothing OrElse StatusTbl.Rows.Count = 0 Then
                    Return i18n("et0010")
                Else
                    Return StatusTbl.Rows(0).Item(0)
                End If
            End Using
        Catch ex As Exception
            ex.Source = "usp_GetCredit"
            ShowError(ex, False)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Binds BranchId, RegisterNo and the byte array as Int, Int and VarBinary parameters and runs
    ''' the command as a non-query. It returns True, boxed as Object, when no exception occurs, and
    ''' Nothing otherwise, so callers must test for Nothing rather than False.
    ''' </summary>
    Function SaveBytes(ByVal Bytes As Byte(), ByVal BranchId As Integer, ByVal RegisterNo As Integer) As Object
        Try
            Using cn As New SqlConnection(sDbConn)
                Dim cmd As New SqlCommand
                cmd.Connection = cn
                Dim da As New SqlDataAdapter(cmd)
                Try
                    cn.Open()
                Catch ex As Exception
                    ex.Source = ""
                    ShowError(ex, False)
                    ActivationClass.IsConnected = False
                    NoServerMsg = i18n("et0012")
                    MessageCaption = i18n("et0153")
                    MessageFlags = MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRtlReading
                    Return Nothing
                End Try
                ActivationClass.IsConnected = True
                cmd.CommandType = CommandType.Text
                cmd.Parameters.Clear()
                cmd.Parameters.Add("", SqlDbType.Int)
                cmd.Parameters("").Value = BranchId
                cmd.Parameters.Add("", SqlDbType.Int)
                cmd.Parameters("").Value = RegisterNo
                ' With no size given, SqlClient takes the VarBinary length from the array at
                ' execution time.
                Dim p As SqlParameter = cmd.Parameters.Add("", SqlDbType.VarBinary)
                cmd.Parameters("").Value = Bytes
                cmd.CommandText = ""
                ' The affected-row count is not checked, so a statement that changes no rows still
                ' counts as success.
                Dim i As Integer = cmd.ExecuteNonQuery()
                cn.Close()
            End Using
            Return True
        Catch ex As Exception
            ex.Source = ""
            ShowError(ex, True)
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Builds query text around Condition, which is inserted verbatim and so must be a valid SQL
    ''' fragment, in one of three shapes chosen by Detailed and then AppOptions.UseAlternateQuery.
    ''' It returns the filled DataTable as Object, or Nothing after any error is shown.
    ''' </summary>
    Function GetFilteredTable(ByVal Condition As String, Optional ByVal Detailed As Boolean = False) As Object
        Try
            Dim StatusTbl As New DataTable
            Using cn As New SqlConnection(sDbConn)
                Dim cmd As New SqlCommand
                cmd.Connection = cn
                cmd.CommandType = CommandType.Text
                Dim da As New SqlDataAdapter(cmd)
                ' The flag is set before anything reaches the server, because this method never
                ' calls Open and leaves that to Fill.
                ActivationClass.IsConnected = True
                Dim FieldList As String = ""
                Dim FromPart As String = ""
                Dim TailPart As String = "" & FromPart
                ' Detailed takes precedence, so the alternate-query option only matters when
                ' Detailed is False.
                If Detailed Then
                    cmd.CommandText = "" & FromPart & "" & FieldList & "" & Condition & TailPart & ""
                ElseIf AppOptions.UseAlternateQuery Then
                    cmd.CommandText = "" & Condition & TailPart & ""
                Else
                    cmd.CommandText = "" & Condition & TailPart & ""
                End If
                StatusTbl = New DataTable
                ' Fill opens the closed connection itself and closes it again when done.
                Dim i As Integer = da.Fill(StatusTbl)
            End Using
            ' The DataTable holds its rows without the connection, so it stays usable after the
            ' Using block disposes it.
            Return StatusTbl
        Catch ex As Exception
            ex.Source = ""
            ShowError(ex, True)
            Return Nothing
        End Try
    End Function
End Module
End Namespace
