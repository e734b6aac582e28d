Option Strict Off
Imports SergeUtils
Imports CalraRel
Imports ThoughtWorks.QRCode.Codec
Imports TaxCollectData
Imports PostSaleInvoice
Imports Newtonsoft.Json
Namespace RenreNo
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form

    Private Sub MenuReport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
    End Sub

    ''' <summary>
    ''' Draws the profit column's text right-aligned in place of the grid's default painting. Other
    ''' columns, and the header row (index below 0), keep the default painting.
    ''' </summary>
    Private Sub GoodsSectionDataGrid_CellPainting(sender As DataGridView, e As DataGridViewCellPaintingEventArgs) Handles DGVReport.CellPainting
        If e.ColumnIndex >= 0 AndAlso sender.Columns(e.ColumnIndex).Name = BenefitCol_.Name AndAlso e.RowIndex >= 0 Then
            ' Passing True also paints the selection colour, so a selected row still looks
            ' selected in this column.
            e.PaintBackground(e.CellBounds, True)
            ' Uses the cell's own font and fore colour so that only the alignment differs from the
            ' neighbouring cells.
            TextRenderer.DrawText(e.Graphics, e.FormattedValue.ToString(), e.CellStyle.Font, e.CellBounds, e.CellStyle.ForeColor, TextFormatFlags.Right)
            ' Without this, the grid would go on to paint its default text over the right-aligned
            ' text.
            e.Handled = True
        End If
    End Sub
End Class
End Namespace
