Imports System.Data.SqlClient
Imports System.Reflection
Imports CalraRel.POS.Entities
Imports System
Imports SergeUtils.EasySQL

Namespace A
Partial Module ModUtils
    ''' <summary>
    ''' Read once from the application settings when the module is first used; each function here
    ''' opens its own new connection with this string.
    ''' </summary>
    Public gConString As String = My.Settings.ConnectionString
    ''' <summary>
    ''' The three message fields are filled only when a connection fails to open, and nothing shown
    ''' here resets them after a success, so a caller can read a message left from an earlier
    ''' failure.
    ''' </summary>
    Public MsgCaption As String
    Public MsgPrompt As String
    Public MsgStyle As MsgBoxStyle

    Public Function SetNumbering(ByVal FromID As Integer, ByVal NumberID As Integer) As Boolean
        Try
            Dim Conn As New SqlClient.SqlConnection(gConString)
            Using Conn
                Dim Cmd As New SqlClient.SqlCommand
                Cmd.Connection = Conn
                Dim Adp As New SqlClient.SqlDataAdapter(Cmd)
                Try
                    Conn.Open()
                Catch ex As Exception
                    ex.Source = "SetNumbering"
                    ' The open failure passes False to ShowException, while the outer handler
                    ' passes True, so the two kinds of failure are reported differently.
                    ShowException(ex, False)
                    ActivationClass.IsConnected = False
                    MsgCaption = My.Resources.MsgBox_Title_RetrieveData
                    MsgPrompt = My.Resources.Err_ConServer
                    MsgStyle = vbQuestion + vbCritical + vbMsgBoxRtlReading
                    Return False
                End Try
                ' This is set only after a successful open, so a later procedure error still
                ' leaves the server marked reachable.
                ActivationClass.IsConnected = True
                ' With StoredProcedure, CommandText is taken as the procedure name, so it may be
                ' set after the parameters, as long as it is set before execution.
                Cmd.CommandType = CommandType.StoredProcedure
                Cmd.Parameters.Clear()

                Dim prmID As SqlClient.SqlParameter = Cmd.Parameters.Add("@ID", SqlDbType.Int)
                Cmd.Parameters("@ID").Value = FromID
                Dim prmNumberID As SqlClient.SqlParameter = Cmd.Parameters.Add("@NumberID", SqlDbType.Int)
                Cmd.Parameters("@NumberID").Value = NumberID
                Cmd.CommandText = "SetNumbering"
                ' The affected-row count is kept in Result but does not change the return value.
                Dim Result As Integer = Cmd.ExecuteNonQuery()
                ' Close is explicit here, and leaving the Using block disposes the connection as
                ' well.
                Conn.Close()
            End Using
            ' True means only that the procedure ran without throwing, however many rows it
            ' changed.
            Return True
        Catch ex As Exception
            ex.Source = "SetNumbering"
            ShowException(ex, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' ActivateWithStatusIdx(Idx As Guid)
    ''' </summary>
    Public Function ActivateWithStatusIdx(ByVal Idx As Guid) As Boolean
        ' This follows the same flow as SetNumbering, with Idx sent as the uniqueidentifier @Idx.
        Try
            Dim Conn As New SqlClient.SqlConnection(gConString)
            Using Conn
                Dim Cmd As New SqlClient.SqlCommand
                Cmd.Connection = Conn
                Dim Adp As New SqlClient.SqlDataAdapter(Cmd)
                Try
                    Conn.Open()
                Catch ex As Exception
                    ' A failure to open is tagged "ActivateWithStatus", and any later failure is
                    ' tagged "ActivateWithStatusIdx", so the Source shows which stage failed.
                    ex.Source = "ActivateWithStatus"
                    ShowException(ex, False)
                    ActivationClass.IsConnected = False
                    MsgCaption = My.Resources.MsgBox_Title_RetrieveData
                    MsgPrompt = My.Resources.Err_ConServer
                    MsgStyle = vbQuestion + vbCritical + vbMsgBoxRtlReading
                    Return False
                End Try
                ActivationClass.IsConnected = True
                Cmd.CommandType = CommandType.StoredProcedure
                Cmd.Parameters.Clear()

                ' The Guid is sent as a typed uniqueidentifier rather than as text, so the server
                ' needs no string conversion.
                Dim prmIdx As SqlClient.SqlParameter = Cmd.Parameters.Add("@Idx", SqlDbType.UniqueIdentifier)
                Cmd.Parameters("@Idx").Value = Idx
                Cmd.CommandText = "ActivateWithStatusIdx"
                Dim Result As Integer = Cmd.ExecuteNonQuery()
                Conn.Close()
            End Using
            Return True
        Catch ex As Exception
            ex.Source = "ActivateWithStatusIdx"
            ShowException(ex, True)
            Return False
        End Try
    End Function
End Module
End Namespace
