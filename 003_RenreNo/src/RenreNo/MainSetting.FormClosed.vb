' Custom-paints data cells of the DGVPrinter grid's printer IP column so their text is drawn
' right-to-left, leaving headers and other columns to default painting.
Namespace RenreNo
Partial Public Class MainSetting
    Inherits System.Windows.Forms.Form

    Private Sub MainSetting_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub DGVPrinter_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
        If e.ColumnIndex = DGVPrinter.Columns(PrinterIPCol.Name).Index Then
            ' The header row has index -1 and keeps default painting.
            If Not e.RowIndex < 0 Then
                e.PaintBackground(e.CellBounds, True)
                TextRenderer.DrawText(e.Graphics, e.FormattedValue.ToString, e.CellStyle.Font, e.CellBounds, e.CellStyle.ForeColor, TextFormatFlags.RightToLeft)
                ' Marking the event handled stops the grid from painting the text a second time.
                e.Handled = True
            End If
        End If
    End Sub
End Class
End Namespace
