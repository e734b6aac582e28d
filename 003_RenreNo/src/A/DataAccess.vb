Imports System.Data.SqlClient

Namespace A
    ''' <summary>
    ''' The program's data access: runs SQL on its SQL Server connection. ExecuteQuery is the one
    ''' query helper that the forms call under other names (GetDataTable, DbSqlQueryMsSeL, ExTable,
    ''' TFDB...): it returns a DataTable (returnTable True) or True (returnTable False), and on a
    ''' failure Nothing or False with ErrorMessage/ErrorTitle/ErrorStyle left for the screen.
    ''' </summary>
    Public Module DataAccess
        ''' <summary>The program's SQL Server connection string; every query goes through it.</summary>
        Public ConnectionString As String = My.Settings.ConnectionString
        Public ErrorMessage As String = ""
        Public ErrorTitle As String = ""
        Public ErrorStyle As MsgBoxStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading

        Public Function ExecuteQuery(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True, Optional ByVal parameters As SqlParameter() = Nothing) As Object
            ErrorMessage = ""
            ErrorTitle = ""
            Try
                Using connection As New SqlConnection(ConnectionString)
                    Using command As New SqlCommand(sqlText, connection)
                        command.CommandType = CommandType.Text
                        command.CommandTimeout = CInt(timeout)
                        If parameters IsNot Nothing Then command.Parameters.AddRange(parameters)
                        Try
                            connection.Open()
                        Catch ex As Exception
                            ' A connection that can't be opened is left for the screen, not logged.
                            ErrorMessage = "The database server can't be reached: " & ex.Message
                            ErrorTitle = "Database"
                            If returnTable Then Return Nothing Else Return False
                        End Try
                        If Not returnTable Then
                            command.ExecuteNonQuery()
                            Return True
                        End If
                        Dim table As New DataTable
                        Using adapter As New SqlDataAdapter(command)
                            adapter.Fill(table)
                        End Using
                        Return table
                    End Using
                End Using
            Catch ex As Exception
                Global.RenreNo.CurrentLogger.LogException(ex, showError)
                If returnTable Then Return Nothing Else Return False
            End Try
        End Function
        ' ExecuteQuery under the other names the modules and screens call it by.
        Public Function GetData(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Public Function RunQuery(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Public Function GetDataTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Public Function ExecuteDataTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Public Function QueryTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Public Function getTB(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Public Function [Declare](ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        ' The program's error log (RenreNo.CurrentLogger.LogException) under the other names it is called by.
        Public Sub LogError(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            Global.RenreNo.CurrentLogger.LogException(ex, showMessage)
        End Sub

        Public Sub ShowError(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            Global.RenreNo.CurrentLogger.LogException(ex, showMessage)
        End Sub

        Public Sub ShowException(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            Global.RenreNo.CurrentLogger.LogException(ex, showMessage)
        End Sub
    End Module
End Namespace
