' Keeps one row of the selected-items invoice grid consistent whenever one of its cells changes.
' Editing quantity, price, discount amount, discount percent or tax cleans up the value, works out
' the other half of the discount pair, and fills in the row totals and tax. It then calls
' CalFacture(0) to update the invoice. For invoice type 2 with stock support, changing the store,
' quantity or bespoken IDs recalculates the row cost through ManagePos.GetCost. Writing a computed
' cell raises CellValueChanged again for the same row, so _IsInTDiscount keeps the discount amount
' and percent from rewriting each other without end.
Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When set, the last block of the handler recalculates the stock cost for type 2 invoices.
    ''' </summary>
    Dim _IsStockSupport As Boolean

    ''' <summary>
    ''' When False, every GetCost check is skipped and counts as passed.
    ''' </summary>
    Dim _IsStoreCostSupport As Boolean
    ''' <summary>
    ''' Raised while one discount cell is written from the other, so the nested event leaves both
    ''' discount cells alone and only recalculates the totals.
    ''' </summary>
    Private _IsInTDiscount As Boolean
    ''' <summary>
    ''' Set True while the computed cells of the row are written, and cleared before TotalPrice is
    ''' written.
    ''' </summary>
    Private _IsInGridEvent As Boolean

    Private Sub FactorDtgr_CellValueChanged(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGV_SelectedStuffs.CellValueChanged
        If (e.RowIndex > -1) Then
            If (sender.Columns(e.ColumnIndex).Name = DiscountValueCol.Name Or sender.Columns(e.ColumnIndex).Name = NumberCol.Name Or
                sender.Columns(e.ColumnIndex).Name = DiscountPerCol.Name Or sender.Columns(e.ColumnIndex).Name = TaxCol.Name Or sender.Columns(e.ColumnIndex).Name = PriceCol.Name) Then
                ' Empty or DBNull entries become 0 so the arithmetic below can run; this
                ' assignment raises the event again for the same cell.
                If (sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value OrElse sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString = "") Then
                    sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 0
                End If

                ' A quantity of zero is raised to 1, except for invoice types 14 and 15, where
                ' zero is kept.
                If sender.Columns(e.ColumnIndex).Name = NumberCol.Name AndAlso sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 0 AndAlso
                    FactoreTypeID <> 14 AndAlso FactoreTypeID <> 15 Then
                    sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = 1
                End If
                If IsNumeric(sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                    _IsInGridEvent = True
                    If Not _IsInTDiscount AndAlso sender.Columns(e.ColumnIndex).Name = DiscountValueCol.Name Then
                        _IsInTDiscount = True
                        ' A zero price would divide by zero, so the percent is set to zero
                        ' instead.
                        If sender.Rows(e.RowIndex).Cells(PriceCol.Name).Value = 0 Then
                            sender.Rows(e.RowIndex).Cells(DiscountPerCol.Name).Value = 0
                        Else
                            ' The percent is kept to ten decimal places: the ratio is scaled by
                            ' 10^12, rounded to a whole Int64, then divided by 10^10. Example: a
                            ' discount of 30 on a price of 200 gives 150000000000 / 10^10 = 15.
                            sender.Rows(e.RowIndex).Cells(DiscountPerCol.Name).Value = Convert.ToInt64(1000000000000L * sender.Rows(e.RowIndex).Cells(DiscountValueCol.Name).Value / sender.Rows(e.RowIndex).Cells(PriceCol.Name).Value) / 10000000000                   '10^10
                        End If
                        _IsInTDiscount = False
                    ElseIf Not _IsInTDiscount Then
                        ' Any other edited column (price, percent, quantity, tax) recalculates the
                        ' discount amount from the percent; for example, price 200 at 15% gives
                        ' 30.
                        _IsInTDiscount = True
                        sender.Rows(e.RowIndex).Cells(DiscountValueCol.Name).Value = sender.Rows(e.RowIndex).Cells(PriceCol.Name).Value * sender.Rows(e.RowIndex).Cells(DiscountPerCol.Name).Value / 100
                        _IsInTDiscount = False
                    End If
                    Dim tDiscPo As ULong
                    ' The per-unit discount is stored as ULong, so it is rounded to a whole
                    ' number, and price times percent must not be negative.
                    tDiscPo = sender.Rows(e.RowIndex).Cells(PriceCol.Name).Value * sender.Rows(e.RowIndex).Cells(DiscountPerCol.Name).Value / 100
                    sender.Rows(e.RowIndex).Cells(TDiscountValueCol.Name).Value = sender.Rows(e.RowIndex).Cells(NumberCol.Name).Value * tDiscPo
                    sender.Rows(e.RowIndex).Cells(TotalPriceBeforeCol.Name).Value = sender.Rows(e.RowIndex).Cells(NumberCol.Name).Value * sender.Rows(e.RowIndex).Cells(PriceCol.Name).Value
                    sender.Rows(e.RowIndex).Cells(TotalPriceAfterDiscountCol.Name).Value = sender.Rows(e.RowIndex).Cells(NumberCol.Name).Value * (sender.Rows(e.RowIndex).Cells(PriceCol.Name).Value - tDiscPo)
                    sender.Rows(e.RowIndex).Cells(TaxValueCol.Name).Value = sender.Rows(e.RowIndex).Cells(TotalPriceAfterDiscountCol.Name).Value * sender.Rows(e.RowIndex).Cells(TaxCol.Name).Value / 100
                    _IsInGridEvent = False
                    ' Example: quantity 3, price 200, 15%, tax 9 give a unit discount of 30, a
                    ' total discount of 90, 600 before discount, 510 after it, tax of 45.9 and a
                    ' total of 555.9.
                    sender.Rows(e.RowIndex).Cells(TotalPriceCol.Name).Value = sender.Rows(e.RowIndex).Cells(NumberCol.Name).Value * (sender.Rows(e.RowIndex).Cells(PriceCol.Name).Value - tDiscPo) * (1 + sender.Rows(e.RowIndex).Cells(TaxCol.Name).Value / 100)
                    ' The row totals are final at this point, so the invoice totals are
                    ' recalculated.
                    CalFacture(0)
                End If
            End If
            ' The cost is recalculated only for invoice type 2, and only when the store, quantity
            ' or bespoken column changes.
            If _IsStockSupport AndAlso FactoreTypeID = 2 AndAlso (sender.Columns(e.ColumnIndex).Name = StoreIDCol.Name Or sender.Columns(e.ColumnIndex).Name = NumberCol.Name Or sender.Columns(e.ColumnIndex).Name = BespokenIDsCol.Name) Then
                ' Without the stock-variation permission, a quantity and a positive store ID, the
                ' row cost is reset to 0.
                If AuthorizationSupport.AccessAuthorizationQuick(AuthorizationSupport.Authorizations.AccessToStockVariation) AndAlso sender.Rows(e.RowIndex).Cells(NumberCol.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value > 0 Then
                    Dim currCost As Long = 0
                    Dim errMSeg As String
                    Dim stuffIDs As New List(Of Integer)
                    Dim stuffCounts As New List(Of Integer)
                    Dim numCountr As Integer = sender.Rows(e.RowIndex).Cells(NumberCol.Name).Value
                    Dim storeIDTmp As Integer = sender.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value
                    ' The item must pass GetCost both at the invoice date and time and with 0, 0.
                    ' The store ID is passed without its last digit through integer division, so
                    ' 57 becomes 5.
                    If Not _IsStoreCostSupport OrElse (ManagePos.GetCost(sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value, storeIDTmp \ 10, numCountr, errMSeg, currCost, FactureDate, FactureTime) AndAlso
                        ManagePos.GetCost(sender.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value, storeIDTmp \ 10, numCountr, errMSeg, currCost, 0, 0)) Then
                        If sender.Rows(e.RowIndex).Cells(BespokenIDsCol.Name).Value IsNot DBNull.Value Then
                            ' Bespoken IDs are numbers separated by backticks. Each holds an item
                            ' ID in its low six digits and its count minus one above them, so
                            ' 2000123 is item 123 taken 3 times.
                            Dim bespokenIDs As String() = sender.Rows(e.RowIndex).Cells(BespokenIDsCol.Name).Value.ToString.Split("`"c)
                            Dim stuffIndex As Integer
                            Dim itemCost As Integer
                            For tmpBespokenID As Integer = 0 To bespokenIDs.Length - 1
                                errMSeg = ""
                                If bespokenIDs(tmpBespokenID) <> "" AndAlso IsNumeric(bespokenIDs(tmpBespokenID)) Then
                                    ' Counts for a repeated item ID are added together, so each
                                    ' GetCost check covers that item's running count times the row
                                    ' quantity.
                                    stuffIndex = stuffIDs.FindIndex(Function(n) n = bespokenIDs(tmpBespokenID) Mod 1000000)
                                    If stuffIndex = -1 Then
                                        stuffIDs.Add(bespokenIDs(tmpBespokenID) Mod 1000000)
                                        stuffCounts.Add(bespokenIDs(tmpBespokenID) \ 1000000 + 1)
                                        stuffIndex = stuffCounts.Count - 1
                                    Else
                                        stuffCounts(stuffIndex) += bespokenIDs(tmpBespokenID) \ 1000000 + 1
                                    End If
                                    ' Each bespoken item is queried under its ID times 10 plus 2.
                                    If Not _IsStoreCostSupport OrElse
                               (ManagePos.GetCost(stuffIDs(stuffIndex) * 10 + 2, storeIDTmp \ 10, numCountr * stuffCounts(stuffIndex), errMSeg, itemCost, FactureDate, FactureTime) AndAlso
                               ManagePos.GetCost(stuffIDs(stuffIndex) * 10 + 2, storeIDTmp \ 10, numCountr * stuffCounts(stuffIndex), errMSeg, itemCost, 0, 0)) Then
                                        currCost += itemCost * (bespokenIDs(tmpBespokenID) \ 1000000 + 1)
                                    Else
                                        ' One failing item sets the cost of the whole row to 0.
                                        currCost = 0
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    Else
                        currCost = 0
                    End If
                    ' currCost is the cost of one unit of the row, so it is multiplied by the
                    ' quantity.
                    sender.Rows(e.RowIndex).Cells(CostCol.Name).Value = currCost * numCountr
                Else
                    sender.Rows(e.RowIndex).Cells(CostCol.Name).Value = 0
                End If
            End If
        End If
    End Sub

End Class
End Namespace
