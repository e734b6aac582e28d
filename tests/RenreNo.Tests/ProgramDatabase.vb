Imports System.Data.SqlClient

''' <summary>
''' The tests' own reads and writes on the program's database, through the program's setting
''' (My.Settings.ConnectionString) and the SQL Server stand-in; the values are @p0, @p1, ... in order.
''' </summary>
Public Module ProgramDatabase
    Private Function Command(ByVal cn As SqlConnection, ByVal sql As String, ByVal values As Object()) As SqlCommand
        Dim cmd As New SqlCommand(sql, cn)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
        Return cmd
    End Function

    ''' <summary>Runs the batch; returns the first column of its first row.</summary>
    Public Function Scalar(ByVal sql As String, ParamArray values As Object()) As Object
        Using cn As New SqlConnection(Global.My.MySettings.Default.ConnectionString)
            cn.Open()
            Return Command(cn, sql, values).ExecuteScalar()
        End Using
    End Function

    ''' <summary>Runs the batch; returns the rows it reads.</summary>
    Public Function ReadTable(ByVal sql As String, ParamArray values As Object()) As DataTable
        Using cn As New SqlConnection(Global.My.MySettings.Default.ConnectionString), adapter As New SqlDataAdapter(Command(cn, sql, values))
            Dim table As New DataTable
            adapter.Fill(table)
            Return table
        End Using
    End Function
End Module
