' Right-aligns the text of chosen columns in two grids on the warehousing form by taking over
' their cell painting. Each handler runs for every cell paint and checks whether the cell is a
' data cell in one of its target columns. If so, it paints the background, draws the formatted
' value flush right in the cell's own font and color, and marks the paint as handled.
Imports System.Data.SqlClient
Imports LanviRa
Imports SergeUtils
Imports CalraRel

Namespace RenreNo
Partial Public Class MenuWarehousing
    Inherits System.Windows.Forms.Form

    Private Sub DGV_Inventory_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles DGV_Inventory.CellPainting
        'Align Right
        If DGV_Inventory.Columns(QuantityCol_.Name) IsNot Nothing AndAlso (e.ColumnIndex = DGV_Inventory.Columns(QuantityCol_.Name).Index AndAlso e.RowIndex >= 0) Then

            ' Passing True also paints the selection background, so selected cells still look
            ' selected.
            e.PaintBackground(e.CellBounds, True)

            TextRenderer.DrawText(e.Graphics, e.FormattedValue.ToString(),
                                  e.CellStyle.Font, e.CellBounds, e.CellStyle.ForeColor,
                                  TextFormatFlags.Right)

            ' Setting Handled stops the grid from drawing its default content over this text.
            e.Handled = True
        ElseIf DGV_Inventory.Columns(Col_ShelfCode.Name) IsNot Nothing AndAlso (e.ColumnIndex = DGV_Inventory.Columns(Col_ShelfCode.Name).Index AndAlso e.RowIndex >= 0) Then

            e.PaintBackground(e.CellBounds, True)

            TextRenderer.DrawText(e.Graphics, e.FormattedValue.ToString(),
                                  e.CellStyle.Font, e.CellBounds, e.CellStyle.ForeColor,
                                  TextFormatFlags.Right)

            e.Handled = True
        End If
    End Sub
    ''' <summary>
    ''' This applies the same right-aligned drawing to the quantity and store columns of the
    ''' receive-goods grid.
    ''' </summary>
    Private Sub DGVRecieveGood_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles DGVRecieveGood.CellPainting
        If DGVRecieveGood.Columns(QuantityCol.Name) IsNot Nothing Then
            If e.ColumnIndex = DGVRecieveGood.Columns(QuantityCol.Name).Index AndAlso e.RowIndex >= 0 Then
                e.PaintBackground(e.CellBounds, True)

                TextRenderer.DrawText(e.Graphics, e.FormattedValue.ToString(),
                                      e.CellStyle.Font, e.CellBounds, e.CellStyle.ForeColor,
                                      TextFormatFlags.Right)

                e.Handled = True
            End If
        End If
        If DGVRecieveGood.Columns(StoreCol.Name) IsNot Nothing Then
            If e.ColumnIndex = DGVRecieveGood.Columns(StoreCol.Name).Index AndAlso e.RowIndex >= 0 Then
                e.PaintBackground(e.CellBounds, True)

                TextRenderer.DrawText(e.Graphics, e.FormattedValue.ToString(),
                                      e.CellStyle.Font, e.CellBounds, e.CellStyle.ForeColor,
                                      TextFormatFlags.Right)

                e.Handled = True
            End If
        End If
    End Sub

End Class
End Namespace
