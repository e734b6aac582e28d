Imports System.Data.SqlClient

Namespace A
Partial Module utilityDB
    ''' <summary>
    ''' Connection string that every function in this module passes to a new SqlConnection, so it
    ''' must be set before any of them is called.
    ''' </summary>
    Public stringConnection As String
    ''' <summary>
    ''' These three fields are written only when one of the five table getters fails to open its
    ''' connection, so a caller can show the message box after receiving Nothing.
    ''' </summary>
    Public errorTitle As String
    Public errorMessage As String
    Public errorButton As MsgBoxStyle

    ''' <summary>
    ''' Builds the query from reff fragments with the caller's _where text spliced in as-is, then
    ''' returns a DataTable whose par column is rewritten as formatted text. It returns Nothing on
    ''' any failure; with no As clause the result is typed Object.
    ''' </summary>
    Public Function getTahunAnggaranSummary(Optional ByVal _where As String = "")
        Try
            Dim result As New DataTable
            Dim par As String
            Using cn As New SqlConnection(stringConnection)
                Dim cmd As New SqlCommand
                cmd.Connection = cn
                cmd.CommandType = CommandType.Text
                Dim da As New SqlDataAdapter(cmd)
                ' The open is wrapped in its own Try so a network failure is told apart from later
                ' query or formatting errors: it reports with False instead of True and fills the
                ' error fields.
                Try
                    cn.Open()
                Catch ex As Exception
                    ex.Source = reff.error1
                    catchHandler(ex, False)
                    isConnectionAvailable = False
                    errorTitle = reff.invalidNetwork
                    errorMessage = reff.invalidNetworkMessage
                    errorButton = MsgBoxStyle.DefaultButton1 Or MsgBoxStyle.Critical
                    Return Nothing
                End Try

                ' Reset on every successful open, so the flag reflects the most recent attempt by
                ' any of these getters.
                isConnectionAvailable = True
                Dim title As String = reff.Title
                Dim menuId As String = reff.menuId
                Dim mc As String = reff.mc
                par = reff.par

                ' Fragment order matters: the select list, then reff.sqlSummary, then _where, then
                ' menuId and the closing fragment, so _where must be text that fits between those
                ' pieces.
                cmd.CommandText = "SELECT " & mc & ", " & title & reff.sqlSummary & _where & menuId & reff.sqlSummaryEnd
                result = New DataTable
                Dim xrow As Integer = da.Fill(result)
                cn.Close()
            End Using

            ' Clone copies only the schema, so the par column's type can be switched to String
            ' while the copy still has no rows; this cannot be done on the filled table.
            Dim clone As DataTable = result.Clone
            clone.Columns(par).DataType = GetType(String)
            Dim xi As Integer = 0
            ' ImportRow appends at the end, so xi always points at the row just imported and its
            ' par cell can be overwritten.
            For Each dr As DataRow In result.Rows
                ' The value is converted to Integer implicitly; a DBNull or non-numeric value
                ' throws here and ends in the outer Catch, which returns Nothing.
                Dim nilaiInt As Integer = dr(par)
                clone.ImportRow(dr)
                ' Splits the integer into hundreds and a two-digit remainder; 12345 gives "123" &
                ' reff.comma & "45" because 45 + 100 = 145 and Substring(1) drops the leading 1,
                ' and 7 gives "0" & reff.comma & "07".
                clone.Rows(xi)(par) = Math.Floor(nilaiInt / 100) & reff.comma & (nilaiInt Mod 100 + 100).ToString.Substring(1)
                xi += 1
            Next
            Return clone
        Catch ex As Exception
            ex.Source = reff.error1b
            catchHandler(ex, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same flow as getTahunAnggaranSummary but with the detail fragments of reff and its own error
    ''' sources.
    ''' </summary>
    Public Function getTahunAnggaranDetail(Optional ByVal _where As String = "")
        Try
            Dim result As New DataTable
            Dim par As String
            Using cn As New SqlConnection(stringConnection)
                Dim cmd As New SqlCommand
                cmd.Connection = cn
                cmd.CommandType = CommandType.Text
                Dim da As New SqlDataAdapter(cmd)
                Try
                    cn.Open()
                Catch ex As Exception
                    ex.Source = reff.error1c
                    catchHandler(ex, False)
                    isConnectionAvailable = False
                    errorTitle = reff.invalidNetwork
                    errorMessage = reff.invalidNetworkMessage
                    errorButton = MsgBoxStyle.DefaultButton1 Or MsgBoxStyle.Critical
                    Return Nothing
                End Try

                isConnectionAvailable = True
                Dim title As String = reff.titleDetail
                Dim menuId As String = reff.menuIdDetail
                Dim mc As String = reff.mcDetail
                par = reff.parDetail

                ' The layout matches the summary query; only the reff fragments differ, and _where
                ' again sits just before menuId.
                cmd.CommandText = "SELECT " & mc & ", " & title & reff.sqlDetail & _where & menuId & reff.sqlDetailEnd
                result = New DataTable
                Dim xrow As Integer = da.Fill(result)
                cn.Close()
            End Using

            Dim clone As DataTable = result.Clone
            clone.Columns(par).DataType = GetType(String)
            Dim xi As Integer = 0
            For Each dr As DataRow In result.Rows
                Dim nilaiInt As Integer = dr(par)
                clone.ImportRow(dr)
                clone.Rows(xi)(par) = Math.Floor(nilaiInt / 100) & reff.comma & (nilaiInt Mod 100 + 100).ToString.Substring(1)
                xi += 1
            Next
            Return clone
        Catch ex As Exception
            ex.Source = reff.error1d
            catchHandler(ex, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same fetch-and-format flow, but the query starts from a fixed fragment and mc is built by
    ''' prefixing the title.
    ''' </summary>
    Public Function getTahunAnggaranMonitoring(Optional ByVal _where As String = "")
        Try
            Dim result As New DataTable
            Dim par As String
            Using cn As New SqlConnection(stringConnection)
                Dim cmd As New SqlCommand
                cmd.Connection = cn
                cmd.CommandType = CommandType.Text
                Dim da As New SqlDataAdapter(cmd)
                Try
                    cn.Open()
                Catch ex As Exception
                    ex.Source = reff.error1e
                    catchHandler(ex, False)
                    isConnectionAvailable = False
                    errorTitle = reff.invalidNetwork
                    errorMessage = reff.invalidNetworkMessage
                    errorButton = MsgBoxStyle.DefaultButton1 Or MsgBoxStyle.Critical
                    Return Nothing
                End Try

                isConnectionAvailable = True
                Dim title As String = reff.titleMonitoring
                Dim menuId As String = reff.menuIdMonitoring
                Dim mc As String = reff.mcPrefix & title
                par = reff.parMonitoring

                ' Here _where is followed by mc, the prefixed title, rather than by menuId as in
                ' the summary and detail queries.
                cmd.CommandText = reff.sqlMonitoringStart & title & ", " & menuId & reff.sqlMonitoring & _where & mc & reff.sqlMonitoringEnd
                result = New DataTable
                Dim xrow As Integer = da.Fill(result)
                cn.Close()
            End Using

            Dim clone As DataTable = result.Clone
            clone.Columns(par).DataType = GetType(String)
            Dim xi As Integer = 0
            For Each dr As DataRow In result.Rows
                Dim nilaiInt As Integer = dr(par)
                clone.ImportRow(dr)
                clone.Rows(xi)(par) = Math.Floor(nilaiInt / 100) & reff.comma & (nilaiInt Mod 100 + 100).ToString.Substring(1)
                xi += 1
            Next
            Return clone

        Catch ex As Exception
            ex.Source = reff.error1f
            catchHandler(ex, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same flow, with no menuId or mc in the query; it uses the monitoring par column and closing
    ''' fragment and the same error source as getTahunAnggaranMonitoring.
    ''' </summary>
    Public Function getSubTahunAnggaranMonitoring(Optional ByVal _where As String = "")
        Try
            Dim result As New DataTable
            Dim par As String
            Using cn As New SqlConnection(stringConnection)
                Dim cmd As New SqlCommand
                cmd.Connection = cn
                cmd.CommandType = CommandType.Text
                Dim da As New SqlDataAdapter(cmd)
                Try
                    cn.Open()
                Catch ex As Exception
                    ex.Source = reff.error1g
                    catchHandler(ex, False)
                    isConnectionAvailable = False
                    errorTitle = reff.invalidNetwork
                    errorMessage = reff.invalidNetworkMessage
                    errorButton = MsgBoxStyle.DefaultButton1 Or MsgBoxStyle.Critical
                    Return Nothing
                End Try

                isConnectionAvailable = True
                Dim title As String = reff.titleSubMonitoring
                par = reff.parMonitoring

                ' The query is only the start fragment, title, the sub-monitoring fragment, _where
                ' and the shared monitoring end.
                cmd.CommandText = reff.sqlSubMonitoringStart & title & reff.sqlSubMonitoring & _where & reff.sqlMonitoringEnd
                result = New DataTable
                da.Fill(result)
                cn.Close()
            End Using

            Dim clone As DataTable = result.Clone
            ' Because par comes from reff.parMonitoring, the result must contain that column, or
            ' this line throws into the outer Catch.
            clone.Columns(par).DataType = GetType(String)
            Dim xi As Integer = 0
            For Each dr As DataRow In result.Rows
                Dim nilaiInt As Integer = dr(par)
                clone.ImportRow(dr)
                clone.Rows(xi)(par) = Math.Floor(nilaiInt / 100) & reff.comma & (nilaiInt Mod 100 + 100).ToString.Substring(1)
                xi += 1
            Next
            Return clone

        Catch ex As Exception
            ex.Source = reff.error1f
            catchHandler(ex, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Same flow as getTahunAnggaranMonitoring, sharing its start fragment and prefixed mc but with
    ''' the template fragments and par column.
    ''' </summary>
    Public Function getTahunAnggaranTemplateSubkeg(Optional ByVal _where As String = "")
        Try
            Dim result As New DataTable
            Dim par As String
            Using cn As New SqlConnection(stringConnection)
                Dim cmd As New SqlCommand
                cmd.Connection = cn
                cmd.CommandType = CommandType.Text
                Dim da As New SqlDataAdapter(cmd)
                Try
                    cn.Open()
                Catch ex As Exception
                    ex.Source = reff.error1i
                    catchHandler(ex, False)
                    isConnectionAvailable = False
                    errorTitle = reff.invalidNetwork
                    errorMessage = reff.invalidNetworkMessage
                    errorButton = MsgBoxStyle.DefaultButton1 Or MsgBoxStyle.Critical
                    Return Nothing
                End Try

                isConnectionAvailable = True
                Dim title As String = reff.titleTemplate
                Dim menuId As String = reff.menuIdTemplate
                Dim mc As String = reff.mcPrefix & title
                par = reff.parTemplate

                ' Built like the monitoring query, with reff.sqlTemplate and reff.sqlTemplateEnd
                ' around _where and mc.
                cmd.CommandText = reff.sqlMonitoringStart & title & ", " & menuId & reff.sqlTemplate & _where & mc & reff.sqlTemplateEnd
                result = New DataTable
                Dim xrow As Integer = da.Fill(result)
                cn.Close()
            End Using

            Dim clone As DataTable = result.Clone
            clone.Columns(par).DataType = GetType(String)
            Dim xi As Integer = 0
            For Each dr As DataRow In result.Rows
                Dim nilaiInt As Integer = dr(par)
                clone.ImportRow(dr)
                clone.Rows(xi)(par) = Math.Floor(nilaiInt / 100) & reff.comma & (nilaiInt Mod 100 + 100).ToString.Substring(1)
                xi += 1
            Next
            Return clone

        Catch ex As Exception
            ex.Source = reff.error1j
            catchHandler(ex, True)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Runs a single non-query command with the given Guid as a uniqueidentifier parameter. It
    ''' returns True when the command completes, False when the connection cannot open and Nothing
    ''' on any other exception; none of these paths touches the shared error fields or the
    ''' connection flag.
    ''' </summary>
    Public Function getHR(Guid As Guid)
        Try
            Dim result As New DataTable
            Using cn As New SqlClient.SqlConnection(stringConnection)
                Dim cmd As New SqlCommand
                cmd.Connection = cn
                cmd.CommandType = CommandType.Text
                Dim da As New SqlDataAdapter(cmd)
                Try
                    cn.Open()
                Catch ex As Exception
                    ' Unlike the table getters, a failed open here is neither logged nor recorded;
                    ' the caller only sees False.
                    Return False
                End Try
                With cmd
                    ' Clearing first keeps the named parameter from being added twice if this
                    ' command object were reused.
                    .Parameters.Clear()
                    Dim par As SqlClient.SqlParameter = .Parameters.Add(reff.guid1, SqlDbType.UniqueIdentifier)
                    .Parameters(reff.guid1).Value = Guid
                    .CommandText = reff.guid2
                End With
                ' The affected-row count is not checked, so True means only that the command ran
                ' without throwing.
                Dim xrow As Integer = cmd.ExecuteNonQuery

                Return True

            End Using
        Catch ex As Exception

            ' Any failure while running the command ends here and returns Nothing rather than
            ' False, so callers see three possible outcomes.
            Return Nothing
        End Try
    End Function

End Module
End Namespace
