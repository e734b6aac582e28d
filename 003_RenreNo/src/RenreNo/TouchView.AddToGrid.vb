' Partial form logic that adds products to the sale table, attaches factor items to the selected
' row, and switches the form colour. AddToDGV merges a product into an existing SaleDT row, or
' appends a new one, then recomputes TotalPriceTxt and calls UpdatePayBill. AddFactor reads the
' Factors catalogue, appends to the FinalFactors list, and updates the selected DGVSelectedGoods
' row and TotalPriceTxt by the factor's price. The Enter key on ElseBespokenTxt feeds AddFactor,
' and Button8Compare picks from FormColors.
Namespace RenreNo
Partial Public Class TouchView
    Inherits Form

    ''' <summary>
    ''' Rows of the current sale. Column values are stored per OrderUnit and are re-read on every
    ''' add to rebuild the running total.
    ''' </summary>
    Dim SaleDT As DataTable
    ''' <summary>
    ''' Factors already applied. AddFactor rejects a repeat cf_Factor and joins every entry into the
    ''' selected row's factor text.
    ''' </summary>
    Private FinalFactors As List(Of BillFactorItem)
    ''' <summary>
    ''' Colour palette that Button8Compare indexes using the number taken from a button's name.
    ''' </summary>
    Private FormColors As Color()

    Private Sub AddToDGV(
                      ByVal ProductCode As Integer,
                      ByVal ProductID As Integer,
                      ByVal ProductName As String,
                      ByVal AmountInBasket As ULong,
                      ByVal MenuItem As Int16,
                      ByVal Radif As Decimal,
                      ByVal TaxRate As Integer,
                      ByVal DESCPPercent As Decimal,
                      ByVal TaxType As Integer,
                      ByVal PriceNoTax As Decimal
                      )
        Try
            ' No further items are added once any payment in the bill passes IsSettledPayment.
            If CurrentBill.Payments IsNot Nothing AndAlso CurrentBill.Payments.ToList().FindIndex(AddressOf IsSettledPayment) > -1 Then
                Exit Sub
            End If

            ' When CBNowDate is unchecked, the number built from the year, month and day combos
            ' must equal today's date number. That number goes through ToPersianNumeric when
            ' StartOfTheFiscalYear is below FinYear*100. On a mismatch a warning is shown and
            ' nothing is added.
            If CBNowDate.Checked = False AndAlso If(StartOfTheFiscalYear < LocalSetting.FinYear * 100, ToPersianNumeric(TodayDateNumber), TodayDateNumber) <> CInt(YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem) Then
                If LocalSetting.MustTakeControl Then
                    MsgBox(VALTETECLoc(84), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, VALTETECLoc(102))
                Else
                    MsgBox(VALTETECLoc(84), MsgBoxStyle.Exclamation, VALTETECLoc(102))
                End If

                Exit Sub
            End If
            ' A loaded entry in DGVOrdersIndex, other than the Loc(25083) value, is cleared before
            ' the new item goes in.
            If DGVOrdersIndex <> "" And DGVOrdersIndex <> Loc(25083) Then
                Reset_Click()
            End If
            Dim exists As Boolean = False
            Dim returnvalue As Integer = 0
            Dim total As Integer = 0

            Dim newRaw As DataRow
            newRaw = SaleDT.NewRow()
            Dim i As Integer = 0

            If MenuItem < 0 Then MenuItem = 0
            For Each row As DataRow In SaleDT.Rows
                ' A row matches only on the same code and menu value, an empty Loc(148705) cell,
                ' and a stored amount that times OrderUnit equals AmountInBasket. Every row's
                ' Loc(188819) is summed into total as it is scanned.
                If row(Loc(88795)) = ProductCode And (row(Loc(148705)) Is DBNull.Value OrElse row(Loc(148705)).ToString.Replace(Loc(3402), "") = "") And row(Loc(51855)) * OrderUnit = AmountInBasket And row(Loc(18379)) = MenuItem Then
                    exists = True
                    returnvalue = i
                End If
                total += row(Loc(188819))
                i = i + 1
            Next
            ' ProductCode 0 never merges and always gets its own row.
            If exists And ProductCode <> 0 Then
                SaleDT.Rows(returnvalue)(Loc(51866)) += Radif
                ' Only the increase is added, because total already holds the row's old value.
                ' Example: amount 2, count 3, Loc(18379) 10 gives 5.4. Adding Radif 1 adds
                ' 2*1*0.9=1.8, so the row becomes 4*2*0.9=7.2.
                total += SaleDT.Rows(returnvalue)(Loc(51855)) * Radif * (1 - If(SaleDT.Rows(returnvalue)(Loc(18379)) Is DBNull.Value, 0, SaleDT.Rows(returnvalue)(Loc(18379))) / 100)
                SaleDT.Rows(returnvalue)(Loc(188819)) = SaleDT.Rows(returnvalue)(Loc(51866)) * SaleDT.Rows(returnvalue)(Loc(51855)) * (1 - SaleDT.Rows(returnvalue)(Loc(18379)) / 100)

                If DESCPPercent <> 0 Then
                    If SaleDT.Rows(returnvalue)(Loc(232444)) Is DBNull.Value Then SaleDT.Rows(returnvalue)(Loc(232444)) = 0
                    SaleDT.Rows(returnvalue)(Loc(232444)) += DESCPPercent * SaleDT.Rows(returnvalue)(Loc(51855))
                End If
            Else
                newRaw(Loc(88795)) = ProductCode
                newRaw(Loc(89324)) = ProductID
                newRaw(Loc(10565)) = ProductName
                newRaw(Loc(89345)) = TaxType
                newRaw(Loc(18379)) = MenuItem
                If TaxRate <> 0 Then
                    newRaw(Loc(232316)) = TaxRate
                End If
                ' Stored divided by OrderUnit, which is why the match above multiplies it back.
                newRaw(Loc(51855)) = AmountInBasket / OrderUnit
                newRaw(Loc(51866)) = Radif
                newRaw(Loc(148923)) = PriceNoTax
                newRaw(Loc(188819)) = newRaw(Loc(51866)) * newRaw(Loc(51855)) * (1 - newRaw(Loc(18379)) / 100)
                newRaw(Loc(232444)) = DESCPPercent * newRaw(Loc(51855))
                SaleDT.Rows.Add(newRaw)
                total += newRaw(Loc(188819))
            End If
            TotalPriceTxt.Text = (total * 1).ToString(Loc(3733))
            UpdatePayBill(PayBillButt, Nothing)

        Catch ex As Exception
            ex.Source = Loc(892516)
            RecordUnexpectedError(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when Presale is True.
    ''' </summary>
    Private Sub AddFactor(AddedFactor As String, Optional Presale As Boolean = False)

        If Not Presale Then
            Dim tmpfact As BillFactorItem
            tmpfact = New BillFactorItem
            Dim a As String = ""
            Dim itemx As Integer

            ' A catalogue entry is reused with its amount and price. Unknown text becomes a new
            ' item with amount 0 and the Loc(85032)/Loc(85035) text stripped.
            itemx = Factors.ToList().FindIndex(New Predicate(Of BillFactorItem)(Function(i) i.cf_Factor = AddedFactor))

            If (itemx > -1) Then
                tmpfact = Factors(itemx)
                itemx = FinalFactors.FindIndex(New Predicate(Of BillFactorItem)(Function(i) i.cf_Factor = tmpfact.cf_Factor))

            Else
                tmpfact.cf_Amount = 0
                tmpfact.cf_Factor = AddedFactor.Replace(Loc(85032), "").Replace(Loc(85035), "")
                itemx = FinalFactors.FindIndex(New Predicate(Of BillFactorItem)(Function(i) i.cf_Factor = tmpfact.cf_Factor))
            End If
            ' A factor already in FinalFactors only triggers a warning; MustTakeControl only
            ' changes the box style.
            If itemx > -1 Then
                If LocalSetting.MustTakeControl Then
                    MsgBox(VALTETECLoc(86), MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, VALTETECLoc(102))
                End If
                If Not LocalSetting.MustTakeControl Then
                    MsgBox(VALTETECLoc(86), MsgBoxStyle.Exclamation, VALTETECLoc(102))
                End If
            Else
                ' Without a selected cell, the factor is not recorded at all.
                If DGVSelectedGoods.SelectedCells.Count = 0 Then Exit Sub
                FinalFactors.Add(tmpfact)

                ' The text covers the whole list, not only the new factor. An entry with amount 0
                ' contributes its cf_Factor and others contribute cf_Amount. Example: items A (0)
                ' and B (2) give "A", the Loc(165130) separator, then "2".
                For i = 0 To FinalFactors.Count - 1
                    If FinalFactors(i).cf_Amount = 0 Then
                        a += FinalFactors(i).cf_Factor
                    Else
                        a &= FinalFactors(i).cf_Amount
                    End If
                    If i < FinalFactors.Count - 1 Then
                        a += Loc(165130)
                    End If
                Next
                DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(Loc(232362)).Value = a
                ' The per-unit column gains cf_Price/OrderUnit. The row total gains that price
                ' times the Loc(232274) value, over OrderUnit.
                DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(Loc(232255)).Value += (tmpfact.cf_Price / OrderUnit)
                DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(Loc(188819)).Value += (tmpfact.cf_Price * DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(Loc(232274)).Value) / OrderUnit
                For i = 0 To DGVSelectedGoods.Columns.Count - 1
                    DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(i).Style.BackColor = Color.Lime
                    DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(i).Style.SelectionBackColor = Color.Lime
                Next

                SetSelectedGoodTotalFactors(DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(Loc(232362)).Value)

                ResetRadif(DGVSelectedGoods)
                Dim res As Integer = 0
                ' The same increment added to the row is added to the displayed total, which must
                ' therefore parse as an integer.
                res = CInt(TotalPriceTxt.Text) + ((tmpfact.cf_Price * DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(Loc(232274)).Value) / OrderUnit)
                TotalPriceTxt.Text = (res * 1).ToString(Loc(3733))


            End If
        End If
    End Sub

    Private Sub TB_PreveiwKeyDown(sender As TextBox, e As KeyEventArgs) Handles ElseBespokenTxt.KeyDown
        If (e.KeyCode = Keys.Enter) Then
            ' Enter is not swallowed, so the key still reaches the text box after the factor is
            ' added.
            e.Handled = False
            e.SuppressKeyPress = False
            AddFactor(sender.Text.Replace(Loc(3402), "").Replace(Loc(85035), "").Replace(Loc(85032), ""), False)
            sender.Text = ""

        End If

    End Sub

    Private Sub Button8Compare(sender As Button, e As System.Windows.Forms.MouseEventArgs)
        Try
            Try
                ' The button's name, minus the Loc(880964) text, must leave a 1-based number. For
                ' example, "3" selects FormColors(2).
                Dim k As Integer = CInt(sender.Name.Replace(Loc(880964), "") - 1)
                SelectedColorIndex = k
                BackColor = FormColors(k)
            Catch ex As Exception
                ex.Source = Loc(892539)
                RecordUnexpectedError(ex, True)
            End Try
        Catch ex As Exception
            ex.Source = Loc(892594)
            RecordUnexpectedError(ex, True)
        End Try
        ' Focus returns to the goods grid even when the colour change fails.
        DGVSelectedGoods.Focus()
    End Sub


End Class
End Namespace
