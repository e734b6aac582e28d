' Turns a touch on an item control into order lines, and keeps the selected-goods grid and its
' total in step. TouchItem reads the item id from the control's Tag and finds the matching report
' item. For each ingredient of that item it looks up the increment entry, sets its discount
' percent, and passes the entry to AddSelectedGoodsToDGV. In direct mode that method hands the
' line to AddSelectedGoodsDirect, first asking for a price if the user setting requires it.
' Otherwise it merges the line into the shared CheckOrderPricesDtl table and recomputes the
' displayed total.
Namespace RenreNo
Partial Public Class TouchView
    Inherits Form

    ''' <summary>
    ''' Backing table for DGVSelectedGoods. It must already have its columns before the non-direct
    ''' path runs, because NewRow is called on it before any row is matched.
    ''' </summary>
    Private CheckOrderPricesDtl As DataTable

    Private Sub TouchItem(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Tag is a semicolon-separated string, and fields 0, 2 and 3 are read from it. A tag
            ' with fewer than four fields, or a non-numeric id, throws and is reported by the
            ' Catch block.
            Dim ItemId As Integer = sender.tag.ToString.Split(";")(0)
            Dim ItemTag As String = sender.tag.ToString.Split(";")(2)
            Dim ComboGroupId As ULong = sender.tag.ToString.Split(";")(3)

            ' FindIndex returns -1 when no report item has this id, so the indexing on the next
            ' line throws into the Catch block.
            Dim IndexItem As Integer = ReportItems.ToList.FindIndex(Function(ca) ca.ItemId = ItemId)
            Dim ThisItem As ReportItem = ReportItems(IndexItem)

            If ThisItem.ItemIngredient IsNot Nothing AndAlso ThisItem.ItemIngredient.Length > 0 Then
                For i As Integer = 0 To ThisItem.ItemIngredient.Count - 1

                    Dim Item As ItemIncerment = ItemIncerments.ToList.Find(Function(ca) ca.ActiveIngredientId = ThisItem.ItemIngredient(i))
                    ' The discount is set only when this ingredient's total percent is positive.
                    ' Otherwise the shared increment entry keeps whatever DiscountPercent it
                    ' already had.
                    If ThisItem.ItemIngredientTotalPercent(i) > 0 Then


                        If ThisItem.ItemIngredientDiscountPercent IsNot Nothing Then
                            Item.DiscountPercent = ThisItem.ItemIngredientDiscountPercent(i)
                        Else

                            ' Discount is the share by which the item's total falls below the
                            ' ingredient's full percent. For example, full 200 and total 150 gives
                            ' 100*50/200 = 25.
                            Item.DiscountPercent = Convert.ToInt16((100 * (Item.ActiveIngredientPercent - ThisItem.ItemIngredientTotalPercent(i))) / Item.ActiveIngredientPercent)

                        End If
                    End If
                    Dim tempPrice As Decimal = ThisItem.ItemIngredientPrice(i)
                    ' Only the first product code is passed, with combo group 0 and a zero custom
                    ' extra.
                    AddSelectedGoodsToDGV(Item.TakeAwayId, CInt(Item.ProductCodes(0)), Item.ProductName, Item.ActiveIngredientPercent, Item.DiscountPercent, tempPrice, 0, Decimal.Zero, Item.ProductGroup, Item.ProductSubGroupId)

                Next


            End If


        Catch ex As Exception
            ex.Source = NS(892413)
            ErrorDialog(ex, True)
        End Try
    End Sub
    Private Sub AddSelectedGoodsToDGV(ByVal ProId As Integer, ByVal ProCode As Integer, ByVal ProName As String, ByVal ProPercent As ULong, ByVal discountpercent As Int16, ByVal Pricee As Decimal, ByVal ComboGroupId As Integer, ByVal CustomExtra As Decimal, ByVal ProGroup As Integer, ByVal ProSubGroupId As Decimal)
        Try
            If SystemSetting.WorkMode = WorkModes.Direct Then
                If UserSetting.AskPrice Then
                    ' Closing first lets the same form instance be reconfigured and opened again
                    ' as a modal dialog.
                    InputForm.Close()
                    InputForm.Text = NS(892456)
                    InputForm.InputLb.Text = NS(892477)
                    InputForm.InputTxt.MaxLength = 6
                    InputForm.NumberOnly = True
                    InputForm.[Decimal] = True
                    InputForm.EnterActive = True
                    InputForm.InputTxt.TextAlign = HorizontalAlignment.Center
                    If InputForm.ShowDialog() = DialogResult.OK Then
                        ' The typed price replaces the passed one, and cancelling the dialog
                        ' abandons the whole add.
                        Pricee = CDec(InputForm.InputTxt.Text)
                    Else
                        Return
                    End If
                End If
                AddSelectedGoodsDirect(ProId, ProCode, ProName, ProPercent, discountpercent, Pricee, ComboGroupId, CustomExtra, ProGroup, ProSubGroupId)
            Else
                ' Once any payment is final, the order accepts no more lines.
                If CurrentReport.Payments IsNot Nothing AndAlso CurrentReport.Payments.ToList.FindIndex(Function(pay) pay.IsFinal) > -1 Then
                    Return
                End If
                ' The work date is converted when TodayNumber is below CalendarSwitch*100. It is
                ' then compared with the integer formed by concatenating the year, month and day
                ' combo selections.
                If Not CBNowDate.Checked And If(TodayNumber < SystemSetting.CalendarSwitch * 100, ConvertDate(WorkDate), WorkDate) <> CInt(YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem) Then
                    If SystemSetting.RightToLeft Then
                        MsgBox(MessageTexts(84), MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, MessageTexts(102))
                    End If
                    If Not SystemSetting.RightToLeft Then MsgBox(MessageTexts(84), MsgBoxStyle.Exclamation, MessageTexts(102))
                    Return
                End If
                ' Another order being selected in the grid is cleared before new goods are added.
                If DGVOrdersIndex <> "" And DGVOrdersIndex <> NS(25083) Then Reset_Click()
                Dim isExist As Boolean = False
                Dim RowIndex As Integer = 0
                Dim SumPrice As Integer = 0
                Dim newRow As DataRow = CheckOrderPricesDtl.NewRow()
                Dim i As Integer = 0
                ' A negative discount is clamped to 0, so matching and pricing never inflate the
                ' line.
                If discountpercent < 0 Then
                    discountpercent = 0
                End If
                For Each row As DataRow In CheckOrderPricesDtl.Rows

                    ' A row matches on product id, a blank value in one column, equal discount,
                    ' and the stored percent scaled back by ProductsQuantityFactorN. If several
                    ' rows match, the last one wins.
                    If row(NS(88795)) = ProId And (row(NS(148705)) Is DBNull.Value OrElse row(NS(148705)).ToString.Replace(NS(3402), "") = "") And row(NS(51855)) * ProductsQuantityFactorN = ProPercent And row(NS(18379)) = discountpercent Then
                        isExist = True
                        RowIndex = i
                    End If
                    ' SumPrice accumulates every existing line total; it is an Integer, so
                    ' fractional totals are rounded on each addition.
                    SumPrice += row(NS(188819))
                    i += 1

                Next


                ' Product id 0 never merges and is always added as a new row.
                If isExist = True And ProId <> 0 Then
                    CheckOrderPricesDtl.Rows(RowIndex).Item(NS(51866)) += Pricee
                    SumPrice += CheckOrderPricesDtl.Rows(RowIndex).Item(NS(51855)) * Pricee * (1 - (If(CheckOrderPricesDtl.Rows(RowIndex).Item(NS(18379)) Is DBNull.Value, 0, CheckOrderPricesDtl.Rows(RowIndex).Item(NS(18379))) / 100))


                    ' Line total is price × percent × (1 − discount/100). For example, 1000, 2 and
                    ' 10 give 1800.
                    CheckOrderPricesDtl.Rows(RowIndex).Item(NS(188819)) = CheckOrderPricesDtl.Rows(RowIndex).Item(NS(51866)) * CheckOrderPricesDtl.Rows(RowIndex).Item(NS(51855)) * (1 - (CheckOrderPricesDtl.Rows(RowIndex).Item(NS(18379)) / 100))

                    If CustomExtra <> 0 Then
                        ' A DBNull extra is seeded with 0 so the accumulation below can add to it.
                        If CheckOrderPricesDtl.Rows(RowIndex).Item(NS(232444)) Is DBNull.Value Then
                            CheckOrderPricesDtl.Rows(RowIndex).Item(NS(232444)) = 0
                        End If
                        CheckOrderPricesDtl.Rows(RowIndex).Item(NS(232444)) += CustomExtra * CheckOrderPricesDtl.Rows(RowIndex).Item(NS(51855))
                    End If 'doesn't matter many customextra for repeated adition for same product
                Else
                    newRow(NS(88795)) = ProId
                    newRow(NS(89324)) = ProCode
                    newRow(NS(10565)) = ProName
                    newRow(NS(89345)) = ProGroup
                    newRow(NS(18379)) = discountpercent
                    If ComboGroupId <> 0 Then
                        newRow(NS(232316)) = ComboGroupId
                    End If
                    ' Percent is stored divided by the factor, which is why the matching loop
                    ' multiplies it back.
                    newRow(NS(51855)) = ProPercent / ProductsQuantityFactorN
                    newRow(NS(51866)) = Pricee
                    newRow(NS(148923)) = ProSubGroupId
                    newRow(NS(188819)) = newRow(NS(51866)) * newRow(NS(51855)) * (1 - (newRow(NS(18379)) / 100))
                    newRow(NS(232444)) = CustomExtra * newRow(NS(51855))
                    CheckOrderPricesDtl.Rows.Add(newRow)
                    SumPrice += newRow(NS(188819))
                End If
                ' The "#,###" format groups thousands and renders a zero total as an empty string.
                TotalPriceTxt.Text = (SumPrice * 1).ToString("#,###")

                ' Rebinding refreshes the grid, and ReportNeedSave flags the report as changed.
                DGVSelectedGoods.DataSource = CheckOrderPricesDtl
                CurrentReport.ReportNeedSave = True
                ResetRadif(DGVSelectedGoods)


                DGVSelectedGoods.Focus()
            End If
        Catch ex As Exception
            ex.Source = NS(892516)
            ErrorDialog(ex, True)
        End Try

    End Sub
End Class
End Namespace
