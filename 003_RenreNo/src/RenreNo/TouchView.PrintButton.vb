' Turns the basket grid into a printed, paid order when the print button is clicked. The handler
' first checks edit rights and that the basket is not empty. When HasPermission allows it and the
' order's quantity is zero, it rebuilds CurrentOrder.Details and its totals from DGVSelectedGoods.
' It then sets the order's status flags. In LocalMode it saves the order, ticks its print cell in
' DGVOrders and resets the basket; otherwise it passes the order to SendOrder.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Xml.XPath
Imports System.Xml.Serialization

Imports A.DataModule
Imports A.OrderModule
Imports A.StringModule
Imports A.MessageModule
Imports System.ComponentModel


Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    Private Sub DoneBtn_Click(sender As Button, e As EventArgs) Handles PrintButt.Click
        ' Without edit rights the handler returns silently, before any validation message or focus
        ' change.
        If Not UserSettings.CanEdit Then Exit Sub

        'بررسی ثبت آیتمهای فاکتور و برگشت از ثبت اگر لیست سبد خالی باشد
        If DGVSelectedGoods.Rows.Count = 0 Then
            ' Exactly one of these two message boxes runs, because the RTL flag picks the
            ' right-to-left layout or the plain exclamation style for the same text.
            If SysInfo.IsRtl Then MsgBox(Messages(88), MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, Messages(102))
            If Not SysInfo.IsRtl Then MsgBox(Messages(88), MsgBoxStyle.Exclamation, Messages(102))
            Exit Sub
        End If


        ' When permission is refused nothing is saved or sent, and only the final focus call still
        ' runs.
        If HasPermission(trvl(895186)) Then
            'عنوان نوع سفارش انتخاب شده
            Dim OrderTitle As String = ""
            ' FindIndex gives -1 when no order type has the current key, so OrderTitle then stays
            ' empty.
            Dim typeIDX As Integer = OrderTypes.ToList.FindIndex(Function(itm) itm.Key = CurrentOrder.OrderTypeKey)
            If typeIDX > -1 Then
                OrderTitle = OrderTypes(typeIDX).Title
            End If

            'نگهداری تعداد سفارشهای دارای پس کرایه، برای زمانی که مشتری تنها سفارش پس کرایه میخواهد در لیست سبد خرید حاظر نداشته باشد
            '(کل سفارش پس کرایه مشتری در همان سفارش قبلی پرداخت شده) و با سفارشات پس کرایه جدید تکمیل شود
            If CurrentOrder.Quantity = 0 Then
                ' Details and TotalCost are cleared first so that rebuilding from the grid does
                ' not add rows or cost on top of an earlier pass.
                CurrentOrder.Details = New List(Of OrderDetail)
                CurrentOrder.TotalCost = 0

                ' Each grid row becomes one OrderDetail. If a row throws, the error is caught per
                ' row, so that row is left out (the Add comes later) and the loop carries on with
                ' the next row.
                For Each ROW As DataGridViewRow In DGVSelectedGoods.Rows
                    Try
                        Dim tmpRow As New OrderDetail
                        ' A DBNull fee, or one that is empty after removing the trvl(3402) text,
                        ' becomes 0. Otherwise the cell value is multiplied by CurrencyFactor,
                        ' e.g. 100 with a factor of 10 gives 1000.
                        If ROW.Cells(trvl(232255)).Value IsNot DBNull.Value AndAlso ROW.Cells(trvl(232255)).Value.ToString.Replace(trvl(3402), "") <> "" Then tmpRow.UnitFee = ROW.Cells(trvl(232255)).Value * CurrencyFactor Else tmpRow.UnitFee = 0
                        'نام نمایشی
                        If ROW.Cells(trvl(232001)).Value IsNot DBNull.Value Then tmpRow.DisplayName = ROW.Cells(trvl(232001)).Value
                        'گروهبندی اصلی
                        If ROW.Cells(trvl(232043)).Value IsNot DBNull.Value Then tmpRow.GroupID = ROW.Cells(trvl(232043)).Value
                        ' Cells holding DBNull leave the field at its default, so a missing
                        ' quantity yields a detail with zero quantity and no cost.
                        If ROW.Cells(trvl(232274)).Value IsNot DBNull.Value Then tmpRow.Quantity = ROW.Cells(trvl(232274)).Value
                        If ROW.Cells(trvl(231980)).Value IsNot DBNull.Value Then tmpRow.GoodCode = ROW.Cells(trvl(231980)).Value
                        'درصد تخفیف
                        If ROW.Cells(trvl(232566)).Value IsNot DBNull.Value Then tmpRow.Discount = ROW.Cells(trvl(232566)).Value
                        'درصد مالیات بر عملکرد
                        If ROW.Cells(trvl(232597)).Value IsNot DBNull.Value Then tmpRow.VatPercent = ROW.Cells(trvl(232597)).Value

                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        'لیست محصولات همراه، ارسالی از برنامه سلز
                        If ROW.Cells(trvl(877073)).Value IsNot Nothing AndAlso ROW.Cells(trvl(877073)).Value IsNot DBNull.Value Then
                            ' The companion goods cell holds backtick-separated keys, and each key
                            ' is looked up in AddGoods.
                            tmpRow.AddGoodsList = New List(Of AddGood)
                            'با فرض اینکه برنامه خارجی کد جنس 12345 را بدون درج صفر ابتدایی درج میکند
                            'یعنی به صورت 00012345 به نیکو ارسال نمیکند
                            Dim IDX As Integer
                            ' The string is split again on every pass. "12`7`" gives three parts,
                            ' and the trailing empty part is skipped by the check below.
                            For i As Integer = 0 To ROW.Cells(trvl(877073)).Value.ToString.Split("`"c).Length - 1
                                If ROW.Cells(trvl(877073)).Value.ToString.Split("`"c)(i).Replace(trvl(3402), "") <> "" Then
                                    Try
                                        ' The implicit conversion throws on non-numeric text; the
                                        ' Catch turns that into IDX -1, so the part is dropped
                                        ' without a message.
                                        Dim addKey As Integer = ROW.Cells(trvl(877073)).Value.ToString.Split("`"c)(i)
                                        IDX = AddGoods.ToList.FindIndex(Function(itm) itm.Key = addKey)
                                    Catch
                                        IDX = -1
                                    End Try
                                    ' Keys that match no AddGoods entry are ignored rather than
                                    ' stored as placeholders.
                                    If IDX > -1 Then tmpRow.AddGoodsList.Add(AddGoods(IDX))
                                End If
                            Next
                        End If

                        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
                        'لیست افزونه های جنس
                        If ROW.Cells(trvl(232362)).Value IsNot DBNull.Value Then
                            ' The plus-items cell uses the same backtick-separated format as the
                            ' companion goods list.
                            tmpRow.PlusItemsList = New List(Of PlusItem)

                            For i As Integer = 0 To ROW.Cells(trvl(232362)).Value.ToString.Split("`"c).Length - 1
                                Dim goodKeyPi As Integer
                                If ROW.Cells(trvl(232362)).Value.ToString.Split("`"c)(i).Replace(trvl(3402), "") <> "" Then
                                    Dim tmpVAL As PlusItem

                                    Dim piIDX As Integer
                                    Try
                                        goodKeyPi = ROW.Cells(trvl(232362)).Value.ToString.Split("`"c)(i)
                                        ' Only the remainder below 1000000 is matched, so 3000123
                                        ' and 123 find the same PlusItems entry.
                                        piIDX = PlusItems.ToList.FindIndex(Function(itm) itm.Key = goodKeyPi Mod 1000000)
                                    Catch
                                        piIDX = -1
                                    End Try
                                    ' A part with no matching entry is still kept, as an item
                                    ' named after its raw text with ID 0 and fee 0, so it appears
                                    ' on the order but adds nothing to plusSum pricing.
                                    If piIDX = -1 Then
                                        With tmpVAL
                                            .DisplayName = ROW.Cells(trvl(232362)).Value.ToString.Split("`"c)(i)
                                            .ID = 0
                                            .UnitFee = 0

                                            tmpRow.PlusItemsList.Add(tmpVAL)
                                        End With
                                    Else
                                        Dim foundItem As PlusItem = PlusItems(piIDX)
                                        ' The integer division keeps only the part of the key
                                        ' above 1000000 as the extra's quantity, e.g. key 3000123
                                        ' gives 3. The part below 1000000 is matched against
                                        ' PlusItems.Key.
                                        foundItem.Quantity = goodKeyPi \ 1000000

                                        tmpRow.PlusItemsList.Add(foundItem)
                                    End If
                                End If
                            Next
                        End If

                        ' The tax fields are copied from the first VatRules entry with the same
                        ' GoodCode. Without a match they keep their defaults.
                        Dim vatKey As Integer = VatRules.ToList.FindIndex(Function(itm) itm.GoodCode = tmpRow.GoodCode)
                        If vatKey > -1 Then
                            tmpRow.SstID = VatRules(vatKey).SstID
                            tmpRow.SstTitle = VatRules(vatKey).SstTitle
                            tmpRow.VatRate = VatRules(vatKey).VatRate
                            tmpRow.OtherRate = VatRules(vatKey).OtherRate
                            tmpRow.OtherTitle = VatRules(vatKey).OtherTitle
                            tmpRow.MeasureUnit = VatRules(vatKey).MeasureUnit
                        End If

                        ' plusSum is 0 when the detail has no plus items, so SumPlusItems is only
                        ' called for a non-empty list.
                        Dim plusSum As Integer = If(tmpRow.PlusItemsList IsNot Nothing AndAlso tmpRow.PlusItemsList.Count <> 0, SumPlusItems(tmpRow.PlusItemsList.ToArray), 0)

                        CurrentOrder.Details.Add(tmpRow)

                        ' Plus items are priced per unit and discounted with the main item. Fee
                        ' 1000, plusSum 200, quantity 2 and discount 10 give (1200 × 2) × 0.9 =
                        ' 2160.
                        CurrentOrder.TotalCost += ((tmpRow.UnitFee + plusSum) _
                                                   * tmpRow.Quantity) _
                                                   * (1 - (tmpRow.Discount / 100))
                        ' VAT is charged only on the item's own fee, without plus items, and only
                        ' when both settings are on. With the same row and VatPercent 9 the result
                        ' is 1000 × 2 × 0.9 × 9 / 100 = 162.
                        If UserSettings.VatEnabled And UserSettings.ApplyVat Then
                            CurrentOrder.TotalVAT += ((tmpRow.UnitFee * tmpRow.Quantity) _
                                                      * (1 - (tmpRow.Discount / 100)) _
                                                      * tmpRow.VatPercent) / 100
                        End If
                    Catch Ex As Exception
                        ' The error is logged, and a message box shows the row's fee, name,
                        ' quantity and code cells so the user can see which row failed.
                        Ex.Source = trvl(895213)
                        LogError(Ex, True)
                        MsgBox(trvl(883266) & ROW.Cells(trvl(232255)).Value & Chr(13) & Chr(10) & trvl(883287) & _
                                               ROW.Cells(trvl(232001)).Value & Chr(13) & Chr(10) & trvl(883308) & _
                                               ROW.Cells(trvl(232274)).Value & Chr(13) & Chr(10) & trvl(883331) & _
                                               ROW.Cells(trvl(231980)).Value)
                    End Try
                Next
            End If

            'مبلغ قابل پرداخت بدون تخفیف ثبت تعداد سفارشهای دارای پس کرایه، برای زمانی که مشتری تنها سفارش پس کرایه میخواهد در لیست سبد خرید حاظر نداشته باشد
            '(کل سفارش پس کرایه مشتری در همان سفارش قبلی پرداخت شده) و با سفارشات پس کرایه جدید تکمیل شود
            CurrentOrder.TotalCost = CurrentOrder.TotalCost

            ' These flags are set on every path past the permission check, before the order is
            ' either saved or sent.
            CurrentOrder.DoPrint = True
            CurrentOrder.IsActive = True
            CurrentOrder.CanEdit = False
            CurrentOrder.IsCanceled = False

            CurrentOrder.IsLocal = True
            CurrentOrder.IsPaid = True
            CurrentOrder.IsDeleted = False
            CurrentOrder.Description = ""

            If LocalMode Then

                If CurrentOrder.IsLocal Then
                    ' With the current-date box ticked, the date goes through AdjustDate only when
                    ' TodayDate is below StartYearMonth × 100. Otherwise the year, month and day
                    ' combo selections are joined in that order as text.
                    If CBNowDate.Checked Then
                        'قدیمتر نباشد، در صورت افزایش تاریخ سیستم
                        CurrentOrder.OrderDate = If(TodayDate < SysInfo.StartYearMonth * 100, AdjustDate(CurrentOrder.OrderDate), CurrentOrder.OrderDate)
                    Else
                        CurrentOrder.OrderDate = YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem
                    End If
                End If
                ' The order is saved before the print flag is set, and the grid search below
                ' matches on CurrentOrder.ID.
                SaveOrder(CurrentOrder)

                If CurrentOrder.DoPrint Then
                    ' The loop stops at the first row whose ID cell equals the order's ID. If no
                    ' row matches, nothing is marked.
                    For RowCounter As Integer = 0 To DGVOrders.Rows.Count - 1
                        If CType(DGVOrders.Rows(RowCounter).Cells(OrderIDCol.Name).Value, Guid) = CurrentOrder.ID Then
                            DGVOrders.Rows(RowCounter).Cells(PrintValCol.Name).Value = True
                            Exit For
                        End If
                    Next
                End If

                'در صورتی که در حال مدیریت سفارش پس کرایه مشتری دیگری مانند دیگر مشتریان باشیم، الزامی برای ریست کردن سبد نداریم
                If CurrentOrder.IsLocal Then Call Reset_Click()
            Else
                ' The remote path passes TodayDate rather than the combo date and sends the
                ' Details built above. It does not reset the basket, unlike the local path.
                SendOrder(CurrentOrder.ID, _
                          0, CurrentOrder.TableNo, CurrentUserID, TodayDate, 0, True, "", "", 0, 0, _
                          CurrentOrder.CustomerID, 0, True, False, 0, True, False, "" _
                          , 0, 0, 0, False, True, False, 0, CurrentOrder.Details, False, Nothing, Nothing, 0)
            End If

        End If
        ' Focus returns to the basket grid whenever both opening guards pass, whatever the outcome
        ' of the permission check.
        DGVSelectedGoods.Focus()
    End Sub

End Class
End Namespace
