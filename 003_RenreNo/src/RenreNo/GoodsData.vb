Imports System.Data.SqlClient

Namespace RenreNo
    ''' <summary>
    ''' What the warehousing and goods screens do under the many names their files call it
    ''' by: the program's query (A.ExecuteQuery), saving a grid's table back to the table it was read
    ''' from, the failure's message and the price unit.
    ''' </summary>
    Friend NotInheritable Class GoodsData
        ''' <summary>
        ''' The program's query: a DataTable (returnTable True, Nothing on a failure) or True/False. A
        ''' table keeps the SELECT that read it, so Save can write its rows back there.
        ''' </summary>
        Public Shared Function Query(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True, Optional ByVal parameters As SqlParameter() = Nothing) As Object
            Dim result As Object = A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError, parameters)
            If TypeOf result Is DataTable Then CType(result, DataTable).ExtendedProperties("Select") = sqlText
            Return result
        End Function

        ''' <summary>
        ''' Writes a grid's added, changed and deleted rows to the table they were read from:
        ''' tableOrSelect names that table or the SELECT that read it; empty, the SELECT that filled
        ''' the table (through a join: the join's first table). The commands come from SqlCommandBuilder,
        ''' so that table needs a key. True when
        ''' saved; a failure is logged, shown, and left in ErrorText.
        ''' </summary>
        Public Shared Function Save(ByVal table As DataTable, ByVal tableOrSelect As String) As Boolean
            If table Is Nothing Then
                DataTableSave.LastError = ""
                Return False
            End If
            If String.IsNullOrEmpty(tableOrSelect) Then tableOrSelect = CStr(table.ExtendedProperties("Select"))
            ' Rows read through a join are written to the join's first table.
            Dim joined = Text.RegularExpressions.Regex.Match(If(tableOrSelect, ""), "\bFROM\s+([\w\[\].]+)(?=.*\bJOIN\b)", Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline)
            If joined.Success Then tableOrSelect = joined.Groups(1).Value
            Return SaveDataTable(table, tableOrSelect)
        End Function

        ''' <summary>The last query's failure, its title and its message box style.</summary>
        Public Shared ReadOnly Property ErrorText As String
            Get
                Return If(A.DataAccess.ErrorMessage <> "", A.DataAccess.ErrorMessage, DataTableSave.LastError)
            End Get
        End Property

        Public Shared ReadOnly Property ErrorTitle As String
            Get
                Return A.DataAccess.ErrorTitle
            End Get
        End Property

        Public Shared ReadOnly Property ErrorStyle As MsgBoxStyle
            Get
                Return A.DataAccess.ErrorStyle
            End Get
        End Property

        ''' <summary>
        ''' Prices are kept in the database as they are typed (one unit of money): the factor the
        ''' screens multiply a typed price by to store it, and divide a stored one by to show it.
        ''' </summary>
        Public Const PriceUnit As Integer = 1

        ''' <summary>This moment as yyyyMMddHHmmss, the stamp kept with a changed picture.</summary>
        Public Shared ReadOnly Property Stamp As ULong
            Get
                Return CULng(Now.ToString("yyyyMMddHHmmss"))
            End Get
        End Property

        ''' <summary>A picture as the bytes kept in an image column (PNG), or DBNull without one.</summary>
        Public Shared Function ImageBytes(ByVal picture As Image) As Object
            If picture Is Nothing Then Return DBNull.Value
            Using stream As New IO.MemoryStream
                Using copy As New Bitmap(picture)
                    copy.Save(stream, Imaging.ImageFormat.Png)
                End Using
                Return stream.ToArray()
            End Using
        End Function

        ''' <summary>Runs an INSERT or UPDATE with its values as parameters (@p0, @p1...); True when it ran.</summary>
        Public Shared Function Execute(ByVal sqlText As String, ByVal ParamArray values As Object()) As Boolean
            Dim parameters As New List(Of SqlParameter)
            For i As Integer = 0 To values.Length - 1
                parameters.Add(New SqlParameter("@p" & i, If(values(i), DBNull.Value)))
            Next
            Return CBool(A.ExecuteQuery(sqlText, False, True, True, 30UI, False, True, parameters.ToArray()))
        End Function
    End Class
End Namespace
