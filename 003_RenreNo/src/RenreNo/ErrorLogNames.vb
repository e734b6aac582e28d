Namespace RenreNo
    ''' <summary>
    ''' The program's error log (CurrentLogger.LogException: write the failure, and show it when asked)
    ''' under the other names the screens call it by.
    ''' </summary>
    Public Module ErrorLogNames
        Public Sub ProjectErrorSave(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub CatchError(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub AddLog(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub ErrHandle(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub ErrHandler(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub ErrorHandler(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub ErrorHandling(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub ExceptionHandle(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub ExceptionHandler(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub ExceptionHandling(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub HandleError(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub NewError(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub RecordUnexpectedError(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub RunExeptionMsg(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub SaveVBExceptions(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub SendError(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub ShowErrors(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub ShowExclamationException(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub ValtetecMessageBox(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub WriteError(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub WriteLog(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub WriteToErrorLogCr(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub WriteToErrorLogFile(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub MsgError(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub MSG_OK_Data(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
        Public Sub ErrorDialog(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
    End Module

    ''' <summary>The log as ErrHand.WriteErr.</summary>
    Public Module ErrHand
        Public Sub WriteErr(ByVal ex As Exception, Optional ByVal showMessage As Boolean = False)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
    End Module

    ' NM.Log also takes a failure (SelectCourier logs through it).
    Partial Public Module NM
        Public Sub Log(ByVal ex As Exception, ByVal showMessage As Boolean)
            CurrentLogger.LogException(ex, showMessage)
        End Sub
    End Module
End Namespace
