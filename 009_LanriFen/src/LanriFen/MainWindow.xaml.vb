' Clears the shared RecordVal flag and disposes ReadCode when the window closes, logging any
' exception instead of letting it leave the handler.
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports InitQueries
Imports ServiceReference1
Imports System.Printing
Imports System.ComponentModel
Imports System.Windows.Threading

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    Public Shared RecordVal As Boolean

    Private Sub MainWindow_Closing(sender As Object, e As CancelEventArgs)

        Try
            RecordVal = False
            ' ReadCode may never have been created, so it is disposed only when set.
            If ReadCode IsNot Nothing Then
                ReadCode.Dispose()
            End If
        Catch W As Exception
            ' Overwriting Source marks the logged error as coming from this closing handler.
            W.Source = "Closing evt"
            KioskModule.LogError(W, False)
        End Try


    End Sub

End Class
End Namespace
