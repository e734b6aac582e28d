' Reloads the lookup lists and grid data for whichever tab of TabControl1 becomes selected, after
' first saving pending edits through SaveRealTime when the user moves to a different tab. One
' branch per tab loads tables through LoadNoChooseCompany and binds them to combo boxes, list
' boxes and grid combo columns, so each visit reflects the current database. The handler shares
' form-level state: TabSelectedName remembers the last loaded tab, TabPressed is True only while a
' load runs, and HaveInputData is reset once loading ends. Saving always happens before any
' rebinding, so edits are not lost when data sources are replaced.
Imports RenreNo
Imports RenreNo.CommonClass
Imports RenreNo.General_Class

Namespace RenreNo
Partial Public Class MenuGoodSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set True at the start of a tab load and back to False at its end; if an exception is caught
    ''' mid-load, the reset is skipped and it stays True.
    ''' </summary>
    Private TabPressed As Boolean

    ''' <summary>
    ''' Name of the tab that was last loaded, compared on the next selection change to decide
    ''' whether SaveRealTime must run.
    ''' </summary>
    Private TabSelectedName As String
    Private HaveInputData As Boolean
    ''' <summary>
    ''' Concatenated directly before ".GoodIsPackage" in the Good-Ingredient query, so its text must
    ''' form a valid column qualifier there.
    ''' </summary>
    Private IngredientIDData As String
    ''' <summary>
    ''' Used the same way before ".GoodTypeIsPackage" in the same query.
    ''' </summary>
    Private MenuDetailIDData As String

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.TabIndexChanged, TabControl1.SelectedIndexChanged
        Try
            ' Exits before the cursor changes, so a tab control with no selected tab never leaves
            ' the wait cursor showing.
            If TabControl1.SelectedTab Is Nothing Then Exit Sub
            Cursor = Cursors.WaitCursor
            ' On the first selection TabSelectedName is Nothing, which VB compares as an empty
            ' string, so a save still runs. Reselecting the tab that is already loaded skips the
            ' save; the handler also runs on TabIndexChanged.
            If TabSelectedName <> TabControl1.SelectedTab.Name Then
                SaveRealTime()
            End If
            TabPressed = True
            ' Stretches the tab control down to the bottom edge of the form on every tab change.
            TabControl1.Height = Me.Height - TabControl1.Location.Y

            ' A tab with an empty name is handled like the goods-type tab.
            If TabControl1.SelectedTab.Name = TabGoodType.Name Or TabControl1.SelectedTab.Name = "" Then
                Dim OptionDate As String = ""
                Dim DgvTable As DataTable = LoadNoChooseCompany(_Tablenoncompany.tb_LayOut, True, True, True, 30, False, True)
                LayOutIDCol1.DataSource = DgvTable
                LayOutIDCol1.DisplayMember = "GoodName"
                LayOutIDCol1.ValueMember = "LayOutLocalID"

                ' Status 3 rows are excluded and rows are ordered by SortNo; the same filter is
                ' loaded again below for Create_Good_Type_Butt.
                DgvTable = LoadNoChooseCompany(_TableNonEntryCompany.tb_GoodsType & OptionDate & " and Status <>3 order by SortNo", True, True, True, 30, False, True)
                DGVGoodType.DataSource = DgvTable
                DgvTable = LoadNoChooseCompany(_TableNonEntryCompany.tb_GoodsType & " and Status <>3 order by SortNo", True, True, True, 30, False, True)
                Create_Good_Type_Butt(DgvTable)

                DgvTable = LoadNoChooseCompany(_Tablenoncompany.tb_Category, True, True, True, 30, False, True)
                ' Appends a "なし" row with a null CategoryID, so grid cells whose category is null
                ' have a matching item to display and a category can be cleared.
                Dim NewRow As DataRow = DgvTable.NewRow
                NewRow("GoodName") = "なし"
                NewRow("CategoryID") = DBNull.Value
                DgvTable.Rows.Add(NewRow)
                CategoryIDCol.DataSource = DgvTable
                CategoryIDCol.DisplayMember = "GoodName"
                CategoryIDCol.ValueMember = "CategoryID"

                DgvTable = LoadNoChooseCompany(_Tablenoncompany.tb_Printer, True, True, True, 30, False, True)
                NewRow = DgvTable.NewRow
                NewRow("PrinterName") = "なし"
                NewRow("PrinterID") = DBNull.Value
                DgvTable.Rows.Add(NewRow)
                PrinterIDCol1.DataSource = DgvTable
                PrinterIDCol1.DisplayMember = "PrinterName"
                PrinterIDCol1.ValueMember = "PrinterID"

                ' The kiosk printer column reuses the same table, including its "なし" row.
                KioskPrinterIDCol1.DataSource = DgvTable
                KioskPrinterIDCol1.DisplayMember = "PrinterName"
                KioskPrinterIDCol1.ValueMember = "PrinterID"

            ElseIf TabControl1.SelectedTab.Name = TabGood.Name Then
                Dim OptionDate As String = ""
                Dim DgvTable As DataTable
                DgvTable = LoadNoChooseCompany(_Tablenoncompany.tb_GoodsType & OptionDate, True, True, True, 30, False, True)

                Dim DgvTable1 As DataTable
                ' A second load gives the filter combo and the grid column their own tables.
                DgvTable1 = LoadNoChooseCompany(_Tablenoncompany.tb_GoodsType & OptionDate, True, True, True, 30, False, True)

                CBGoodType.DataSource = DgvTable
                CBGoodType.DisplayMember = "GoodName"
                CBGoodType.ValueMember = "GoodTypeLocalID"
                ' The goods-type combo starts with nothing selected.
                CBGoodType.SelectedItem = Nothing

                GoodTypeIDCol3.DataSource = DgvTable1
                GoodTypeIDCol3.DisplayMember = "GoodName"
                GoodTypeIDCol3.ValueMember = "GoodTypeLocalID"


                ' The column is removed if present and then re-added at display position 8, but
                ' only once the goods grid already has a data source.
                If Not DGVGood.DataSource Is Nothing Then
                    If (DGVGood.Columns.Contains(GoodTypeIDCol3.Name)) Then
                        DGVGood.Columns.Remove(GoodTypeIDCol3.Name)
                    End If
                    GoodTypeIDCol3.DisplayIndex = 8
                    DGVGood.Columns.Add(GoodTypeIDCol3)
                End If
                DGVGood.Refresh()


                DgvTable = LoadNoChooseCompany(_Tablenoncompany.tb_Printer, True, True, True, 30, False, True)
                Dim NewRow As DataRow = DgvTable.NewRow
                NewRow("PrinterName") = "ディフォルト"
                NewRow("PrinterID") = 0
                DgvTable.Rows.Add(NewRow)

                DgvTable = LoadNoChooseCompany(_Tablenoncompany.tb_LayOut, True, True, True, 30, False, True)
                LayOutIDCol3.DataSource = DgvTable
                LayOutIDCol3.DisplayMember = "GoodName"
                LayOutIDCol3.ValueMember = "LayOutLocalID"

                ' The header combines the label, a non-breaking space, the currency symbol and a
                ' tax-included note, e.g. "基本価格 ¥ (税込み)" when CurrencySym is "¥".
                DGVGood.Columns(PriceCol3.Name).HeaderText = "基本価格" & NBSP & CurrencySym & " (税込み)"
                ' Reruns the goods search handler with no event args, so the grid is refilled
                ' using the current search text.
                SearchTxt_TextChanged(SearchTxtGood, Nothing)
            ElseIf TabControl1.SelectedTab.Name = TabIngredient.Name Then
                DGVIngredient.Columns(PriceCol2.Name).HeaderText = "価格"

                Dim DgvTable As DataTable
                DgvTable = LoadNoChooseCompany(_TableNonEntryCompany.tb_IngredientType, True, True, True, 30, False, True)
                ' The combo stays disabled while its source and empty selection are set, so
                ' selection changes raised by binding happen while it is disabled.
                CB_IngredientType.Enabled = False
                CB_IngredientType.DataSource = DgvTable
                CB_IngredientType.DisplayMember = "GoodName"
                CB_IngredientType.ValueMember = "IngredientTypeLocalID"
                CB_IngredientType.SelectedValue = DBNull.Value
                CB_IngredientType.Enabled = True

                ' Store list gets the same "なし" null row, and CB_Stores starts on it via
                ' SelectedValue = DBNull.
                DgvTable = LoadNoChooseCompany(_Tablenoncompany.tb_Store, True, True, True, 30, False, True)
                Dim NewRow As DataRow = DgvTable.NewRow
                NewRow("GoodName") = "なし"
                NewRow("StoreID") = DBNull.Value
                DgvTable.Rows.Add(NewRow)
                CB_Stores.Enabled = False
                CB_Stores.DataSource = DgvTable
                CB_Stores.DisplayMember = "GoodName"
                CB_Stores.ValueMember = "StoreID"
                CB_Stores.SelectedValue = DBNull.Value
                CB_Stores.Enabled = True
                ' Both ingredient-type and ingredient searches are rerun so the two grids match
                ' the fresh lookups.
                SearchTxt_TextChanged(SearchTxtIngredientType, Nothing)
                SearchTxt_TextChanged(SearchTxtIngredient, Nothing)
            ElseIf TabControl1.SelectedTab.Name = TabGoodIngredient.Name Then
                Dim ItemDataBindList As DataTable
                ' Package goods and package good types are excluded from the ingredient choices.
                ItemDataBindList = LoadNoChooseCompany(_Tablenoncompany.dtb_GoodIngredient & IngredientIDData & ".GoodIsPackage <>1 AND " & MenuDetailIDData & ".GoodTypeIsPackage <>1", True, True, True, 30, False, True)

                CBIngredient.DataSource = ItemDataBindList
                CBIngredient.DisplayMember = "GoodName"
                CBIngredient.ValueMember = "TheCode"
                CBIngredient.SelectedValue = DBNull.Value
                RBBespoken.Enabled = True

                ' Binds the same table as CBIngredient, but its value member is GoodID while the
                ' combo uses TheCode.
                ListBox1.DataSource = ItemDataBindList
                ListBox1.DisplayMember = "GoodName"
                ListBox1.ValueMember = "GoodID"
                If (DGVGood_Ingredient.Columns.Contains(IngredientIDCol4.Name)) Then
                    DGVGood_Ingredient.Columns.Remove(IngredientIDCol4.Name)
                End If

                ' The column is re-added before its new data source is assigned below.
                DGVGood_Ingredient.Columns.Add(IngredientIDCol4)

                Dim DgvTable1 As DataTable
                DgvTable1 = LoadNoChooseCompany(_Tablenoncompany.dtb_Good_Ingredient, True, True, True, 30, False, True)
                IngredientIDCol4.DataSource = DgvTable1
                IngredientIDCol4.DisplayMember = "GoodName"
                IngredientIDCol4.ValueMember = "GoodID"
                ' If the radio button is already checked, setting Checked does not raise
                ' CheckedChanged, so the handler is called explicitly next to apply the current
                ' mode either way.
                If RBGood.Visible = True Then RBGood.Checked = True Else RBIngredient.Checked = True

                If RBGood.Visible = True Then
                    RBGood_CheckedChanged(RBGood, Nothing)
                Else
                    RBGood_CheckedChanged(RBIngredient, Nothing)
                End If
                ' When neither the goods nor the bespoken option is visible, the ingredient option
                ' is hidden too.
                If RBGood.Visible = False And RBBespoken.Visible = False Then
                    RBIngredient.Visible = False
                End If
            ElseIf TabControl1.SelectedTab.Name = TabBespoken.Name Then
                DGVBespoken.Columns(PriceCol_Bes.Name).HeaderText = "基本価格" & NBSP & CurrencySym & " (税込み)"
                ' Fits the grid to the form's bottom edge with a 10-pixel margin.
                DGVBespoken.Height = Me.Height - DGVBespoken.Location.Y - 10
                Dim DgvTable As DataTable
                ' This printer list comes from _TableNonEntryCompany, unlike the goods-type tab,
                ' which uses _Tablenoncompany.
                DgvTable = LoadNoChooseCompany(_TableNonEntryCompany.tb_Printer, True, True, True, 30, False, True)
                Dim NewRow As DataRow = DgvTable.NewRow
                NewRow("PrinterName") = "なし"
                NewRow("PrinterID") = DBNull.Value
                DgvTable.Rows.Add(NewRow)

                PrinterIDCol_Bes.DataSource = DgvTable
                PrinterIDCol_Bes.DisplayMember = "PrinterName"
                PrinterIDCol_Bes.ValueMember = "PrinterID"
                SearchTxt_TextChanged(SearchTxtBespoken, Nothing)
            ElseIf TabControl1.SelectedTab.Name = TabScoop.Name Then
                Dim dtb As DataTable
                ' Scoop and packaging tabs bind their loaded tables straight to their grids.
                dtb = LoadNoChooseCompany(_Tablenoncompany.tb_Scoop, True, True, True, 30, False, True)
                DGVScoops.DataSource = dtb
            ElseIf TabControl1.SelectedTab.Name = TabPacking.Name Then
                Dim dtb As DataTable
                dtb = LoadNoChooseCompany(_Tablenoncompany.tb_Packaging, True, True, True, 30, False, True)
                DGVPackings.DataSource = dtb
            ElseIf TabControl1.SelectedTab.Name = TabPackage.Name Then
                DGVPackage.Columns(PriceColPackage.Name).HeaderText = "基本価格" & NBSP & CurrencySym & " (税込み)"
                ' Grid sizing and header text follow the same pattern as the bespoken tab.
                DGVPackage.Height = Me.Height - DGVPackage.Location.Y - 10
                SearchTxt_TextChanged(SearchTxtPackage, Nothing)

            ElseIf TabControl1.SelectedTab.Name = TabPackageGood.Name Then
                ' Stays empty for admins; otherwise it narrows queries by store, e.g.
                ' Login_StoreID 5 gives " and belongCo = 5".
                Dim strNonCom As String = ""

                If Not _IsAdmin Then
                    ' Non-admin users see only their own store's rows.
                    strNonCom = " and belongCo = " & AppSetting.Login_StoreID & ""
                End If
                Dim dtb As DataTable
                dtb = LoadNoChooseCompany(_Tablenoncompany.tb_GoodsType & strNonCom, True, True, True, 30, False, True)
                CBGoodTypePackage.DataSource = dtb
                CBGoodTypePackage.DisplayMember = "GoodName"
                CBGoodTypePackage.ValueMember = "GoodTypeLocalID"
                CBGoodTypePackage.SelectedValue = DBNull.Value
                Dim DgvTable As DataTable = LoadNoChooseCompany(_Tablenoncompany.tb_Good & strNonCom, True, True, True, 30, False, True)

                ListBox2.DataSource = DgvTable
                ListBox2.DisplayMember = "GoodName"
                ListBox2.ValueMember = "GoodLocalID"

                If (DGVPackageGood.Columns.Contains(GoodIDCol6.Name)) Then
                    DGVPackageGood.Columns.Remove(GoodIDCol6.Name)
                End If
                DGVPackageGood.Columns.Add(GoodIDCol6)
                DgvTable = New DataTable
                ' Loaded without the store filter, unlike ListBox2, so the column can display any
                ' good.
                DgvTable = LoadNoChooseCompany(_Tablenoncompany.tb_Good, True, True, True, 30, False, True)
                GoodIDCol6.DataSource = DgvTable
                GoodIDCol6.DisplayMember = "GoodName"
                GoodIDCol6.ValueMember = "GoodLocalID"

                ' Only package good types whose Status is not 3 are offered.
                dtb = LoadNoChooseCompany(_Tablenoncompany.tb_GoodsType & "and GoodTypeIsPackage = 1 and Status <> 3 ", True, True, True, 30, False, True)

                CBPackage.DataSource = dtb
                CBPackage.DisplayMember = "GoodName"
                CBPackage.ValueMember = "GoodTypeLocalID"
                CBPackage.SelectedValue = DBNull.Value

                DGVPackageGood.Columns(PriceCol6.Name).HeaderText = "価格" & NBSP & CurrencySym & " (税込み)"
                TotalCostLbPackage.Text = ""
                ' A fresh, empty table with five string-typed columns is bound to the grid,
                ' clearing package contents shown from an earlier visit.
                Dim dtb1 As New DataTable
                dtb1.Columns.Add("GoodTypeLocalID", Type.GetType("System.String"))
                dtb1.Columns.Add("GoodLocalID", Type.GetType("System.String"))
                dtb1.Columns.Add("Price", Type.GetType("System.String"))
                dtb1.Columns.Add("Quantity", Type.GetType("System.String"))
                dtb1.Columns.Add("CountInPack", Type.GetType("System.String"))
                DGVPackageGood.DataSource = dtb1
            End If
            ' Recorded only after a successful load, ready for the comparison on the next tab
            ' change.
            TabSelectedName = TabControl1.SelectedTab.Name
            TabPressed = False
            ' Cleared after every completed load, whichever tab was selected.
            HaveInputData = False
        Catch ex As Exception
            WriteErrorLog(ex, True)
        End Try
        ' Placed after the Try block, so the default cursor returns even when an error was logged.
        Cursor = Cursors.Default
    End Sub

End Class
End Namespace
