Imports System.Data.SqlClient

''' <summary>
''' The SQL Server stand-in (stubs/start.sh). The service's own connection strings come from its
''' Access settings file, which Mono can't open, so the tests set them to the stand-in as the
''' settings load would, and begin behind it. The loader's state is shared: these tests run one at a
''' time.
''' </summary>
<CollectionDefinition("Database", DisableParallelization:=True)>
Public Class Database
    Public Const StandIn As String = "Data Source=127.0.0.1,14330;Initial Catalog=RenreNo;User ID=RenreNo;Password=RenreNo;"

    Public Shared Sub Execute(ByVal sql As String, ParamArray values() As Object)
        Using cn As New SqlConnection(StandIn)
            cn.Open()
            Dim cmd As New SqlCommand(sql, cn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' The lock code of a minute long past, as the lock service would have written it then.
    ''' </summary>
    Public Shared Function StaleCode() As Byte()
        Return Security.Cryptography.SHA1.Create().ComputeHash(Text.Encoding.ASCII.GetBytes("139501010000"))
    End Function
End Class
