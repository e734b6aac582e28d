' Turns an array of order lines into a DataTable for display, using one of two column layouts
' chosen by the withWeight flag. Each branch declares its columns, then walks the items once and
' adds one row per line. Columns the loop does not fill stay empty. The non-weight layout also
' flattens each line's option and extra lists into comma-separated text cells. Any exception
' returns Nothing instead of a partial table, so callers must check for it.
Imports System.ServiceModel
Imports System.Xml.Serialization
Imports System.Windows.Forms
Imports Ak = cb61e9f2c2a43403180056c42404beb40
Imports Ap = c04ddd1b107d3491fa8f322c1f1a4a404
Imports CalraRel.c892c013642674c49a321981f890c4cc4
Namespace A
Partial Module SaleInvoices
    ''' <summary>
    ''' Rows keep the order of items, and an empty array gives a table with columns but no rows. A
    ''' Nothing array throws inside the Try, so the function returns Nothing.
    ''' </summary>
    Public Function BuildOrderTable(ByVal items() As PosDatabase.OrderLine, Optional ByVal withWeight As Boolean = False) As DataTable
        Dim quantityAdjust As Integer
        Dim quantityOffset As Integer
        Try
            Dim table As New DataTable
            If withWeight Then
                Dim weightColumn As DataColumn = table.Columns.Add("重量", Type.GetType("System.Decimal")) '把'重量'放第一个但是保存的时候不保存这个
                table.Columns.Add("商品代码", Type.GetType("System.Decimal"))
                Dim nameColumn As DataColumn = table.Columns.Add("品名")
                Dim discountColumn As DataColumn = table.Columns.Add("单位优惠", Type.GetType("System.Decimal"))
                Dim quantityColumn As DataColumn = table.Columns.Add("数量", Type.GetType("System.String"))
                Dim unitColumn As DataColumn = table.Columns.Add("单位")
                table.Columns.Add("小记", Type.GetType("System.String"))
                table.Columns.Add("会员折扣", Type.GetType("System.Decimal"))
                Dim rateColumn As DataColumn = table.Columns.Add("折扣率")
                table.Columns.Add("已结算")
                Dim shareColumn As DataColumn = table.Columns.Add("分摊")
                For Each item As PosDatabase.OrderLine In items
                    Dim row As DataRow = table.NewRow
                    row.Item("单位") = item.PriceAmount '单位
                    ' CLng rounds halves to the even neighbour, so a raw quantity of 2.5 is shown
                    ' as 2, while the subtotal below still uses 2.5. The column is a String
                    ' column, so the number is stored as text.
                    row.Item("数量") = CLng(CDec(item.RawQuantity) + quantityAdjust) '数量
                    ' Price times quantity, reduced by DiscountRate as a percentage, with no
                    ' rounding: a price of 12, quantity 3 and DiscountRate 10 give 12 × 3 × 0.9 =
                    ' 32.4.
                    row.Item("小记") = item.PriceAmount * (CDec(item.RawQuantity) + quantityAdjust) * (1 - item.DiscountRate / 100) '小记
                    row.Item("品名") = item.DisplayName '菜名
                    row.Item("商品代码") = item.GoodsCode '菜编号
                    row.Item("单位优惠") = item.cb9535d08c14ab1c18cbea675552290fb
                    ' A member discount of 0 is written as 1, so this layout never stores 0 here.
                    row.Item("会员折扣") = If(item.MemberDiscount = 0, 1, item.MemberDiscount)
                    row.Item("折扣率") = item.DiscountRate
                    row.Item("已结算") = item.TaxRate
                    table.Rows.Add(row)
                Next
            Else
                ' Here the goods code goes under 套餐代码. 重量, 备注, 退货时间, 退货人 and 展开标志 are left
                ' unfilled for every row.
                Dim comboCodeColumn As DataColumn = table.Columns.Add("套餐代码", Type.GetType("System.Decimal"))
                table.Columns.Add("重量", Type.GetType("System.Decimal"))
                Dim nameColumn As DataColumn = table.Columns.Add("品名")
                Dim originalQuantityColumn As DataColumn = table.Columns.Add("原总数量", Type.GetType("System.Decimal"))
                Dim noteColumn As DataColumn = table.Columns.Add("备注", Type.GetType("System.DateTime"))
                table.Columns.Add("退货时间", Type.GetType("System.DateTime"))
                table.Columns.Add("退货人", Type.GetType("System.DateTime"))
                Dim quantityColumn As DataColumn = table.Columns.Add("数量")
                Dim unitColumn As DataColumn = table.Columns.Add("单位")
                Dim subtotalColumn As DataColumn = table.Columns.Add("小记", Type.GetType("System.String"))
                Dim memberDiscountColumn As DataColumn = table.Columns.Add("会员折扣", Type.GetType("System.Decimal"))
                Dim afterDiscountColumn As DataColumn = table.Columns.Add("单位优惠后")
                table.Columns.Add("折扣率")
                Dim settledColumn As DataColumn = table.Columns.Add("已结算")
                Dim returnedColumn As DataColumn = table.Columns.Add("已退")
                Dim returnedNoteColumn As DataColumn = table.Columns.Add("已退备注")
                table.Columns.Add("展开标志", Type.GetType("System.Decimal"))
                Dim rowNumber As Integer = 1 '所有行号从1开始的，所内这里要加1
                For Each item As PosDatabase.OrderLine In items
                    Dim row As DataRow = table.NewRow

                    row.Item("品名") = item.DisplayName '菜名
                    row.Item("单位") = item.PriceAmount '规格
                    ' Quantity is divided by PosDatabase.AmountDivisor, rounded to a whole number
                    ' and formatted without decimals.
                    row.Item("数量") = CLng((CDec(item.RawQuantity) + quantityOffset) / PosDatabase.AmountDivisor).ToString("#0") '数量
                    ' Rounding happens on the undiscounted product, before the discount and the
                    ' division. A price of 2.5 and raw quantity 3 give CLng(7.5) = 8, and a
                    ' DiscountRate of 20 then gives 8 × 0.8 = 6.4, which is divided by
                    ' AmountDivisor.
                    row.Item("小记") = CLng(item.PriceAmount * (CDec(item.RawQuantity) + quantityOffset)) * (1 - item.DiscountRate / 100) / PosDatabase.AmountDivisor '单个的总金额
                    row.Item("套餐代码") = item.GoodsCode '菜编号
                    row.Item("原总数量") = item.cf7a6366434bf996f0c01b7c276b8a1e1
                    row.Item("会员折扣") = item.MemberDiscount
                    row.Item("单位优惠后") = item.cc7ce115fb498d6b9f8f53f7b91ded952
                    row.Item("折扣率") = item.DiscountRate
                    row.Item("已结算") = item.TaxRate

                    ' Puts commas only between entries, so EntryIds 4, 7 and 9 become "4,7,9". A
                    ' Nothing or empty list leaves the cell empty.
                    If item.LineOptions IsNot Nothing AndAlso item.LineOptions.Count > 0 Then
                        For index As Integer = 0 To item.LineOptions.Count - 1
                            row.Item("已退") &= item.LineOptions.Item(index).EntryId
                            If index < item.LineOptions.Count - 1 Then

                                row.Item("已退") &= ","
                            End If
                        Next
                    End If
                    If item.LineExtras IsNot Nothing Then

                        ' If the first extra is named "全部", no extras are written at all, even
                        ' when later entries have other names.
                        If item.LineExtras.Count > 0 AndAlso item.LineExtras.Item(0).DisplayName <> "全部" Then
                            For index As Integer = 0 To item.LineExtras.Count - 1
                                With item.LineExtras.Item(index)
                                    ' An extra with EntryId 0 adds its name. Any other extra adds
                                    ' a combined number: EntryId 15 with PriceAmount 2 becomes
                                    ' 2000015.
                                    If .EntryId = 0 Then
                                        row.Item("已退备注") &= item.LineExtras.Item(index).DisplayName
                                    Else
                                        row.Item("已退备注") &= (item.LineExtras.Item(index).EntryId + item.LineExtras.Item(index).PriceAmount * 1000000)
                                    End If
                                End With
                                If index < item.LineExtras.Count - 1 Then

                                    row.Item("已退备注") &= ","
                                End If
                            Next
                        End If
                    End If

                    table.Rows.Add(row)
                    rowNumber += 1
                Next
            End If
            ' Only a fully built table is returned, because the Catch below drops any partial one.
            Return table
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

End Module
End Namespace
