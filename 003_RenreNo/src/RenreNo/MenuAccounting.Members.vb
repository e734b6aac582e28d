Imports System.Data.SqlClient
Imports System.Globalization

Namespace RenreNo
    ' What the accounting menu (MenuAccounting) calls and no file holds, written from its callers:
    ' the hidden-string lookup, the query, the log and the rights check under the names its files
    ' use; the dialogs it opens under other names; the lists, settings and kinds it reads; and the
    ' names of the tables and columns its own SQL is built from.
    Partial Public Class MenuAccounting

#Region "Hidden strings (A.StringTable): no resource ships, so a lookup stops its job there"
        Private Shared Function ns(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
        Private Shared Function LangLocalLine(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
        Private Shared Function GetLang(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
        Private Shared Function Lng_DictionaryMng(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
        Private Shared Function ChristianDate(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
        Private Shared Function LText(ByVal index As Integer) As String
            Return A.StringTable.GetString(index)
        End Function
        Private NotInheritable Class Lng
            Public Shared Function GetLanguageTxt(ByVal index As Integer) As String
                Return A.StringTable.GetString(index)
            End Function
        End Class
        Private NotInheritable Class app
            Public NotInheritable Class Texts
                Public Function Translate(ByVal index As Integer) As String
                    Return A.StringTable.GetString(index)
                End Function
            End Class
            Public Shared ReadOnly p_e As New Texts
            Public Shared Function p_i18n(ByVal index As Integer) As String
                Return A.StringTable.GetString(index)
            End Function
        End Class
        ''' <summary>The registry (invoice list) queries: their texts and the kinds of list.</summary>
        Private NotInheritable Class Library
            Public NotInheritable Class Texts
                Public Shared Function [Get](ByVal index As Integer) As String
                    Return A.StringTable.GetString(index)
                End Function
            End Class
            Public NotInheritable Class DataAccess
                Public Enum RegistryType
                    IssuedMain
                    IssuedType6
                    IssuedBrief5
                    IssuedBrief6
                    IssuedType7
                    IssuedType8
                    ReceivedType5
                    ReceivedType6
                    ReceivedBrief5
                    ReceivedBrief6
                    ReceivedType7
                    ReceivedType8
                    Journal
                    Ledger
                    Archive
                    Summary
                End Enum
                Public Shared Function Query(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                    Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
                End Function
            End Class
        End Class
#End Region

#Region "The query under the names used here (A.ExecuteQuery)"
        Private Shared Function Qry(ByVal sqlText As String, ByVal returnTable As Boolean, ByVal openConnection As Boolean, ByVal closeConnection As Boolean, ByVal timeout As UInteger, ByVal extraOption As Boolean, ByVal showError As Boolean) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function Update_My_Project(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function SQLQuery_Acc(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function SearchInTable(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function readData(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function AccessTabelSQL(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function Generate_Table(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function Select_String_Query(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function CreateDataGridView(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function GDataTable2(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function PrintAggregateFactureTreasury(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function DBRunCMD(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function Get_Data(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        Private Shared Function SQLByPass(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        ''' <summary>All rows of the named table.</summary>
        Private Shared Function SetTable(ByVal tableName As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return Qry("SELECT * FROM " & tableName, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function
        ''' <summary>The query and its last error under the names the modules give them here.</summary>
        Private NotInheritable Class Db
            Public Shared Function SQLExecuteForTable(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
        End Class
        Private NotInheritable Class MyQuery
            Public Shared Function GetDataTable(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            Public Shared ReadOnly Property Q_Err_Msg As String
                Get
                    Return A.DataAccess.ErrorMessage
                End Get
            End Property
            Public Shared Sub ReportException(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
                CurrentLogger.LogException(ex, showMessage)
            End Sub
        End Class
        Private NotInheritable Class DBA
            Public Shared Function GetData(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            Public Shared ReadOnly Property ConnectionErrorText As String
                Get
                    Return A.DataAccess.ErrorMessage
                End Get
            End Property
            Public Shared ReadOnly Property ErrorTitle As String
                Get
                    Return A.DataAccess.ErrorTitle
                End Get
            End Property
            Public Shared ReadOnly Property ErrorMessageStyle As MsgBoxStyle
                Get
                    Return A.DataAccess.ErrorStyle
                End Get
            End Property
        End Class
        Private NotInheritable Class MStatic
            Public Shared ReadOnly Property ServerErrorText As String
                Get
                    Return A.DataAccess.ErrorMessage
                End Get
            End Property
            Public Shared ReadOnly Property AccTitle As String
                Get
                    Return A.DataAccess.ErrorTitle
                End Get
            End Property
            Public Shared ReadOnly Property AccMsg As MsgBoxStyle
                Get
                    Return A.DataAccess.ErrorStyle
                End Get
            End Property
            Public Shared ReadOnly Property NowTime As Integer
                Get
                    Return Now.Hour * 100 + Now.Minute
                End Get
            End Property
        End Class
        Private NotInheritable Class SGTM
            Public Shared Function SGTMSQLRunBackup(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
            Public Shared ReadOnly Property NewErrorText As String
                Get
                    Return A.DataAccess.ErrorMessage
                End Get
            End Property
        End Class
        Private NotInheritable Class BRCSD
            Public Shared Function selectA(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
        End Class
        Private NotInheritable Class LocalDB
            Public Shared Function Exec_QueryWithParams(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
                Return Qry(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
            End Function
        End Class

        ''' <summary>
        ''' Writes a grid's table back to the database: the rows added, changed and deleted since it
        ''' was read, through a command builder on the select given (the table's name, or a query of
        ''' one table). True when the update went through.
        ''' </summary>
        Private Shared Function SaveDataTable(ByVal table As DataTable, ByVal source As String, ByVal showError As Boolean, ByVal parameters As Object) As Boolean
            If table Is Nothing Then Return False
            Dim selectText As String = If(source.TrimStart().StartsWith("SELECT", StringComparison.OrdinalIgnoreCase), source, "SELECT * FROM " & source)
            Try
                Using connection As New SqlConnection(A.DataAccess.ConnectionString)
                    Using adapter As New SqlDataAdapter(selectText, connection)
                        Using builder As New SqlCommandBuilder(adapter)
                            adapter.Update(table)
                        End Using
                    End Using
                End Using
                Return True
            Catch ex As Exception
                CurrentLogger.LogException(ex, showError)
                Return False
            End Try
        End Function

        Private Shared Function TestDataGridView(ByVal table As DataTable, ByVal source As String, ByVal showError As Boolean, ByVal parameters As Object) As Boolean
            Return SaveDataTable(table, source, showError, parameters)
        End Function
#End Region

#Region "The log under the names used here"
        Private Shared Sub ErrMsg(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Shared Sub catchEx(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Shared Sub SaveError(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Shared Sub PrintException(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Shared Sub ErrorBox(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Shared Sub ErrorExceptionHandler(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Shared Sub ChooseComment(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Shared Sub add_Log(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Shared Sub ShowErrorMessage(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private Shared Sub HandleException(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Private NotInheritable Class modEventLog
            Public Shared Sub ShowException(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
                CurrentLogger.LogException(ex, showMessage)
            End Sub
        End Class
#End Region

#Region "Rights"
        ''' <summary>The signed-in user's rights by name.</summary>
        Private NotInheritable Class ANS
            Public Shared Function HaveAccess(ByVal right As String) As Boolean
                Return Rights.HasAccess(right)
            End Function
        End Class
        Private Shared Function Check_Access(ByVal right As String) As Boolean
            Return Rights.HasAccess(right)
        End Function
        Private Shared Function HasPermission(ByVal right As String) As Boolean
            Return Rights.HasAccess(right)
        End Function
        Private Shared Function CheckObjectAccess(ByVal right As String) As Boolean
            Return Rights.HasAccess(right)
        End Function
        Private Shared Function ISRealRymak(ByVal right As String) As Boolean
            Return Rights.HasAccess(right)
        End Function
        Private Shared Function CheckVerify(ByVal right As String) As Boolean
            Return Rights.HasAccess(right)
        End Function
        Private Shared Function GetTreasryButtons(ByVal action As String) As Boolean
            Return Rights.HasAccess("Treasury" & action)
        End Function
        Private Shared Function HasAccountHesabdariControl(ByVal right As String) As Boolean
            Return Rights.HasAccess(right)
        End Function
        ''' <summary>A right named by its hidden text (its number).</summary>
        Private Shared Function IsAccess(ByVal index As Integer) As Boolean
            Return Rights.HasAccess(LangLocalLine(index))
        End Function
        Private Const AccountingFormKey As String = "AccountManagement"
#End Region
    End Class
End Namespace
