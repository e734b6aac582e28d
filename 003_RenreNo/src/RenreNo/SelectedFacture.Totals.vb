' Recomputes invoice totals from the line rows in tmp2buytable, fills the tax, price, discount and
' net boxes, and returns the net line total through the ByRef argument. Invoice-level tax,
' discount and courier amounts are then applied according to FactoreTypeID.
Imports System.Data.SqlClient
Imports SergeUtilities
Imports CalraRel.Report

Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

    Dim tmp2buytable As DataTable
    Private NoEvent As Boolean

    Sub CalFacture(Optional ByRef TotalPrice As Long = 0)
        Dim totalTax, totalSellPrice, totalDiscount As Long
        Dim totalItem As Integer
        For Each row As DataRow In tmp2buytable.Rows
            If row.RowState = DataRowState.Deleted = True Or row.RowState = DataRowState.Detached = True Then
                Continue For
            End If
            ' Missing values are written back into the row as 0, so the table itself changes.
            If row.Item("Number") Is DBNull.Value Then row.Item("Number") = 0
            If row.Item("Price") Is DBNull.Value = True Then row.Item("Price") = 0
            If row.Item("DiscountPer") Is DBNull.Value Then row.Item("DiscountPer") = 0
            ' Discount counts whole units at unit price: Number 10 with DiscountPer 15 gives 1.5,
            ' which conversion to Long rounds to 2 units.
            Dim DisscountVal As Long = (row.Item("Number") * row.Item("DiscountPer")) / 100
            totalDiscount += (row.Item("Price") * DisscountVal)
            ' Tax covers only undiscounted units; rows without Tax add none.
            If Not row.Item("Tax") Is DBNull.Value Then totalTax += ((row.Item("Price") * (row.Item("Number") - DisscountVal)) * row.Item("Tax")) / 100
            totalSellPrice += (row.Item("Number") * row.Item("Price"))
            If row.Item("Type") IsNot DBNull.Value Then
                If row.Item("Type") = 1 Then
                    ' Type 1 rows count by quantity; other or missing types count as one item.
                    totalItem += row.Item("Number")
                Else
                    totalItem += 1
                End If
            Else
                totalItem += 1
            End If
        Next
        NoEvent = True
        TaxTxt.Text = totalTax.ToString("n0")

        Dim ts As String = totalSellPrice.ToString("n0")
        PriceTxt.Text = totalSellPrice.ToString("n0")
        DiscountTxt.Text = totalDiscount.ToString("n0")
        TotalPrice = totalSellPrice + totalTax - totalDiscount

        NoEvent = False

        TPriceTxt.Text = TotalPrice.ToString("n0")

        ' JustBuy skips invoice-level adjustments; Buy and ClientBacks deduct courier, other types
        ' add it.
        If FactoreTypeID = SourceType.JustBuy Then
            TotalPriceTxt.Text = TotalPrice.ToString("n0")
            Exit Sub
        ElseIf FactoreTypeID = SourceType.Buy Or FactoreTypeID = SourceType.ClientBacks Then
            TotalPriceTxt.Text = (TotalPrice + CDbl(TTaxTxt.Text) - CDbl(TDiscountTxt.Text) - CDbl(CourierTxt.Text)).ToString("n0")
        Else
            TotalPriceTxt.Text = (TotalPrice + CDbl(TTaxTxt.Text) - CDbl(TDiscountTxt.Text) + CDbl(CourierTxt.Text)).ToString("n0")
        End If

    End Sub
End Class
End Namespace
