Imports System.Data.SqlClient

Namespace RenreNo
    ''' <summary>
    ''' The program's one query function (A.ExecuteQuery: a DataTable when returnTable is True, else
    ''' True; Nothing or False on a failure) under the other names the screens call it by.
    ''' </summary>
    Public Module QueryNames
        Public Function LoadAnyQuery(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function ShowData(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function S_P_Select(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function TableFromSql(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function GetDataTable_MODATATABLE(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function R(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function ExcSql(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function ExecuteTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function Get_DataTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function GetData_Permit(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function SelectFromDB(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function SqlQuery(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function LoadTableToDataTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function sqlGetDateTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function dbQueryMeat(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function DoDatabaseWork(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function table_read(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function table_readMain(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function DB3Public(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function GetPLCategoryTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function GetRow(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function ShowMessage(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Function table_readOldApps(ByVal sqlText As String) As Object
            Return A.ExecuteQuery(sqlText, True)
        End Function
        ''' <summary>The rows of a table by its name.</summary>
        Public Function GetDataStructure(ByVal tableName As String, Optional ByVal returnTable As Boolean = True) As Object
            Return A.ExecuteQuery("SELECT * FROM " & tableName, returnTable)
        End Function

        ' The last query's failure (message, box style and title) under the names the screens read it by.
        Public ReadOnly Property AccessErrorEx As String
            Get
                Return A.DataAccess.ErrorMessage
            End Get
        End Property
        Public ReadOnly Property ExpMsg As String
            Get
                Return A.DataAccess.ErrorMessage
            End Get
        End Property
        Public ReadOnly Property db3Error As String
            Get
                Return A.DataAccess.ErrorMessage
            End Get
        End Property
        Public ReadOnly Property ErrorText As String
            Get
                Return A.DataAccess.ErrorMessage
            End Get
        End Property
        Public ReadOnly Property LocalDB As String
            Get
                Return A.DataAccess.ErrorMessage
            End Get
        End Property
        Public ReadOnly Property ApplicationGeneralErrorMessage As String
            Get
                Return A.DataAccess.ErrorMessage
            End Get
        End Property
        Public ReadOnly Property Verb As MsgBoxStyle
            Get
                Return A.DataAccess.ErrorStyle
            End Get
        End Property
        Public ReadOnly Property db3ErrorStyle As MsgBoxStyle
            Get
                Return A.DataAccess.ErrorStyle
            End Get
        End Property
        Public ReadOnly Property ErrMsgStyle As MsgBoxStyle
            Get
                Return A.DataAccess.ErrorStyle
            End Get
        End Property
        Public ReadOnly Property ErrorMsgStyle As MsgBoxStyle
            Get
                Return A.DataAccess.ErrorStyle
            End Get
        End Property
        Public ReadOnly Property MsgStyleCritical As MsgBoxStyle
            Get
                Return A.DataAccess.ErrorStyle
            End Get
        End Property
        Public ReadOnly Property MsgTitle As String
            Get
                Return A.DataAccess.ErrorTitle
            End Get
        End Property
        Public ReadOnly Property db3ErrorTitle As String
            Get
                Return A.DataAccess.ErrorTitle
            End Get
        End Property
        Public ReadOnly Property ErrMsgTitle As String
            Get
                Return A.DataAccess.ErrorTitle
            End Get
        End Property
        Public ReadOnly Property ApplicationGeneralError As String
            Get
                Return A.DataAccess.ErrorTitle
            End Get
        End Property
    End Module

    ''' <summary>The query as DBManager.ReadSQL, with the failure's message, style and title and the log.</summary>
    Public NotInheritable Class DBManager
        Public Shared Function ReadSQL(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Shared ReadOnly Property mydbmessage As String
            Get
                Return A.DataAccess.ErrorMessage
            End Get
        End Property
        Public Shared ReadOnly Property MessageStyle As MsgBoxStyle
            Get
                Return A.DataAccess.ErrorStyle
            End Get
        End Property
        Public Shared ReadOnly Property MessageTitle As String
            Get
                Return A.DataAccess.ErrorTitle
            End Get
        End Property
        Public Shared Sub LogException(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
    End Class

    ''' <summary>The query, the log and the screens' font as M's members.</summary>
    Partial Public Class M
        Public Shared Function ReadRecordsOf(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Public Shared Sub ShowError(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        ''' <summary>The screens' font: the system's own.</summary>
        Public Shared ReadOnly Property FontName As String
            Get
                Return SystemFonts.DefaultFont.FontFamily.Name
            End Get
        End Property
    End Class

    Public NotInheritable Class DesignUtils
        Public Shared Function SelectDataTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
    End Class

    ''' <summary>The query as ExcSQLsrv.Runsql, and the fiscal year that the stock functions take.</summary>
    Public NotInheritable Class ExcSQLsrv
        Public Shared Function Runsql(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        ''' <summary>The Persian year of the server's date (of this machine's when the server can't be read).</summary>
        Public Shared ReadOnly Property ServerYear As Integer
            Get
                Dim serverDate As Object = Fun.ServiceDate()
                Return New Globalization.PersianCalendar().GetYear(If(TypeOf serverDate Is Date, CDate(serverDate), Now))
            End Get
        End Property
        ''' <summary>The last day of a Persian year, as MMdd.</summary>
        Public Const YearEndMonthDay As Integer = 1229
    End Class
End Namespace

Namespace A
    ' The query as Db.GetTable.
    Partial Public Module Db
        Public Function GetTable(ByVal sqlText As String, Optional ByVal returnTable As Boolean = True, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
    End Module
End Namespace
