' Turns a finished keypad or scanner entry, gathered in BarcodeNumber, into a change on the touch
' sale form, reading it according to PressStatus. In the GoodID state the text is matched against
' the goods list by name, as a weighed-item code, as a plain barcode, or through the copied-goods
' list, and a row is added through AddToDGV. In the Number and Discount states it rewrites the
' quantity or discount percent of the row holding the first selected cell, and keeps TotalPriceTxt
' in step. Each non-empty entry enables Timer1, whose single tick clears the grid selection and
' selects the first row's cell for the new state.
Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' string as barcode number entered
    ''' </summary>
    ''' <remarks></remarks>
    Dim BarcodeNumber As String

    ''' <summary>
    ''' Has no Handles clause, so it is attached to its controls elsewhere, and it reads
    ''' BarcodeNumber and PressStatus as they were left before the call. Any failure inside the Try,
    ''' including text that CDbl or CULng cannot convert, goes to ExceptionHandling instead of
    ''' propagating to the caller.
    ''' </summary>
    Private Sub ButtonClickCheck(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            ' In the Number state an empty entry is replaced by a fixed string, so the emptiness
            ' check below passes and the Number branch still runs.
            If PressStatus = PressStatuse.Number _
                And BarcodeNumber = "" Then
                BarcodeNumber = GetString(25083)
            End If

            ' Empty text in any other state skips all the work, including enabling Timer1, but the
            ' reset and the scroll after the Try still run.
            If BarcodeNumber = "" = False Then

                If PressStatus = PressStatuse.GoodID Then

                    ' The search mode decides how the entry is read; if GoodsSearchMode equals
                    ' neither of the two compared strings, nothing is added.
                    If MainFormRef.GoodsSearchMode = GetString(88795) Then 'select by name

                        ' Exact name equality is used, and FindIndex returns only the first
                        ' matching row of DataGridViewGoodsList.
                        Dim DRGoods As Integer = DataGridViewGoodsList.ToList.FindIndex(Function(DR As DataGridViewGoods) DR.GoodName = BarcodeNumber)

                        If DRGoods > -1 Then
                            With DataGridViewGoodsList(DRGoods)

                                ' Default quantity is 0.5 for goods whose SumUnit is 2 and 1
                                ' otherwise, and the two zeros mean no pack item and no pack
                                ' weight.
                                AddToDGV(.GoodsID, .GoodIDBindingList(0), .GoodName,
                                         .AllBarcode, .TypeNumber,
                                         If(.SumUnit = 2, 0.5, 1), 0, 0, .SumUnit, .GoodCategoryBarcode)
                                ' Only the by-name path switches to Number, so the timer tick that
                                ' follows selects the quantity cell of row 0, ready for the next
                                ' entry.
                                PressStatus = PressStatuse.Number

                            End With
                        Else
                            ' Both message calls test the same flag, so exactly one box appears:
                            ' the right-to-left critical style when BooleanBarcode is set, a plain
                            ' exclamation otherwise.
                            If MainFormRef.BooleanBarcode Then MsgBox(MainLanguage(93) _
                                                     , MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading _
                                                     , MainLanguage(102))

                            If MainFormRef.BooleanBarcode = False Then
                                MsgBox(MainLanguage(93) _
                                , MsgBoxStyle.Exclamation _
                                , MainLanguage(102))
                            End If

                        End If


                    ElseIf MainFormRef.GoodsSearchMode = GetString(135330) Then
                        ' A 13-character entry starting with the two-character prefix is read as a
                        ' weighed-item code: characters 0 to 6 identify the good, characters 7 to
                        ' 11 carry an amount, and the final character is not read.
                        If BarcodeNumber.Length = 13 AndAlso BarcodeNumber.Substring(0, 2) = GetString(754192) Then

                            ' Val turns the first seven characters into a number, so the match
                            ' against AllBarcode is numeric and leading zeros do not matter.
                            Dim DRGoods As Integer = DataGridViewGoodsList.ToList.FindIndex(Function(DR As DataGridViewGoods) DR.AllBarcode = Val(BarcodeNumber.Substring(0, 7)))

                            If DRGoods > -1 Then


                                With DataGridViewGoodsList(DRGoods)

                                    Dim GoodNumber As Integer
                                    Dim PackGoodID As Integer
                                    Dim ProductWeightBarcode As Integer
                                    ' Example: an entry whose characters 7 to 11 are "01250" gives
                                    ' GoodNumber 1250.
                                    GoodNumber = CInt(BarcodeNumber.Substring(7, 5))

                                    ' With the pack option checked, the first pack entry whose
                                    ' name contains MainLanguage(127), whose Pack is positive and
                                    ' whose range holds the amount supplies a pack weight that is
                                    ' taken off the amount.
                                    If RadioPakat.Checked = True Then

                                        For i = 0 To InfoWeightProductspack.Length - 1

                                            If _
                                            InfoWeightProductspack(i).GoodName.Contains(
                                                MainLanguage(
                                                    127)) And InfoWeightProductspack(i).Pack > 0 Then
                                                ' The range excludes MinWeight and includes
                                                ' MaxWeight; example: a range of 1000 to 2000 with
                                                ' Pack 50 turns 1250 into 1200 and records that
                                                ' entry's GoodsID.
                                                If GoodNumber > InfoWeightProductspack(i).MinWeight And _
                                                   GoodNumber <=
                                                   InfoWeightProductspack(i).MaxWeight Then
                                                    ProductWeightBarcode = InfoWeightProductspack(i).Pack
                                                    PackGoodID = InfoWeightProductspack(i).GoodsID
                                                    GoodNumber -= ProductWeightBarcode
                                                    ' Leaving at the first match means at most one pack
                                                    ' is ever deducted.
                                                    Exit For
                                                End If
                                            End If
                                        Next

                                    End If


                                    ' Amount and pack weight are divided by 1000, so 1200 and 50
                                    ' become 1.2 and 0.05; with no pack match, PackGoodID and the
                                    ' pack weight stay 0. PressStatus is left unchanged on this
                                    ' path.
                                    AddToDGV(.GoodsID, .GoodIDBindingList(0), .GoodName,
                                             .AllBarcode, .TypeNumber,
                                             GoodNumber / 1000, PackGoodID, ProductWeightBarcode / 1000, .SumUnit,
                                             .GoodCategoryBarcode)
                                End With

                            Else
                                ' Same not-found message as in the by-name path, chosen by the
                                ' same flag.
                                If MainFormRef.BooleanBarcode Then MsgBox(MainLanguage(93) _
                                                                                             , MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading _
                                                                                             , MainLanguage(102))

                                If MainFormRef.BooleanBarcode = False Then
                                    MsgBox(MainLanguage(93) _
                                                , MsgBoxStyle.Exclamation _
                                                , MainLanguage(102))
                                End If
                            End If


                        Else
                            ' Any other entry is compared with AllBarcode as a whole.
                            Dim DRGoods As Integer = DataGridViewGoodsList.ToList.FindIndex(Function(DR As DataGridViewGoods) DR.AllBarcode = BarcodeNumber)
                            If DRGoods > -1 Then
                                With DataGridViewGoodsList(DRGoods)
                                    AddToDGV(.GoodsID, .GoodIDBindingList(0), .GoodName,
                                             .AllBarcode, .TypeNumber,
                                             If(.SumUnit = 2, 0.5, 1), 0, 0, .SumUnit,
                                             .GoodCategoryBarcode)
                                End With
                            Else
                                ' Always true in this not-found branch; the copied-goods list is
                                ' tried before the entry is given up.
                                If DRGoods = -1 Then

                                    Dim CopiedGoodIndex As Integer
                                    CopiedGoodIndex = -1

                                    ' When the copied list has not been created the lookup is
                                    ' skipped and the index stays -1.
                                    If DataGridViewCopiedGoodsList IsNot Nothing Then
                                        CopiedGoodIndex = _
                                            DataGridViewCopiedGoodsList.ToList.FindIndex(Function(DR As DataGridViewCopiedGoods) _
                                                                                  DR.NumberBarcode = BarcodeNumber)
                                    End If
                                    If CopiedGoodIndex > -1 Then
                                        ' A copied entry points at a real good through its
                                        ' ExtraBarcode, and that good supplies the ID, name and
                                        ' unit.
                                        DRGoods = DataGridViewGoodsList.ToList.FindIndex(Function(DR As DataGridViewGoods) DR.AllBarcode = DataGridViewCopiedGoodsList(CopiedGoodIndex).ExtraBarcode)
                                        If DRGoods > -1 Then
                                            With DataGridViewGoodsList(DRGoods)
                                                ' The row shows the copied entry's own barcode and,
                                                ' unless CopiedTypeNumber is -1, its type number in
                                                ' place of the good's.
                                                AddToDGV(.GoodsID, .GoodIDBindingList(0), .GoodName,
                                                         DataGridViewCopiedGoodsList(CopiedGoodIndex).AllBarcode,
                                                         If(DataGridViewCopiedGoodsList(CopiedGoodIndex).CopiedTypeNumber = -1, .TypeNumber, DataGridViewCopiedGoodsList(CopiedGoodIndex).CopiedTypeNumber),
                                                         If(.SumUnit = 2, 0.5, 1),
                                                         0,
                                                         0, .SumUnit, .GoodCategoryBarcode)
                                            End With
                                        ElseIf BarcodeNumber.Length < 10 Then

                                            ' An unknown entry shorter than 10 characters is still
                                            ' sold as a generic line named MainLanguage(158) with
                                            ' ID 0, quantity 1 and SumUnit 1, the entry itself
                                            ' converted to an unsigned number as its barcode;
                                            ' longer unknown codes only raise the message.
                                            AddToDGV(0, 0, MainLanguage(158), CULng(BarcodeNumber), 0, 1, 0, 0,
                                                     1, 0)
                                        Else

                                            If MainFormRef.BooleanBarcode Then MsgBox(MainLanguage(93) _
                                                , MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading _
                                                , MainLanguage(102))

                                            If MainFormRef.BooleanBarcode = False Then
                                                MsgBox(MainLanguage(93) _
                                                       , MsgBoxStyle.Exclamation _
                                                       , MainLanguage(102))
                                            End If

                                        End If
                                    Else


                                        ' Same short-code fallback when no copied entry matches
                                        ' the entry.
                                        If BarcodeNumber.Length < 10 Then

                                            AddToDGV(0, 0, MainLanguage(158), CULng(BarcodeNumber), 0, 1, 0, 0,
                                                     1, 0)
                                        Else

                                            If MainFormRef.BooleanBarcode Then MsgBox(MainLanguage(93) _
                                                , MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading _
                                                , MainLanguage(102))

                                            If MainFormRef.BooleanBarcode = False Then
                                                MsgBox(MainLanguage(93) _
                                                       , MsgBoxStyle.Exclamation _
                                                       , MainLanguage(102))
                                            End If

                                        End If

                                    End If
                                End If
                            End If

                        End If

                    End If

                ElseIf PressStatus = PressStatuse.Number Then

                    ' The row changed is the one holding the first selected cell. Because Or
                    ' evaluates both sides, CDbl always runs, and non-numeric text ends in the
                    ' Catch.
                    If BarcodeNumber = GetString(11474) Or (CDbl(BarcodeNumber) > 0 And DGVSelectedGoods.SelectedCells.Count > 0) Then

                        ' The running total is adjusted in place: the row's old value, quantity
                        ' times price less the discount percent, is removed before the quantity is
                        ' overwritten and the new value is added afterwards. Example: quantity 2,
                        ' price 100, discount 10 removes 180; entering 3 adds back 270, a net rise
                        ' of 90.
                        TotalPriceTxt.Text -=
                            DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(
                                NumberCol_.Name).Value *
                            DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(PriceCol_.Name).Value *
                            (1 - DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(
                                DiscountPerCol_.Name).Value / 100)

                        DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(NumberCol_.Name).Value =
                            BarcodeNumber

                        DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(TotalPrice.Name).Value =
                            DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(
                                NumberCol_.Name).Value *
                            DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(PriceCol_.Name).Value *
                            (1 - DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(
                                DiscountPerCol_.Name).Value / 100)

                        TotalPriceTxt.Text +=
                            DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(
                                NumberCol_.Name).Value *
                            DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(PriceCol_.Name).Value *
                            (1 - DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(
                                DiscountPerCol_.Name).Value / 100)
                        ' After the late-bound text arithmetic, the total is converted back to a
                        ' number and written out with the format string from GetString(3733).
                        TotalPriceTxt.Text = (CDbl(TotalPriceTxt.Text) * 1).ToString(GetString(3733))

                        ' Cells are gathered first and deselected afterwards, because clearing
                        ' Selected inside the first loop would change SelectedCells while it is
                        ' being indexed; cells in the Radif column keep their selection.
                        Dim BLSelectedRowIndex As New List(Of Integer)
                        Dim BLSelectedColumnIndex As New List(Of Integer)
                        For i = 0 To DGVSelectedGoods.SelectedCells.Count - 1

                            If DGVSelectedGoods.Columns(DGVSelectedGoods.SelectedCells(i).ColumnIndex).Name =
                               Radif.Name Then
                                Continue For
                            Else
                                BLSelectedRowIndex.Add(DGVSelectedGoods.SelectedCells(i).RowIndex)
                                BLSelectedColumnIndex.Add(DGVSelectedGoods.SelectedCells(i).ColumnIndex)
                            End If
                        Next

                        For i = 0 To BLSelectedRowIndex.Count - 1
                            DGVSelectedGoods.Rows(BLSelectedRowIndex(i)).Cells(BLSelectedColumnIndex(i)).Selected = False
                        Next


                    End If

                    ' Runs whether or not the condition held, so any entry in this state returns
                    ' the form to good lookup.
                    PressStatus = PressStatuse.GoodID

                ElseIf PressStatus = PressStatuse.Discount Then
                    ' Same steps as the quantity branch, except that the entry becomes the row's
                    ' discount percent.
                    If BarcodeNumber = GetString(11474) Or (CDbl(BarcodeNumber) > 0 And DGVSelectedGoods.SelectedCells.Count > 0) Then

                        ' Example: quantity 2, price 100, discount 0 removes 200; entering 25 sets
                        ' the discount to 25 and adds back 150.
                        TotalPriceTxt.Text -=
                            (DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(
                                NumberCol_.Name).Value *
                             DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(
                                 PriceCol_.Name).Value) *
                            (1 - DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(
                                DiscountPerCol_.Name).Value / 100)

                        DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(DiscountPerCol_.Name).
                            Value = BarcodeNumber

                        DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(TotalPrice.Name).Value =
                            (DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(
                                NumberCol_.Name).Value *
                             DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(
                                 PriceCol_.Name).Value) *
                            (1 - DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(
                                DiscountPerCol_.Name).Value / 100)

                        TotalPriceTxt.Text +=
                            (DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(
                                NumberCol_.Name).Value *
                             DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(
                                 PriceCol_.Name).Value) *
                            (1 - DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(
                                DiscountPerCol_.Name).Value / 100)
                        TotalPriceTxt.Text = (CDbl(TotalPriceTxt.Text) * 1).ToString(GetString(3733))

                        Dim BLSelectedRowIndex As New List(Of Integer)
                        Dim BLSelectedColumnIndex As New List(Of Integer)
                        For i = 0 To DGVSelectedGoods.SelectedCells.Count - 1

                            If DGVSelectedGoods.Columns(DGVSelectedGoods.SelectedCells(i).ColumnIndex).Name =
                               Radif.Name Then
                                Continue For
                            Else
                                BLSelectedRowIndex.Add(DGVSelectedGoods.SelectedCells(i).RowIndex)
                                BLSelectedColumnIndex.Add(DGVSelectedGoods.SelectedCells(i).ColumnIndex)
                            End If
                        Next

                        For i = 0 To BLSelectedRowIndex.Count - 1
                            DGVSelectedGoods.Rows(BLSelectedRowIndex(i)).Cells(BLSelectedColumnIndex(i)).Selected = False
                        Next
                    End If

                    PressStatus = PressStatuse.GoodID

                End If

                ' Starts the one-shot timer whose tick resets the grid selection for the state set
                ' above.
                Timer1.Enabled = True

            End If


        Catch ex As Exception
            ' The exception is tagged with a fixed source string before it goes to
            ' ExceptionHandling.
            ex.Source = GetString(895259)
            ExceptionHandling(ex, True)
        End Try
        ' Cleared after success and failure alike, so the next entry starts from empty text.
        BarcodeNumber = ""

        ScrollTotatlRows()

    End Sub


    ''' <summary>
    ''' Runs once per enabling, since it disables Timer1 at its end. In the Non state it lays out
    ''' the panels and moves to GoodID; in any other state it clears the selection and selects the
    ''' first row's cell for that state.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        If PressStatus = PressStatuse.Non Then
            ' In every panel mode other than Barcode, Panel1 is pinned to the form's right edge.
            If Not (MainFormRef.PanelMode = PanelModes.Barcode) Then Panel1.Location = New Point(Me.Width - Panel1.Width, Panel1.Location.Y)
            Panel1.Height = Me.Height - 1
            If Panel1.Height < 681 Then Panel1.Height = Me.Height - 1
            ' Centres LeftandRight in the form height less 18; example: a form height of 700 and a
            ' control height of 100 give Y = 291.
            LeftandRight.Location = New Point(LeftandRight.Location.X, CInt(((Me.Height - 18) - LeftandRight.Height) / 2))


            PressStatus = PressStatuse.GoodID

        Else

            ' Unlike the clearing in ButtonClickCheck, Radif cells are deselected too; gathering
            ' first avoids changing SelectedCells while looping over it.
            Dim BLSelectedRowIndex As New List(Of Integer)
            Dim BLSelectedColumnIndex As New List(Of Integer)

            For i = 0 To DGVSelectedGoods.SelectedCells.Count - 1

                BLSelectedRowIndex.Add(DGVSelectedGoods.SelectedCells(i).RowIndex)
                BLSelectedColumnIndex.Add(DGVSelectedGoods.SelectedCells(i).ColumnIndex)

            Next
            For i = 0 To BLSelectedRowIndex.Count - 1
                DGVSelectedGoods.Rows(BLSelectedRowIndex(i)).Cells(BLSelectedColumnIndex(i)).Selected = False
            Next


            ' With rows present, the Radif cell of row 0 is selected in the GoodID state and the
            ' quantity cell in any other, and the grid scrolls to the top; an empty grid is left
            ' alone.
            If DGVSelectedGoods.Rows.Count > 0 Then
                If PressStatus = PressStatuse.GoodID Then
                    DGVSelectedGoods.Rows(0).Cells(Radif.Name).Selected = True
                Else
                    DGVSelectedGoods.Rows(0).Cells(NumberCol_.Name).Selected = True
                End If
                DGVSelectedGoods.FirstDisplayedScrollingRowIndex = 0
            End If
        End If


        ' Disabling here makes each enabling produce a single tick.
        Timer1.Enabled = False
    End Sub

End Class
End Namespace
