' Edits the good-settings form: it adds selected ingredients to a good's ingredient table or to a
' package, removes ingredient rows, and lets the user drag layout buttons into fixed slots. The
' add and remove handlers change the DataTables bound to the grids directly, and they set
' IndexSettingChange unless ResetButtFlag is set. The three Moving_ mouse handlers share drag
' state. MouseDown records the start X, MouseMove makes the button follow the cursor while
' MovingBut is true, and MouseUp snaps the button to a slot, shifts the buttons it passed over,
' writes slot indexes into DGVGoodType and re-sorts that grid.
Namespace RenreNo
Partial Public Class MenuGoodSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True from Moving_MouseDown until Moving_MouseUp; Moving_MouseMove only repositions the
    ''' button while it is set.
    ''' </summary>
    Private MovingBut As Boolean

    ''' <summary>
    ''' Slot positions for the layout buttons. The snapping in Moving_MouseUp treats slot 0 as the
    ''' rightmost and the last slot as the leftmost.
    ''' </summary>
    Private LayoutButPoints() As Point

    ''' <summary>
    ''' While set, the add and remove handlers do not mark IndexSettingChange.
    ''' </summary>
    Private ResetButtFlag As Boolean
    ''' <summary>
    ''' Only X is used: the dragged button's X when the drag started.
    ''' </summary>
    Private BeginPoint As Point
    Private EndMovePoint As Point
    Private ButSize As Size
    ''' <summary>
    ''' Inclusive upper bound for every loop over LayoutButt and LayoutButPoints.
    ''' </summary>
    Private IndexMovingBut As Integer
    Private LayoutButt() As Button
    Private IndexSettingChange As Boolean

    ''' <summary>
    ''' Both add buttons share this handler, and sender.Name picks the branch.
    ''' </summary>
    Private Sub AddButt_Click(sender As Button, e As EventArgs) Handles AddButt.Click, AddBuut.Click
        If Not ResetButtFlag Then
            IndexSettingChange = True
        End If
        If sender.Name = AddButt.Name Then
            Dim GoodIngredientTable = CType(DGVGood_Ingredient.DataSource, DataTable)
            ' With no good chosen, the warning shown depends on which radio button is checked; if
            ' none is checked, nothing is shown.
            If CBGood.Text = "" Then
                If RBGood.Checked Then
                    MsgBox(My.Resources.SelectGoodText, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Exclamation, My.Resources.MessageTitleText)
                ElseIf RBBespoken.Checked Then
                    MsgBox(My.Resources.IngredientSettingSelectIngredientRequiredText, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Exclamation, My.Resources.MessageTitleText)
                ElseIf RBIngredient.Checked Then
                    MsgBox(My.Resources.SelectIngredientOfGoodText, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Exclamation, My.Resources.MessageTitleText)
                End If
            Else
                For K = 0 To ListBox1.SelectedItems.Count - 1
                    Dim row = CType(ListBox1.SelectedItems(K), DataRowView)
                    ' Skips any ingredient the good already has, so selecting it twice never adds
                    ' a duplicate row.
                    Dim GoodRow As DataRow() = DGVGood_Ingredient.DataSource.Select($"{My.Resources.GoodIDCaption}={CBGood.SelectedValue} AND {My.Resources.BespokenIDCaption}={row(My.Resources.BespokenIDCaption)}")


                    If GoodRow.Length = 0 Then
                        Dim Result As DataTable = STGetDataTable($"Select * From {My.Resources.DatabaseBespokenName}..Ingredient Where {My.Resources.BespokenIDCaption}={CType(ListBox1.SelectedItems(K), DataRowView)(My.Resources.BespokenIDCaption)}", True, True, True, 30UI, False, True)

                        Dim NewRow = GoodIngredientTable.NewRow
                        NewRow(My.Resources.GoodIDCaption) = CBGood.SelectedValue
                        NewRow(My.Resources.BespokenIDCaption) = CType(ListBox1.SelectedItems(K), DataRowView)(My.Resources.BespokenIDCaption)
                        NewRow(My.Resources.BespokenNameCaption) = CType(ListBox1.SelectedItems(K), DataRowView)(My.Resources.BespokenNameCaption)
                        ' Starts with the list price divided by CurrencyRate. The first column of
                        ' the first row from the database query overrides it when that row exists
                        ' and is not null.
                        NewRow(My.Resources.Purchasingvalue) = CType(ListBox1.SelectedItems(K), DataRowView)(My.Resources.Purchasingvalue) / CurrencyRate
                        If Result.Rows.Count > 0 AndAlso Not Result.Rows(0)(0) Is DBNull.Value Then
                            NewRow(My.Resources.Purchasingvalue) = Result.Rows(0)(0)
                        End If
                        NewRow(My.Resources.UnitIDCaption) = 1
                        GoodIngredientTable.Rows.Add(NewRow)
                    End If
                Next

            End If
        ElseIf sender.Name = AddBuut.Name Then
            Try
                Dim PackageTable = CType(DGVPackageGood.DataSource, DataTable)


                ' Or evaluates both sides, so SelectedValue is read even when the text is empty.
                If CBPackage.Text = "" Or CBPackage.SelectedValue Is DBNull.Value Then
                    MsgBox(My.Resources.SelectGoodRequiredText, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Exclamation, My.Resources.MessageTitleText)

                Else
                    For K = 0 To ListBox2.SelectedItems.Count - 1
                        Dim row = CType(ListBox2.SelectedItems(K), DataRowView)
                        ' row(1) is the ingredient ID. If the package already has it, its count
                        ' goes up by one instead of a second row being added.
                        Dim PackageTableRow As DataRow() = DGVPackageGood.DataSource.Select($"{My.Resources.IngredientIDCaption}= {row(1)}")
                        If PackageTableRow.Length = 0 Then
                            Dim NewRow = PackageTable.NewRow
                            NewRow(My.Resources.PackageIDCaption) = CBPackage.SelectedValue
                            NewRow(My.Resources.GoodIDCaption) = ListBox2.SelectedItems(K)(1)
                            NewRow(My.Resources.Purchasingvalue) = IngredientLst.ToList.Find(Function(p) p.IngredientID = ListBox2.SelectedItems(K)(1)).Price / CurrencyRate
                            NewRow(My.Resources.DiscountPriceCaption) = 0
                            NewRow(My.Resources.NumberCaption) = 1
                            PackageTable.Rows.Add(NewRow)
                        Else
                            PackageTable.Select($"{My.Resources.IngredientIDCaption}= {row(1)}")(0)(My.Resources.NumberCaption) = PackageTableRow(0).Item(My.Resources.NumberCaption) + 1

                        End If

                    Next
                    ' The total is shown only when the configured subscription-box type exists in
                    ' GoodTypeLst.
                    Dim IndexNewSubscription = GoodTypeLst.ToList.FindIndex(Function(p) p.SubscriptionID = My.MySetting.BoxSubscriptionID)
                    If IndexNewSubscription > -1 Then
                        Dim TotalCost As Decimal = 0
                        ' Reads the grid, not the table, so rows with a null price or count are
                        ' skipped. Each row adds price × count × (1 − discount/100). For example,
                        ' 10 × 2 × (1 − 25/100) = 15.
                        For i = 0 To DGVPackageGood.RowCount - 1
                            If Not DGVPackageGood.Rows(i).Cells(PriceCol6.Name).Value Is DBNull.Value AndAlso Not DGVPackageGood.Rows(i).Cells(NumberCol6.Name).Value Is DBNull.Value Then
                                TotalCost += DGVPackageGood.Rows(i).Cells(PriceCol6.Name).Value * DGVPackageGood.Rows(i).Cells(NumberCol6.Name).Value * (1 - (DGVPackageGood.Rows(i).Cells(DiscountPerCol6.Name).Value / 100))
                            End If
                        Next
                        ' A zero total, such as when no rows were counted, falls back to the
                        ' subscription type's own price.
                        If TotalCost <> 0 Then
                            TotalCostLbPackage.Text = TotalCost.ToString("C2") & SubscriptionBoxPrice
                        Else
                            TotalCostLbPackage.Text = GoodTypeLst(IndexNewSubscription).Price.ToString("C2") & SubscriptionBoxPrice
                        End If
                    Else
                        MsgBox(My.Resources.InvalidSubscriptionBoxText, MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Exclamation, My.Resources.MessageTitleText)
                    End If
                End If


            Catch ex As Exception
                ' Any failure in the package branch is reported through ErrHandle, and no row is
                ' left half-built by this code.
                ErrHandle(ex, True)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, it removes rows from the good-ingredient table, not the package table.
    ''' </summary>
    Private Sub RemovePackageRowBut_Click(sender As Button, e As EventArgs) Handles RemoveButt.Click
        If Not ResetButtFlag Then
            IndexSettingChange = True
        End If
        Dim PackRow = CType(DGVGood_Ingredient.DataSource, DataTable)
        Dim RowIndexes As New List(Of Integer)
        ' Collects the ingredient ID of each selected cell's row. Several cells in one row give
        ' the same ID more than once, which is harmless because deleted rows are skipped below.
        For i = 0 To DGVGood_Ingredient.SelectedCells.Count - 1
            Dim RowIndexSelect = DGVGood_Ingredient.SelectedCells(i).RowIndex
            RowIndexes.Add(DGVGood_Ingredient.Rows(RowIndexSelect).Cells(IngredientIDCol4.Name).Value)
        Next
        RowIndexes.Sort()
        For r = 0 To RowIndexes.Count - 1
            ' Goes backwards because Delete on a newly added row removes it from the collection,
            ' which would shift the indexes of later rows. The RowState check is needed because
            ' reading a field of a Deleted row throws.
            For j = PackRow.Rows.Count - 1 To 0 Step -1
                If PackRow.Rows(j).RowState <> DataRowState.Deleted AndAlso PackRow.Rows(j)(My.Resources.BespokenIDCaption) = RowIndexes(r) Then
                    PackRow.Rows(j).Delete()
                End If
            Next
        Next
    End Sub

    Private Sub Moving_MouseDown(sender As Button, e As MouseEventArgs)
        MovingBut = True
        sender.BringToFront()
        BeginPoint.X = sender.Location.X
    End Sub


    ''' <summary>
    ''' Snap rule: past slot 0 goes to slot 0, past the last slot goes to the last slot, and
    ''' otherwise the button goes to the slot within half a button width. For example, with width 80
    ''' and slots at 400, 320 and 240, a drop at 390 snaps to 400. If no slot matches, the button
    ''' stays where it was dropped.
    ''' </summary>
    Private Sub Moving_MouseUp(sender As Button, e As MouseEventArgs)
        MovingBut = False
        EndMovePoint = sender.Location

        For i = 0 To IndexMovingBut
            If EndMovePoint.X > LayoutButPoints(0).X Then
                sender.Location = LayoutButPoints(0)
                Exit For
            ElseIf EndMovePoint.X < LayoutButPoints(LayoutButPoints.Length - 1).X Then
                sender.Location = LayoutButPoints(LayoutButPoints.Length - 1)
                Exit For
            ElseIf (LayoutButPoints(i).X + ButSize.Width / 2 > EndMovePoint.X And LayoutButPoints(i).X - ButSize.Width / 2 < EndMovePoint.X) Then
                sender.Location = LayoutButPoints(i)
                Exit For
            End If
        Next
        EndMovePoint.X = sender.Location.X

        ' A move of more than half a width counts as a reorder. Moving from 240 to 400 shifts the
        ' other buttons with X in [240, 400] left by 80, so 400 goes to 320 and 320 goes to 240,
        ' and each slot keeps one button.
        If EndMovePoint.X > BeginPoint.X + ButSize.Width / 2 Then
            For i = 0 To IndexMovingBut
                If LayoutButt(i).Name = sender.Name Then
                    Continue For
                End If
                If LayoutButt(i).Location.X >= BeginPoint.X And LayoutButt(i).Location.X <= EndMovePoint.X Then
                    LayoutButt(i).Location = New Point(LayoutButt(i).Location.X - ButSize.Width, LayoutButt(i).Location.Y)
                End If
            Next
        ElseIf EndMovePoint.X < BeginPoint.X - ButSize.Width / 2 Then
            For i = 0 To IndexMovingBut
                If LayoutButt(i).Name = sender.Name Then
                    Continue For
                End If

                If LayoutButt(i).Location.X <= BeginPoint.X And LayoutButt(i).Location.X >= EndMovePoint.X Then
                    LayoutButt(i).Location = New Point(LayoutButt(i).Location.X + ButSize.Width, LayoutButt(i).Location.Y)
                End If
            Next
        End If

        '   لتعيين ما يجب ان يكون عليه الزر
        For i = 0 To IndexMovingBut
            For j = 0 To IndexMovingBut

                ' The match is exact on both X and Y, so a button left between slots gets no
                ' index. The index j is stored on the DGVGoodType row whose type ID equals the
                ' button's Tag.
                If LayoutButt(i).Location = LayoutButPoints(j) Then

                    For k = 0 To DGVGoodType.Rows.Count - 1
                        If DGVGoodType.Rows(k).Cells(GoodTypeIDCol1.Name).Value = LayoutButt(i).Tag Then
                            DGVGoodType.Rows(k).Cells(LayoutIndexCol.Name).Value = j
                            Exit For
                        End If
                    Next
                    Exit For
                End If
            Next
        Next
        DGVGoodType.Sort(DGVGoodType.Columns(LayoutIndexCol.Name), System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    Private Sub Moving_MouseMove(sender As Button, e As MouseEventArgs)
        If MovingBut Then
            ' Centers the button on the cursor, using the screen position minus the form's
            ' location. Y is clamped to the bottom 100 pixels of the form's height, for example
            ' [500, 600] for a height of 600, and X is capped at the tab width minus 100.
            Dim ButtPoint = New Point((MousePosition.X - Me.Location.X) - sender.Width / 2, (MousePosition.Y - Me.Location.Y) - sender.Height / 2)
            If ButtPoint.Y > Me.Height Then
                ButtPoint.Y = Me.Height
            ElseIf ButtPoint.Y < Me.Height - 100 Then
                ButtPoint.Y = Me.Height - 100
            End If
            If ButtPoint.X > TabGoodType.Width - 100 Then
                ButtPoint.X = TabGoodType.Width - 100
            End If
            sender.Location = ButtPoint
        End If
    End Sub

    Private Sub MenuGoodSetting_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' Forwards to ResetButt_Click, passing Nothing for the general reset button and
    ''' TabGoodIngredient as the sender for the ingredient reset button.
    ''' </summary>
    Private Sub ButtonCollection_Click(sender As Button, e As EventArgs) Handles ResetButt.Click, ResetButtGoodIngredient.Click
        If sender.Name = ResetButt.Name Then
            ResetButt_Click(Nothing, Nothing)
        ElseIf sender.Name = ResetButtGoodIngredient.Name Then
            ResetButt_Click(TabGoodIngredient, Nothing)
        End If
    End Sub

    Private Sub DGVGoodType_CellValueChanged(sender As Object, e As EventArgs)
    End Sub

End Class
End Namespace
