Namespace RenreNo
    ' What AddLedger calls and no file holds: the query under its name here, the query's last error
    ' and the chart of accounts the dialog edits (the one MenuAccounting opens it from).
    Partial Public Class AddLedger
        Private Function ExecSQL(ByVal sqlText As String, ByVal returnTable As Boolean, Optional ByVal openConnection As Boolean = True, Optional ByVal closeConnection As Boolean = True, Optional ByVal timeout As UInteger = 30, Optional ByVal extraOption As Boolean = False, Optional ByVal showError As Boolean = True) As Object
            Return A.ExecuteQuery(sqlText, returnTable, openConnection, closeConnection, timeout, extraOption, showError)
        End Function

        Private ReadOnly Property ErrString As String
            Get
                Return A.DataAccess.ErrorMessage
            End Get
        End Property

        Private ReadOnly Property AL_Table As MenuAccounting.LedgersData()
            Get
                Return My.Forms.MenuAccounting.CodingDatas
            End Get
        End Property

        ''' <summary>The dialog's keys reach the form first (Escape closes it wherever the focus is).</summary>
        Private Sub LoadDefaultSettings()
            KeyPreview = True
        End Sub
    End Class
End Namespace
