Imports System.Data.SqlClient

Namespace RenreNo
    Public Module DataTableSave
        ''' <summary>
        ''' Saves the added, changed and deleted rows of a grid's table to the database table it was
        ''' read from: tableOrSelect is that table's name or the SELECT that read it. The commands
        ''' come from SqlCommandBuilder, so the SELECT's table needs a key. True when saved; on a
        ''' failure the error is logged, shown and left in LastError, and the rows keep their changes.
        ''' </summary>
        Public Function SaveDataTable(ByVal table As DataTable, ByVal tableOrSelect As String, Optional ByVal useBulkCopy As Boolean = False, Optional ByVal destinationTable As String = Nothing) As Boolean
            LastError = ""
            Try
                Dim selectText As String = If(tableOrSelect.Trim().Contains(" "), tableOrSelect, "SELECT * FROM " & tableOrSelect)
                Using connection As New SqlConnection(A.ConnectionString)
                    Using adapter As New SqlDataAdapter(selectText, connection)
                        Using builder As New SqlCommandBuilder(adapter)
                            adapter.Update(table)
                        End Using
                    End Using
                End Using
                Return True
            Catch ex As Exception
                LastError = ex.Message
                CurrentLogger.LogException(ex, True)
                Return False
            End Try
        End Function

        ''' <summary>The last save's failure (empty when it worked).</summary>
        Public LastError As String = ""
    End Module
End Namespace
