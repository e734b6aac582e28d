' Handles cell clicks for the five settings grids of the goods menu, which cover goods, good
' types, ingredients, ingredient types and package goods. A click in an action column either
' changes the clicked row directly or opens a shared dialog form. Row values are copied into that
' dialog, the dialog is shown modally, and the row is written back only when it returns OK. Most
' branches that change a row also copy CashDayDate into a last-update column when the current grid
' has one. Each dialog is closed before it is set up again, because the same form instances are
' reused on every click.
Imports System.IO
Imports CalraRel
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports HD_Manager
Imports System.ServiceModel
Imports RenreNo.PrintRecipt
Imports LanviRa
Namespace RenreNo
Partial Public Class MenuGoodSetting
    Inherits Form

    ''' <summary>
    ''' One handler serves all five grids, so the branch is picked by the clicked column's name
    ''' rather than by which grid raised the event. Action columns exist only in the grids that use
    ''' them, so each branch works on the grid passed in. Reading a cell by a column name the grid
    ''' does not have would throw. That is why the last-update writes check Columns.Contains first.
    ''' </summary>
    Private Sub GridCellClick(ByVal grid As DataGridView, ByVal e As DataGridViewCellEventArgs) Handles DGVGood.CellClick, DGVGoodType.CellClick, DGVIngredient.CellClick, DGVIngredientType.CellClick, DGVPackageGood.CellClick
        ' RowIndex is -1 for column header clicks and ColumnIndex is -1 for row header clicks,
        ' and those are ignored.
        If e.RowIndex > -1 AndAlso e.ColumnIndex > -1 Then
            ' Clicking the delete column clears the row's child-ID list to DBNull; it does not
            ' remove the row itself.
            If grid.Columns(e.ColumnIndex).Name = DelCol.Name Then
                ' A DBNull here becomes an empty string when the child dialog is next opened.
                grid.Rows(e.RowIndex).Cells(ChildIDsCol.Name).Value = DBNull.Value
                ' LastupdateCol3 is stamped only in a grid that has it; in this handler,
                ' goods-grid branches use LastupdateCol3 and type-grid branches use LastupdateCol.
                If grid.Columns.Contains(LastupdateCol3.Name) Then grid.Rows(e.RowIndex).Cells(LastupdateCol3.Name).Value = CashDayDate
            ElseIf grid.Columns(e.ColumnIndex).Name = XDelCol.Name Then
                ' The X-delete column drops the parent link by setting the parent-ID cell to
                ' DBNull.
                grid.Rows(e.RowIndex).Cells(ParentIDCol.Name).Value = DBNull.Value
                If grid.Columns.Contains(LastupdateCol.Name) Then grid.Rows(e.RowIndex).Cells(LastupdateCol.Name).Value = CashDayDate
            ElseIf grid.Columns(e.ColumnIndex).Name = ParentIDCol.Name Then
                ' Closing first resets the reused dialog before its grid source and position are
                ' set again.
                SelectParent.Close()
                ' The row's good-type ID is handed to the dialog and also appended to the
                ' GetGoodType query text, so the candidate list depends on that ID.
                SelectParent.GoodTypeID = grid.Rows(e.RowIndex).Cells(GoodTypeIDCol1.Name).Value
                ' The table that LoadDataGrid returns is bound straight to the dialog's grid. The
                ' flags and the timeout of 30 are passed unchanged in every call in this handler.
                Dim table = LoadDataGrid(GetGoodType & SelectParent.GoodTypeID, True, True, True, 30, False, True)
                SelectParent.DGVGoodType.DataSource = table
                SelectParent.StartPosition = FormStartPosition.Manual
                ' Every dialog in this handler opens at the fixed screen point (500, 200), because
                ' StartPosition is set to Manual.
                SelectParent.Location = New Point(500, 200)
                If SelectParent.ShowDialog() = DialogResult.OK Then
                    ' A ParentID of -1 or lower from the dialog clears the parent cell to DBNull.
                    ' Any value of 0 or above is stored as the new parent.
                    If SelectParent.ParentID > -1 Then grid.Rows(e.RowIndex).Cells(ParentIDCol.Name).Value = SelectParent.ParentID Else grid.Rows(e.RowIndex).Cells(ParentIDCol.Name).Value = DBNull.Value
                    ' The timestamp is written only when the user confirms, so cancelling the
                    ' dialog leaves the row untouched.
                    If grid.Columns.Contains(LastupdateCol.Name) Then grid.Rows(e.RowIndex).Cells(LastupdateCol.Name).Value = CashDayDate
                End If
            ElseIf grid.Columns(e.ColumnIndex).Name = ParentIDIngredientType.Name Then
                SelectParent.Close()
                ' The ingredient-type grid reuses the good-type parent dialog and the same
                ' GetGoodType query, keyed by the ingredient type's ID instead.
                SelectParent.GoodTypeID = grid.Rows(e.RowIndex).Cells(IngredientTypeIDIngredientType.Name).Value
                Dim table = LoadDataGrid(GetGoodType & SelectParent.GoodTypeID, True, True, True, 30, False, True)
                SelectParent.DGVGoodType.DataSource = table
                SelectParent.StartPosition = FormStartPosition.Manual
                SelectParent.Location = New Point(500, 200)
                If SelectParent.ShowDialog() = DialogResult.OK Then
                    ' This uses the same -1 rule as the good-type branch, but writes into the
                    ' ingredient-type parent column.
                    If SelectParent.ParentID > -1 Then grid.Rows(e.RowIndex).Cells(ParentIDIngredientType.Name).Value = SelectParent.ParentID Else grid.Rows(e.RowIndex).Cells(ParentIDIngredientType.Name).Value = DBNull.Value
                    If grid.Columns.Contains(LastupdateCol.Name) Then grid.Rows(e.RowIndex).Cells(LastupdateCol.Name).Value = CashDayDate
                End If
            ElseIf grid.Columns(e.ColumnIndex).Name = ChildIDsCol.Name Then
                ' The child-selection dialog receives both the row's type ID and its good ID, so
                ' it knows which good it is editing.
                SelectParents.Close()
                SelectParents.GoodTypeID = grid.Rows(e.RowIndex).Cells(GoodTypeIDCol3.Name).Value
                SelectParents.GoodID = grid.Rows(e.RowIndex).Cells(GoodIDCol3.Name).Value
                ' DBNull is turned into an empty string on the way in. On the way out, an empty
                ' result is turned back into DBNull, so an empty list is always stored as DBNull.
                If grid.Rows(e.RowIndex).Cells(ChildIDsCol.Name).Value Is DBNull.Value Then
                    SelectParents.ChildIDs = ""
                Else
                    SelectParents.ChildIDs = grid.Rows(e.RowIndex).Cells(ChildIDsCol.Name).Value
                End If
                SelectParents.StartPosition = FormStartPosition.Manual
                SelectParents.Location = New Point(500, 200)
                ' The four controls follow one permission check on FormID plus "SaveButt". Without
                ' that claim the dialog can only be viewed: Save is hidden and the editing
                ' controls are disabled.
                SelectParents.SaveButt.Visible = Claim(FormID + "SaveButt")
                SelectParents.CBGood.Enabled = Claim(FormID + "SaveButt")
                SelectParents.AddButt.Enabled = Claim(FormID + "SaveButt")
                SelectParents.DGVChildren.Enabled = Claim(FormID + "SaveButt")
                If SelectParents.ShowDialog() = DialogResult.OK Then
                    ' An empty string from the dialog means the user removed every child, so the
                    ' cell is set back to DBNull.
                    If SelectParents.ChildIDs = "" Then
                        grid.Rows(e.RowIndex).Cells(ChildIDsCol.Name).Value = DBNull.Value
                    Else
                        grid.Rows(e.RowIndex).Cells(ChildIDsCol.Name).Value = SelectParents.ChildIDs
                    End If
                    If grid.Columns.Contains(LastupdateCol3.Name) Then grid.Rows(e.RowIndex).Cells(LastupdateCol3.Name).Value = CashDayDate
                End If
            ElseIf grid.Columns(e.ColumnIndex).Name = BespokenIDsCol3.Name Then
                SelectBespoken.Close()
                ' The dialog's TableName is the clicked column's DataPropertyName with the text of
                ' EditCol2's name removed. This lets one dialog serve several bound columns.
                SelectBespoken.TableName = grid.Columns(e.ColumnIndex).DataPropertyName.Replace(EditCol2.Name, "")
                ' This branch reads and writes the fixed BespokenIDsCol3 cell in the goods grid,
                ' and opens the dialog owned by this form.
                If grid.Rows(e.RowIndex).Cells(BespokenIDsCol3.Name).Value Is DBNull.Value Then
                    SelectBespoken.BespokenIDs = ""
                Else
                    SelectBespoken.BespokenIDs = grid.Rows(e.RowIndex).Cells(BespokenIDsCol3.Name).Value
                End If
                SelectBespoken.StartPosition = FormStartPosition.Manual
                SelectBespoken.Location = New Point(500, 200)
                ' Passing Me as owner keeps the dialog above this form while it is open.
                If SelectBespoken.ShowDialog(Me) = DialogResult.OK Then
                    If SelectBespoken.BespokenIDs = "" Then
                        grid.Rows(e.RowIndex).Cells(BespokenIDsCol3.Name).Value = DBNull.Value
                    Else
                        grid.Rows(e.RowIndex).Cells(BespokenIDsCol3.Name).Value = SelectBespoken.BespokenIDs
                    End If
                    If grid.Columns.Contains(LastupdateCol3.Name) Then grid.Rows(e.RowIndex).Cells(LastupdateCol3.Name).Value = CashDayDate
                End If
            ElseIf grid.Columns(e.ColumnIndex).Name = BespokenIDsCol.Name Or grid.Columns(e.ColumnIndex).Name = PackingIDsCol.Name Or grid.Columns(e.ColumnIndex).Name = ScoopIDsCol.Name Then
                SelectBespoken.Close()
                SelectBespoken.TableName = grid.Columns(e.ColumnIndex).DataPropertyName.Replace(EditCol2.Name, "")
                ' As in the other list branches, DBNull maps to an empty string on the way in and
                ' back to DBNull on the way out.
                If grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value Then
                    SelectBespoken.BespokenIDs = ""
                Else
                    SelectBespoken.BespokenIDs = grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                End If
                SelectBespoken.StartPosition = FormStartPosition.Manual
                SelectBespoken.Location = New Point(500, 200)
                If SelectBespoken.ShowDialog() = DialogResult.OK Then
                    If SelectBespoken.BespokenIDs = "" Then
                        grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                    Else
                        grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = SelectBespoken.BespokenIDs
                    End If
                    ' Unlike the BespokenIDsCol3 branch, this one stamps LastupdateCol, matching
                    ' the grids these three columns belong to.
                    If grid.Columns.Contains(LastupdateCol.Name) Then grid.Rows(e.RowIndex).Cells(LastupdateCol.Name).Value = CashDayDate
                End If
            ElseIf grid.Columns(e.ColumnIndex).Name.Contains("MinValCol") Then
            ElseIf grid.Columns(e.ColumnIndex).Name = EditCol3.Name Then
                ' The first visible row is saved before editing, because refreshing the search
                ' after OK reloads the grid and would lose the scroll position.
                FirstRowIndex = grid.FirstDisplayedScrollingRowIndex
                AddGood.Close()
                ' Each combo gets its DataSource, DisplayMember and ValueMember before any
                ' SelectedValue is set below. SelectedValue can only match rows once ValueMember
                ' is in place.
                Dim table = LoadDataGrid(GetGoodLayOut, True, True, True, 30, False, True)
                AddGood.CBLayOutID.DataSource = table
                AddGood.CBLayOutID.DisplayMember = TopicCol2.Name
                AddGood.CBLayOutID.ValueMember = IDCol.Name
                table = LoadDataGrid(GetGoodType_Secondary, True, True, True, 30, False, True)
                AddGood.CBGoodTypeID.DataSource = table
                AddGood.CBGoodTypeID.DisplayMember = TopicCol2.Name
                AddGood.CBGoodTypeID.ValueMember = IDCol1.Name
                ' Units come from Classes.GetUnitGood rather than from a database query, but are
                ' bound in the same way as the other combos.
                AddGood.CBUnit.DataSource = Classes.GetUnitGood
                AddGood.CBUnit.DisplayMember = TopicCol2.Name
                AddGood.CBUnit.ValueMember = ValueUnitCol.Name
                ' Pictures, topic, brand and size are cleared first so values from the previously
                ' edited good do not carry over into this one.
                AddGood.PicM.Image = Nothing
                AddGood.PicL.Image = Nothing
                AddGood.TopicTxt.Text = ""
                AddGood.BrandTxt.Text = ""
                AddGood.SizeTypeIDVal.Value = 0
                AddGood.Text = "Edit"
                ' Good ID, topic, price and the Active flag are read without a DBNull check, so
                ' these cells are expected to hold values.
                AddGood.GoodIDTxt.Text = grid.Rows(e.RowIndex).Cells(GoodIDCol3.Name).Value
                ' A missing last-image-update value is passed as 0.
                AddGood.LastImageUpdate = If(grid.Rows(e.RowIndex).Cells(LastImageUpdateCol3.Name).Value Is DBNull.Value, 0, grid.Rows(e.RowIndex).Cells(LastImageUpdateCol3.Name).Value)
                AddGood.TopicTxt.Text = grid.Rows(e.RowIndex).Cells(TopicCol3.Name).Value
                AddGood.TopicEnTxt.Text = If(grid.Rows(e.RowIndex).Cells(TopicEnCol3.Name).Value Is DBNull.Value, "", grid.Rows(e.RowIndex).Cells(TopicEnCol3.Name).Value)
                AddGood.TopicArTxt.Text = If(grid.Rows(e.RowIndex).Cells(TopicArCol3.Name).Value Is DBNull.Value, "", grid.Rows(e.RowIndex).Cells(TopicArCol3.Name).Value)
                AddGood.PriceTxt.Text = grid.Rows(e.RowIndex).Cells(PriceCol3.Name).Value
                AddGood.PriceKioskTxt.Text = If(grid.Rows(e.RowIndex).Cells(PriceKioskCol.Name).Value Is DBNull.Value, "", grid.Rows(e.RowIndex).Cells(PriceKioskCol.Name).Value)
                ' A missing old price is shown as 0, while a missing kiosk price is shown as an
                ' empty string.
                AddGood.OldPriceTxt.Text = If(grid.Rows(e.RowIndex).Cells(OldPriceCol.Name).Value Is DBNull.Value, 0, grid.Rows(e.RowIndex).Cells(OldPriceCol.Name).Value)
                ' The tax cell is converted to Decimal and formatted with "G"; DBNull is treated
                ' as 0 before the conversion.
                AddGood.TaxTxt.Text = Convert.ToDecimal(If(grid.Rows(e.RowIndex).Cells(TaxCol3.Name).Value Is DBNull.Value, 0, grid.Rows(e.RowIndex).Cells(TaxCol3.Name).Value)).ToString("G")
                AddGood.BarcodeTxt.Text = If(grid.Rows(e.RowIndex).Cells(BarcodeCol3.Name).Value Is DBNull.Value, "", grid.Rows(e.RowIndex).Cells(BarcodeCol3.Name).Value)
                AddGood.CBUnit.SelectedValue = grid.Rows(e.RowIndex).Cells(UnitIDCol3.Name).Value
                AddGood.CBLayOutID.SelectedValue = grid.Rows(e.RowIndex).Cells(LayOutIDCol3.Name).Value
                AddGood.CBGoodTypeID.SelectedValue = grid.Rows(e.RowIndex).Cells(GoodTypeIDCol3.Name).Value
                ' The scoop count defaults to 0 when the cell is DBNull.
                AddGood.NUDScoopNumber.Value = If(grid.Rows(e.RowIndex).Cells(ScoopNumberCol.Name).Value Is DBNull.Value, 0, grid.Rows(e.RowIndex).Cells(ScoopNumberCol.Name).Value)
                ' Printer IDs, store IDs, week plan, kiosk IDs, vending IDs and discount lists are
                ' passed as Nothing when DBNull, so the dialog can tell a missing value from an
                ' empty one.
                AddGood.PrinterIDs = If(grid.Rows(e.RowIndex).Cells(PrinterIDsCol3.Name).Value Is DBNull.Value, Nothing, grid.Rows(e.RowIndex).Cells(PrinterIDsCol3.Name).Value)
                AddGood.CBActive.Checked = grid.Rows(e.RowIndex).Cells(ActiveCol3.Name).Value
                ' Each optional flag falls back to False when its cell is DBNull.
                AddGood.CBActiveKiosk.Checked = If(grid.Rows(e.RowIndex).Cells(ActiveKioskCol3.Name).Value Is DBNull.Value, False, grid.Rows(e.RowIndex).Cells(ActiveKioskCol3.Name).Value)
                AddGood.CBActiveNet.Checked = If(grid.Rows(e.RowIndex).Cells(ActiveNetCol3.Name).Value Is DBNull.Value, False, grid.Rows(e.RowIndex).Cells(ActiveNetCol3.Name).Value)
                AddGood.CBProPosed.Checked = If(grid.Rows(e.RowIndex).Cells(ProposedCol3.Name).Value Is DBNull.Value, False, grid.Rows(e.RowIndex).Cells(ProposedCol3.Name).Value)
                AddGood.CBBestSelling.Checked = If(grid.Rows(e.RowIndex).Cells(BestSellingCol3.Name).Value Is DBNull.Value, False, grid.Rows(e.RowIndex).Cells(BestSellingCol3.Name).Value)
                AddGood.CBSerialize.Checked = If(grid.Rows(e.RowIndex).Cells(SerializeCol3.Name).Value Is DBNull.Value, False, grid.Rows(e.RowIndex).Cells(SerializeCol3.Name).Value)
                AddGood.CBShowBespoken.Checked = If(grid.Rows(e.RowIndex).Cells(ShowBespokenCol3.Name).Value Is DBNull.Value, False, grid.Rows(e.RowIndex).Cells(ShowBespokenCol3.Name).Value)
                ' The images are not stored in the grid, so both image columns are fetched by
                ' GoodID in a separate query. Rows(0) assumes that query returns at least one row.
                Dim Table_Image As DataTable = LoadDataGrid("SELECT Image_PosM, Image_PosL FROM Goods WHERE GoodID=" & CLng(grid.Rows(e.RowIndex).Cells(GoodIDCol3.Name).Value), True, True, True, 30, False, True)
                ' Column 0 of the image query holds Image_PosM for PicM, and column 1 holds
                ' Image_PosL for PicL. A DBNull in either column leaves that picture empty.
                If Table_Image.Rows(0).Item(0) IsNot DBNull.Value Then
                    Dim bytes As Byte() = Table_Image.Rows(0).Item(0)
                    ' The MemoryStream is not disposed because GDI+ needs the source stream to
                    ' stay open for as long as an image loaded by Image.FromStream is in use.
                    Dim ms As New IO.MemoryStream(bytes)
                    Dim i As Image = Image.FromStream(ms)
                    AddGood.PicM.Image = i
                End If
                If Table_Image.Rows(0).Item(1) IsNot DBNull.Value Then
                    Dim bytes As Byte() = Table_Image.Rows(0).Item(1)
                    Dim ms As New IO.MemoryStream(bytes)
                    Dim i As Image = Image.FromStream(ms)
                    AddGood.PicL.Image = i
                End If
                ' FormattedValue gives the tag the cell's display value instead of the raw DBNull.
                AddGood.Butt_Bespoken.Tag = grid.Rows(e.RowIndex).Cells(BespokenIDsCol3.Name).FormattedValue
                AddGood.DesTxt.Text = If(grid.Rows(e.RowIndex).Cells(DesCol.Name).Value Is DBNull.Value, "", grid.Rows(e.RowIndex).Cells(DesCol.Name).Value)
                AddGood.DesEnTxt.Text = If(grid.Rows(e.RowIndex).Cells(DesEnCol.Name).Value Is DBNull.Value, "", grid.Rows(e.RowIndex).Cells(DesEnCol.Name).Value)
                AddGood.DesArTxt.Text = If(grid.Rows(e.RowIndex).Cells(DesArCol.Name).Value Is DBNull.Value, "", grid.Rows(e.RowIndex).Cells(DesArCol.Name).Value)
                ' Selectable is the only good flag that defaults to True when the cell is DBNull.
                AddGood.CBSelecteble.Checked = If(grid.Rows(e.RowIndex).Cells(SeleCtebleCol3.Name).Value Is DBNull.Value, True, grid.Rows(e.RowIndex).Cells(SeleCtebleCol3.Name).Value)
                AddGood.NUDSellingMaxVal.Value = If(grid.Rows(e.RowIndex).Cells(Selling_MaxValCol.Name).Value Is DBNull.Value, 0, grid.Rows(e.RowIndex).Cells(Selling_MaxValCol.Name).Value)
                ' A stored minimum below the control's Minimum is replaced by 0 instead of being
                ' assigned, because NumericUpDown throws when given a value outside its range. For
                ' example, with Minimum 0 a stored -3 becomes 0.
                AddGood.NUDSellingMinVal.Value = If(grid.Rows(e.RowIndex).Cells(Selling_MinValCol.Name).Value Is DBNull.Value, 0, If(grid.Rows(e.RowIndex).Cells(Selling_MinValCol.Name).Value < AddGood.NUDSellingMinVal.Minimum, 0, grid.Rows(e.RowIndex).Cells(Selling_MinValCol.Name).Value))
                ' The store minimum uses the same clamp to 0 as the selling minimum above.
                AddGood.NUDStoreMinVal.Value = If(grid.Rows(e.RowIndex).Cells(Store_MinValCol.Name).Value Is DBNull.Value, 0, If(grid.Rows(e.RowIndex).Cells(Store_MinValCol.Name).Value < AddGood.NUDStoreMinVal.Minimum, 0, grid.Rows(e.RowIndex).Cells(Store_MinValCol.Name).Value))
                ' The kiosk store minimum uses the same clamp.
                AddGood.NUDStoreKioskMinVal.Value = If(grid.Rows(e.RowIndex).Cells(StoreKiosk_MinValCol.Name).Value Is DBNull.Value, 0, If(grid.Rows(e.RowIndex).Cells(StoreKiosk_MinValCol.Name).Value < AddGood.NUDStoreKioskMinVal.Minimum, 0, grid.Rows(e.RowIndex).Cells(StoreKiosk_MinValCol.Name).Value))
                AddGood.StoreIDs = If(grid.Rows(e.RowIndex).Cells(StoreIDsCol3.Name).Value Is DBNull.Value, Nothing, grid.Rows(e.RowIndex).Cells(StoreIDsCol3.Name).Value)
                ' DBNull maps to -1 for the discount percentage, so this control's range must
                ' include -1 for the assignment to succeed.
                AddGood.NUDDiscountPer.Value = If(grid.Rows(e.RowIndex).Cells(DiscountPerCol3.Name).Value Is DBNull.Value, -1, grid.Rows(e.RowIndex).Cells(DiscountPerCol3.Name).Value)
                AddGood.NUDPreparationTime.Value = If(grid.Rows(e.RowIndex).Cells(PreparationTimeCol.Name).Value Is DBNull.Value, 0, grid.Rows(e.RowIndex).Cells(PreparationTimeCol.Name).Value)
                ' The special discount follows the same DBNull-to-minus-one rule as the normal
                ' discount.
                AddGood.NUDSpecialDiscountPer.Value = If(grid.Rows(e.RowIndex).Cells(SpecialDiscountperCol3.Name).Value Is DBNull.Value, -1, grid.Rows(e.RowIndex).Cells(SpecialDiscountperCol3.Name).Value)
                AddGood.WeekPlan = If(grid.Rows(e.RowIndex).Cells(WeekPlanCol3.Name).Value Is DBNull.Value, Nothing, grid.Rows(e.RowIndex).Cells(WeekPlanCol3.Name).Value)
                AddGood.KioskIDs = If(grid.Rows(e.RowIndex).Cells(KioskIDsCol3.Name).Value Is DBNull.Value, Nothing, grid.Rows(e.RowIndex).Cells(KioskIDsCol3.Name).Value)
                AddGood.VendingIDs = If(grid.Rows(e.RowIndex).Cells(VendingIDsCol3.Name).Value Is DBNull.Value, Nothing, grid.Rows(e.RowIndex).Cells(VendingIDsCol3.Name).Value)
                ' The prices cell holds a packed byte array of unsigned 32-bit values. Both DBNull
                ' and Nothing leave Prices as Nothing.
                If grid.Rows(e.RowIndex).Cells(PricesCol3.Name).Value IsNot DBNull.Value And grid.Rows(e.RowIndex).Cells(PricesCol3.Name).Value IsNot Nothing Then
                    Dim bytes As Byte() = CType(grid.Rows(e.RowIndex).Cells(PricesCol3.Name).Value, Byte())
                    Dim results = New List(Of UInteger)()
                    ' Each step of 4 bytes becomes one UInteger in the machine's byte order. For
                    ' example, 12 bytes give three prices. A length that is not a multiple of 4
                    ' makes ToUInt32 throw on the last partial group.
                    For index = 0 To bytes.Length - 1 Step 4
                        results.Add(BitConverter.ToUInt32(bytes, index))
                    Next
                    AddGood.Prices = results.ToArray()
                Else
                    AddGood.Prices = Nothing
                End If
                AddGood.DiscountPers = If(grid.Rows(e.RowIndex).Cells(DiscountPersCol3.Name).Value Is DBNull.Value, Nothing, grid.Rows(e.RowIndex).Cells(DiscountPersCol3.Name).Value)
                ' After OK, the row is stamped and the goods search runs again to reload the grid.
                ' The saved scroll position is restored only if the reload returned rows.
                If AddGood.ShowDialog(Me) = DialogResult.OK Then
                    If grid.Columns.Contains(LastupdateCol3.Name) Then grid.Rows(e.RowIndex).Cells(LastupdateCol3.Name).Value = CashDayDate
                    SearchTxt_TextChanged(SearchTxtGood, Nothing)
                    ' FirstRowIndex is -1 when no row was displayed, and in that case the scroll
                    ' position is not restored.
                    If grid.Rows.Count > 0 Then If FirstRowIndex > -1 Then grid.FirstDisplayedScrollingRowIndex = FirstRowIndex
                End If
            ElseIf grid.Columns(e.ColumnIndex).Name = EditCol.Name Then
                ' For good types, the scroll position is restored after the dialog whatever result
                ' it returns.
                FirstRowIndex = grid.FirstDisplayedScrollingRowIndex
                AddGoodType.Close()
                ' For an admin layout, the dialog's Label2 is relabelled "ID".
                If LayOutID = AdminTypes.Admin Then AddGoodType.Label2.Text = "ID"
                Dim table = LoadDataGrid(GetLayOut, True, True, True, 30, False, True)
                AddGoodType.CBLayout.DataSource = table
                AddGoodType.CBLayout.DisplayMember = TopicCol2.Name
                AddGoodType.CBLayout.ValueMember = IDCol.Name
                ' An extra row with the LayOutSelete caption and a DBNull ID is added to the
                ' category list, so a type with no category can still select an item.
                table = LoadDataGrid(GetCategories, True, True, True, 30, False, True)
                Dim newRow As DataRow = table.NewRow()
                newRow(TopicCol2.Name) = LayOutSelete
                newRow(IDCol.Name) = DBNull.Value
                table.Rows.Add(newRow)
                AddGoodType.CBCategory.DataSource = table
                AddGoodType.CBCategory.DisplayMember = TopicCol2.Name
                AddGoodType.CBCategory.ValueMember = IDCol.Name
                table = LoadDataGrid(GetPrinters, True, True, True, 30, False, True)
                ' Two extra rows are added to the printer list: the LayOutSelete caption with a
                ' DBNull ID, and NoPrinterName with ID 0. A missing printer and "no printer"
                ' therefore map to different items.
                Dim printerRow As DataRow = table.NewRow()
                printerRow(TopicCol3.Name) = LayOutSelete
                printerRow(IDCol3.Name) = DBNull.Value
                table.Rows.Add(printerRow)
                printerRow = table.NewRow()
                printerRow(TopicCol3.Name) = NoPrinterName
                printerRow(IDCol3.Name) = 0
                table.Rows.Add(printerRow)
                ' Both printer combos are bound to the same DataTable. Each gets its own
                ' BindingContext so that choosing a printer in one does not move the current
                ' position of the other.
                AddGoodType.CBPrinterID.BindingContext = New BindingContext
                AddGoodType.CBPrinterID.DataSource = table
                AddGoodType.CBPrinterID.DisplayMember = TopicCol3.Name
                AddGoodType.CBPrinterID.ValueMember = IDCol3.Name
                AddGoodType.CBPrinterIDKiosk.BindingContext = New BindingContext
                AddGoodType.CBPrinterIDKiosk.DataSource = table
                AddGoodType.CBPrinterIDKiosk.DisplayMember = TopicCol3.Name
                AddGoodType.CBPrinterIDKiosk.ValueMember = IDCol3.Name
                AddGoodType.MidPic.Image = Nothing
                ' The previous GIF is disposed before it is replaced. Image.FromFile keeps tmp.gif
                ' locked until the image is disposed, and that file is rewritten below.
                If AddGoodType.GifPic.Image IsNot Nothing Then AddGoodType.GifPic.Image.Dispose()
                AddGoodType.GifPic.Image = Nothing
                AddGoodType.TopicTxt.Text = ""
                ' Stores feed a checked list box whose values come from IDCol2.
                table = LoadDataGrid(GetStores, True, True, True, 30, False, True)
                AddGoodType.CLB_Stores.DataSource = table
                AddGoodType.CLB_Stores.DisplayMember = TopicCol2.Name
                AddGoodType.CLB_Stores.ValueMember = IDCol2.Name
                AddGoodType.Text = "Edit"
                ' The type ID, topic, layout, printers and Active flag are read without DBNull
                ' checks.
                AddGoodType.GoodTypeIDTxt.Text = grid.Rows(e.RowIndex).Cells(GoodTypeIDCol1.Name).Value
                AddGoodType.LastImageUpdate = If(grid.Rows(e.RowIndex).Cells(LastImageUpdateCol.Name).Value Is DBNull.Value, 0, grid.Rows(e.RowIndex).Cells(LastImageUpdateCol.Name).Value)
                With AddGoodType
                    .TopicTxt.Text = grid.Rows(e.RowIndex).Cells(TopicCol1.Name).Value
                    .TopicEnTxt.Text = If(grid.Rows(e.RowIndex).Cells(TopicEnCol1.Name).Value Is DBNull.Value, "", grid.Rows(e.RowIndex).Cells(TopicEnCol1.Name).Value)
                    .TopicArTxt.Text = If(grid.Rows(e.RowIndex).Cells(TopicArCol1.Name).Value Is DBNull.Value, "", grid.Rows(e.RowIndex).Cells(TopicArCol1.Name).Value)
                    .CBLayout.SelectedValue = grid.Rows(e.RowIndex).Cells(LayOutIDCol1.Name).Value
                    .CBPrinterID.SelectedValue = grid.Rows(e.RowIndex).Cells(PrinterIDCol1.Name).Value
                    .CBPrinterIDKiosk.SelectedValue = grid.Rows(e.RowIndex).Cells(KioskPrinterIDCol1.Name).Value
                    .CBActive.Checked = grid.Rows(e.RowIndex).Cells(ActiveCol1.Name).Value
                    .CBActiveNet.Checked = If(grid.Rows(e.RowIndex).Cells(ActiveNetCol1.Name).Value Is DBNull.Value, False, grid.Rows(e.RowIndex).Cells(ActiveNetCol1.Name).Value)
                    .CBActiveKiosk.Checked = If(grid.Rows(e.RowIndex).Cells(ActiveKioskCol1.Name).Value Is DBNull.Value, False, grid.Rows(e.RowIndex).Cells(ActiveKioskCol1.Name).Value)
                    ' When there is no middle image, the grid cell itself is set to Nothing and
                    ' MidPic stays cleared from above.
                    If grid.Rows(e.RowIndex).Cells(ImaCol1.Name).Value Is DBNull.Value Then
                        grid.Rows(e.RowIndex).Cells(ImaCol1.Name).Value = Nothing
                    Else
                        ' As with the good images, this stream stays open for the life of the
                        ' image.
                        Dim fileBytes As Byte() = grid.Rows(e.RowIndex).Cells(ImaCol1.Name).Value
                        Dim ms As New MemoryStream(fileBytes)
                        AddGoodType.MidPic.Image = Image.FromStream(ms)
                    End If

                    ' The raw GIF bytes are kept in Gif_Bytes, apart from the displayed picture.
                    .Gif_Bytes = If(grid.Rows(e.RowIndex).Cells(GifCol1.Name).Value Is DBNull.Value, Nothing, grid.Rows(e.RowIndex).Cells(GifCol1.Name).Value)
                    If grid.Rows(e.RowIndex).Cells(GifCol1.Name).Value IsNot DBNull.Value Then
                        Dim fileBytes As Byte() = grid.Rows(e.RowIndex).Cells(GifCol1.Name).Value
                        Using ms = New MemoryStream(fileBytes)
                            ' The GIF is written to tmp.gif under the startup path and loaded from
                            ' that file, so the picture is read from disk rather than from the
                            ' MemoryStream.
                            File.WriteAllBytes(Application.StartupPath + "\tmp.gif", fileBytes)
                            AddGoodType.GifPic.Image = System.Drawing.Image.FromFile(Application.StartupPath + "\tmp.gif")
                        End Using
                    End If

                    ' Store, kiosk, page, offer and settings values pass Nothing to the dialog
                    ' when their cells are DBNull.
                    .StoreIDs = If(grid.Rows(e.RowIndex).Cells(StoreIDsCol1.Name).Value Is DBNull.Value, Nothing, grid.Rows(e.RowIndex).Cells(StoreIDsCol1.Name).Value)
                    .CBCategory.SelectedValue = grid.Rows(e.RowIndex).Cells(CategoryIDCol.Name).Value
                    .CBScoopActive.Checked = If(grid.Rows(e.RowIndex).Cells(ScoopActiveCol.Name).Value Is DBNull.Value, False, grid.Rows(e.RowIndex).Cells(ScoopActiveCol.Name).Value)
                    .CBSecondary.Checked = If(grid.Rows(e.RowIndex).Cells(SecondaryCol.Name).Value Is DBNull.Value, False, grid.Rows(e.RowIndex).Cells(SecondaryCol.Name).Value)
                    .CBSelectable.Checked = If(grid.Rows(e.RowIndex).Cells(SelectableCol1.Name).Value Is DBNull.Value, False, grid.Rows(e.RowIndex).Cells(SelectableCol1.Name).Value)
                    ' Both discounts for a type default to -1 when DBNull, as they do for goods.
                    .NUDDiscountPer.Value = If(grid.Rows(e.RowIndex).Cells(DiscountPerCol1.Name).Value Is DBNull.Value, -1, grid.Rows(e.RowIndex).Cells(DiscountPerCol1.Name).Value)
                    .NUDSpecialDiscountPer.Value = If(grid.Rows(e.RowIndex).Cells(SpecialDiscountPerCol1.Name).Value Is DBNull.Value, -1, grid.Rows(e.RowIndex).Cells(SpecialDiscountPerCol1.Name).Value)
                    .KioskIDs = If(grid.Rows(e.RowIndex).Cells(KioskIDsCol1.Name).Value Is DBNull.Value, Nothing, grid.Rows(e.RowIndex).Cells(KioskIDsCol1.Name).Value)
                    .PagesManagement = If(grid.Rows(e.RowIndex).Cells(PageManagementCol.Name).Value Is DBNull.Value, Nothing, grid.Rows(e.RowIndex).Cells(PageManagementCol.Name).Value)
                    .OffersManagement = If(grid.Rows(e.RowIndex).Cells(OfferManagementCol.Name).Value Is DBNull.Value, Nothing, grid.Rows(e.RowIndex).Cells(OfferManagementCol.Name).Value)
                    .Settings = If(grid.Rows(e.RowIndex).Cells(Col_Settings.Name).Value Is DBNull.Value, Nothing, grid.Rows(e.RowIndex).Cells(Col_Settings.Name).Value)
                    ' The message box gets Nothing, which a TextBox shows as empty, when the
                    ' message cell is DBNull.
                    .Txt_Msg.Text = If(grid.Rows(e.RowIndex).Cells(Col_Message.Name).Value Is DBNull.Value, Nothing, grid.Rows(e.RowIndex).Cells(Col_Message.Name).Value)
                    ' The colour is stored as four bytes in alpha, red, green, blue order. For
                    ' example, {255, 0, 128, 0} gives an opaque green. The same order is stored
                    ' back into By.
                    If grid.Rows(e.RowIndex).Cells(ColorCol1.Name).Value IsNot DBNull.Value Then
                        ' The cell value is indexed with late binding, so it must hold at least
                        ' four elements when it is not DBNull.
                        Dim selectedColor As Color = Color.FromArgb(grid.Rows(e.RowIndex).Cells(ColorCol1.Name).Value(0), grid.Rows(e.RowIndex).Cells(ColorCol1.Name).Value(1), grid.Rows(e.RowIndex).Cells(ColorCol1.Name).Value(2), grid.Rows(e.RowIndex).Cells(ColorCol1.Name).Value(3))
                        AddGoodType.ColorSelectButt.BackColor = selectedColor
                        AddGoodType.By = {selectedColor.A, selectedColor.R, selectedColor.G, selectedColor.B}
                    End If
                End With
                If AddGoodType.ShowDialog(Me) = DialogResult.OK Then SearchTxt_TextChanged(SearchTxtGoodType, Nothing)
                ' This runs outside the OK check, so the scroll position is restored even when
                ' editing is cancelled.
                If FirstRowIndex > -1 Then grid.FirstDisplayedScrollingRowIndex = FirstRowIndex

            ElseIf grid.Columns(e.ColumnIndex).Name = DelCol6.Name Then
                ' The row is deleted through the grid's bound table, by the same index as the
                ' clicked grid row, and the package total is then worked out again from the
                ' remaining rows.
                grid.DataSource.Rows(e.RowIndex).Delete()
                Dim TotalCost As Decimal = 0
                ' With no rows left, the total stays 0.
                If grid.RowCount > 0 Then
                    For b = 0 To grid.RowCount - 1
                        ' Each line costs price × count × (1 − discount/100). For example, 10000 ×
                        ' 2 × (1 − 15/100) = 17000.
                        TotalCost += grid.Rows(b).Cells(PriceCol6.Name).Value * grid.Rows(b).Cells(NumberCol6.Name).Value * (1 - (grid.Rows(b).Cells(DiscountPerCol6.Name).Value / 100))
                    Next
                End If
                ' "N0" rounds to a whole number with group separators, and PreTxt is appended
                ' after it.
                TotalCostLbPackage.Text = TotalCost.ToString("N0") + PreTxt
            ElseIf grid.Columns(e.ColumnIndex).Name = StoreIDsCol1.Name Or grid.Columns(e.ColumnIndex).Name = StoreIDsCol2.Name Or grid.Columns(e.ColumnIndex).Name = StoreIDsCol3.Name Then
                ' SelectItem serves three store columns. Ingredient and good stores set a form
                ' type, but StoreIDsCol1 sets none, so the type from the dialog's previous use
                ' stays in place.
                SelectItem.Close()
                If grid.Columns(e.ColumnIndex).Name = StoreIDsCol2.Name Then
                    SelectItem.theFormType = SelectItem.FormType.Ingredient
                ElseIf grid.Columns(e.ColumnIndex).Name = StoreIDsCol3.Name Then
                    SelectItem.theFormType = SelectItem.FormType.Good
                End If
                ' DBNull is passed as Nothing, and Nothing or an empty array returned on OK is
                ' stored back as DBNull.
                If grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value Then
                    SelectItem.IDs = grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                Else
                    SelectItem.IDs = Nothing
                End If
                If SelectItem.ShowDialog() = DialogResult.OK Then
                    If SelectItem.IDs Is Nothing OrElse SelectItem.IDs.Length = 0 Then
                        grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                    Else
                        grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = SelectItem.IDs
                    End If
                    If grid.Columns.Contains(LastupdateCol.Name) Then grid.Rows(e.RowIndex).Cells(LastupdateCol.Name).Value = CashDayDate
                End If
            ElseIf grid.Columns(e.ColumnIndex).Name = Col_Defect.Name Then
                SelectItem.Close()
                ' The defect column reuses SelectItem in Bespoken mode and follows the same
                ' DBNull-to-Nothing rules.
                If grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value Then SelectItem.IDs = grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Else SelectItem.IDs = Nothing
                SelectItem.theFormType = SelectItem.FormType.Bespoken
                If SelectItem.ShowDialog() = DialogResult.OK Then
                    If SelectItem.IDs Is Nothing OrElse SelectItem.IDs.Length = 0 Then
                        grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                    Else
                        grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = SelectItem.IDs
                    End If
                    If grid.Columns.Contains(LastupdateCol.Name) Then grid.Rows(e.RowIndex).Cells(LastupdateCol.Name).Value = CashDayDate
                End If
            ElseIf grid.Columns(e.ColumnIndex).Name = PrinterIDsCol3.Name Then
                ' The printer list dialog follows the same rule: DBNull in gives Nothing, and
                ' Nothing or an empty array out gives DBNull.
                SelectPrinters.Close()
                If grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value Then
                    SelectPrinters.PrinterIDs = grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                Else
                    SelectPrinters.PrinterIDs = Nothing
                End If
                If SelectPrinters.ShowDialog() = DialogResult.OK Then
                    If SelectPrinters.PrinterIDs Is Nothing OrElse SelectPrinters.PrinterIDs.Length = 0 Then
                        grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                    Else
                        grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = SelectPrinters.PrinterIDs
                    End If
                    ' The printer list belongs to the goods grid, so LastupdateCol3 is stamped.
                    If grid.Columns.Contains(LastupdateCol3.Name) Then grid.Rows(e.RowIndex).Cells(LastupdateCol3.Name).Value = CashDayDate
                End If
            ElseIf grid.Columns(e.ColumnIndex).Name = PrintCol.Name Then
                ' The dialog is seeded with the last printer used, so the same choice is offered
                ' again.
                SelectFolderPrinter.Close()
                SelectFolderPrinter.PrinterName = PrinterName
                ' OrElse skips the dialog once FastPrint is set. After the user ticks CBNotShow,
                ' later clicks print straight to the saved PrinterName.
                If FastPrint OrElse SelectFolderPrinter.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ' FastPrint can only change from False to True here; a fast-print run never
                    ' resets it.
                    If Not FastPrint Then FastPrint = SelectFolderPrinter.CBNotShow.Checked
                    PrinterName = SelectFolderPrinter.PrinterName
                    ' The barcode comes from the raw cell, while the label name uses the topic
                    ' cell's formatted display text.
                    Dim BardCode As String = grid.Rows(e.RowIndex).Cells(BarcodeCol2.Name).Value
                    Dim Perfume As String = grid.Rows(e.RowIndex).Cells(TopicCol2.Name).FormattedValue
                    PrintBarcode.PrinterName = PrinterName
                    ' Zero margins are set before each print, and the fast-print mode comes from
                    ' BarcodeFastPrint, which is separate from the dialog flag above.
                    PrintBarcode.margins = New System.Drawing.Printing.Margins(0, 0, 0, 0)
                    PrintBarcode.FastPrint = BarcodeFastPrint
                    PrintBarcode.PerName = Perfume
                    PrintBarcode.Barcode = BardCode
                    PrintBarcode.Print_Barcode()
                End If
            ElseIf grid.Columns(e.ColumnIndex).Name = Col_LedgerID.Name Then
                SearchLedger.Close()
                SearchLedger.OnlyActive = True
                SearchLedger.IDType = True
                SearchLedger.ParentID = False
                ' The ledger search is limited to active entries with ChatID equal to
                ' Ledger_Items. Its outer filter drops the entry whose IDNum equals Ledger_Items
                ' and keeps IDType 1.
                SearchLedger.WhereParent = " And ChatID=" + Ledger_Items
                ' The text opens with a closing parenthesis and an alias, so it must be appended
                ' right after a subquery that SearchLedger builds.
                SearchLedger.Where = ") As tmp WHERE IDNum<>'" + Ledger_Items + "' AND IDType=1"
                If SearchLedger.ShowDialog() = DialogResult.OK Then
                    ' A LedgerID of 0 is stored as DBNull, and any other ID is stored as returned.
                    ' No last-update stamp is written here.
                    grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = IIf(SearchLedger.LedgerID = 0, DBNull.Value, SearchLedger.LedgerID)
                End If
            ElseIf grid.Columns(e.ColumnIndex).Name = Col_LedgerIDOfficial.Name Then
                ' The official ledger column uses the same search settings as the column above and
                ' writes only into itself.
                SearchLedger.Close()
                SearchLedger.OnlyActive = True
                SearchLedger.IDType = True
                SearchLedger.ParentID = False
                SearchLedger.WhereParent = " And ChatID=" + Ledger_Items
                SearchLedger.Where = ") As tmp WHERE IDNum<>'" + Ledger_Items + "' AND IDType=1"
                ' As above, 0 becomes DBNull, and cancelling the search leaves the cell unchanged.
                If SearchLedger.ShowDialog = DialogResult.OK Then grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = IIf(SearchLedger.LedgerID = 0, DBNull.Value, SearchLedger.LedgerID)
            End If
        End If
    End Sub
End Class
End Namespace
