' Reports data errors from the wage grid to the user in a message box instead of letting the grid
' show its own error dialog.
Imports CalraRel

Imports TaxCollectData.Library.Http.Data.Accounting
Imports System.Runtime
Imports System.ServiceModel
Imports System.ServiceModel.Channels
Imports System.Windows.Forms.VisualStyles
Imports Microsoft.VisualBasic.FileIO
Imports Newtonsoft.Json
Imports SergeUtils
Imports TaxCollectData.Library
Imports TaxCollectData.Library.Http.Data
Imports TaxCollectData.Library.Http.Data.Accounting.Doc
Imports TaxCollectData.Library.Http.Data.Accounting.Docs
Imports TaxCollectData.Library.Http.Data.Accounting.FA
Imports TaxCollectData.Library.Http.Data.Mx
Imports TaxCollectData.Library.Http.Data.Quickbook

Namespace RenreNo
    Partial Public Class MenuPayroll
        Inherits Form

        ''' <summary>
        ''' Attaching a handler replaces the grid's default error dialog, and because
        ''' e.ThrowException is never set, the exception is not rethrown.
        ''' </summary>
        Private Sub dgvCalculPayroll_DataError(dgvDegats As DataGridView, e As DataGridViewDataErrorEventArgs) Handles DGV_Wages.DataError
            ' The text, the numeric context flags and the failing cell's value are joined with no
            ' separators.
            MsgBox(e.Exception.Message & CInt(e.Context) & dgvDegats.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
        End Sub
    End Class
End Namespace
