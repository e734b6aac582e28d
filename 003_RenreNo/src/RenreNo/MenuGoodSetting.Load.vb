' Sets up the menu and goods settings form. On load it fetches the store list, adds an empty-store
' row and binds that list to three grid combo columns. It also chooses the store filter text
' according to warehouse mode. On the first tab draw after LoadedWithMeD is raised, it removes
' tabs, hides buttons and grid columns, and locks grids according to access rights and settings,
' then stacks the remaining side buttons and sizes the tabs. Leaving the form goes through
' ExitThePage, which can save the current tab before the next form opens.
Namespace RenreNo
Partial Public Class MenuGoodSetting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gate for the one-time layout pass in the DrawItem handler, which clears it. While it is
    ''' True, ExitThePage skips its save prompt.
    ''' </summary>
    Private LoadedWithMeD As Boolean
    ''' <summary>
    ''' Recorded locations of the PicBoxArrayNext buttons, filled in the same order as that array.
    ''' </summary>
    Private PicBoxZAfarani() As Point
    Private PicBoxSizeNext As Size
    ''' <summary>
    ''' Highest index placed by the button layout loop, inclusive, so both arrays need at least this
    ''' many plus one elements.
    ''' </summary>
    Private PicBoxZAfraniNext As Integer
    Private PicBoxArrayNext() As Button
    ''' <summary>
    ''' Name of the tab whose grid ExitThePage saves; it is compared with the TabPage names.
    ''' </summary>
    Dim Tab_SelectGood As String
    ''' <summary>
    ''' When True and no load is pending, leaving the form asks whether to save.
    ''' </summary>
    Dim ChangeHappenedWITHMe As Boolean
    ''' <summary>
    ''' Store filter text, either the all-stores text or a single-store clause built in the Load
    ''' handler.
    ''' </summary>
    Dim StoreIDsCS As String
    Dim ColCriteria As String
    ''' <summary>
    ''' Store table shared by the UnitIDCol2, UnitIDCol3 and UnitIDCol4 combo columns, so a row
    ''' added to it shows in all three.
    ''' </summary>
    Dim StoreIDsDS As DataTable

    Private Sub MenuGoodSetting_DrawItem(sender As Object, e As DrawItemEventArgs) Handles TabControl1.DrawItem

        ' The body runs only while LoadedWithMeD is True and clears it at once, so later repaints
        ' skip the costly layout work.
        If LoadedWithMeD = False Then Exit Sub
        LoadedWithMeD = False
        ' Stretches the tab control from its top edge down to the bottom of the form.
        TabControl1.Height = Height - TabControl1.Location.Y
        ' The Or makes the setting decisive: with GoodManageOPR off, the tab is removed even for
        ' users who have Edit or Manage rights.
        If (AccessModeBill(My.Resources.R.AccMod_Edit) = False AndAlso
            AccessModeBill(My.Resources.R.AccMod_Manage) = False) Or g_Setting.GoodManageOPR = False Then

            TabControl1.TabPages.Remove(TabGood)
            GoodsButt.Visible = False
            RBGood.Visible = False
        Else
            ' Without Delete rights, the good-type grid keeps only its ID columns editable. Its
            ' add button and edit column disappear.
            If AccessModeBill(My.Resources.R.AccMod_Del) = False Then

                AddButtGoodType.Visible = False
                DGVGoodType.Columns(EditCol.Name).Visible = False
                For Each Col As DataGridViewColumn In DGVGoodType.Columns
                    If Not Col.Name.Contains(My.Resources.R.IDCol) Then
                        Col.ReadOnly = True
                    End If
                Next
            End If

        End If

        If (AccessModeBill(My.Resources.R.AccMod_Del) = False AndAlso
            AccessModeBill(My.Resources.R.AccMod_Manage) = False) Or g_Setting.GoodManageOPR = False Then

            TabControl1.TabPages.Remove(TabGoodType)
            GoodTypesButt.Visible = False

        Else
            If AccessModeBill(My.Resources.R.AccMod_Edit) = False Then

                DGVGood.Columns(EditCol3.Name).Visible = False
                For Each Col As DataGridViewColumn In DGVGood.Columns
                    If Not Col.Name.Contains(My.Resources.R.IDCol) Then
                        Col.ReadOnly = True
                    End If
                Next
                AddButtGood.Visible = False
            End If
        End If
        ' The bespoken tab depends on HotelRestOPR and the accepted-stop right. When hidden, its
        ' ID and display columns in both grids go too.
        If (AccessModeBill(My.Resources.R.AccMod_AcceptadStop) = False AndAlso
            AccessModeBill(My.Resources.R.AccMod_Manage) = False) Or g_Setting.HotelRestOPR = False Then

            TabControl1.TabPages.Remove(TabBespoken)
            BespokenButt.Visible = False
            DGVGoodType.Columns(BespokenIDsCol.Name).Visible = False

            DGVGood.Columns(BespokenIDsCol3.Name).Visible = False
            DGVGood.Columns(ShowBespokenCol3.Name).Visible = False
            RBBespoken.Visible = False
            ' The ingredient radio button takes the slot freed by the hidden bespoken one.
            RBIngredient.Location = New Point(RBBespoken.Location)

        Else
            If AccessModeBill(My.Resources.R.AccMod_AcceptadStop) = False Then
                DGVBespoken.AllowUserToAddRows = False
                DGVBespoken.AllowUserToDeleteRows = False
                DGVBespoken.ReadOnly = True
            End If
        End If
        If (AccessModeBill(My.Resources.R.PackageButt) = False) Then
            TabControl1.TabPages.Remove(TabPackage)
            TabControl1.TabPages.Remove(TabPackageGood)
            PackageButt.Visible = False
            PackageGoodButt.Visible = False
        End If
        If (AccessModeBill(My.Resources.R.Ingredient) = False) Then
            TabControl1.TabPages.Remove(TabIngredient)
            TabControl1.TabPages.Remove(TabGoodIngredient)
            IngredientsButt.Visible = False
            GoodIngredientButt.Visible = False
            RBIngredient.Visible = False
        Else
            ' With ingredient access but no good-ingredient right, only the link tab is dropped;
            ' the ingredient list stays.
            If AccessModeBill(My.Resources.R.AccMod_GoodIngredient) = False Then
                TabControl1.TabPages.Remove(TabGoodIngredient)
                GoodIngredientButt.Visible = False
            End If
        End If

        If (AccessModeBill(My.Resources.R.AccMod_qapaghi) = False) Then
            TabControl1.TabPages.Remove(TabPacking)
            PackingsButt.Visible = False
            DGVGoodType.Columns(PackingIDsCol.Name).Visible = False
        End If
        If (AccessModeBill(My.Resources.R.ScoopButt) = False) Then
            TabControl1.TabPages.Remove(TabScoop)
            ScoopsButt.Visible = False
            DGVGoodType.Columns(ScoopIDsCol.Name).Visible = False
            DGVGood.Columns(ScoopNumberCol.Name).Visible = False
        End If

        If (AccessModeBill(My.Resources.R.PizzaCustomize) = False) Then
            If DGVGoodType.Columns.Contains(GoodIDBehinehCol.Name) Then
                DGVGoodType.Columns(GoodIDBehinehCol.Name).Visible = False
            End If
        End If

        If g_CafeWAREHOUSECashOPR = False Then
            DGVGoodType.Columns(StoreIDsCol1.Name).Visible = False
            DGVGood.Columns(StoreIDsCol3.Name).Visible = False
            DGVGood.Columns(SerializeCol3.Name).Visible = False
            DGVIngredient.Columns(SerializeCol.Name).Visible = False
            DGVIngredient.Columns(StoreIDsCol2.Name).Visible = False
        End If

        If (AccessModeBill(My.Resources.R.DefaultUnitOPR) = False) Then
            DGVIngredient.Columns(PriceCol2.Name).Visible = False
        End If
        ' Runs after the warehouse block, so the replace right re-shows the store column even when
        ' warehouse mode hid it.
        If (AccessModeBill(My.Resources.R.IngredientReplace) = True) Then
            DGVIngredient.Columns(StoreIDsCol2.Name).Visible = True
        End If

        ' The order of this array is the top-to-bottom order of the side buttons.
        Dim RadButtons() As Button = {GoodTypesButt, GoodsButt, IngredientsButt, GoodIngredientButt, BespokenButt, ScoopsButt, PackingsButt, PackageButt, PackageGoodButt}
        Dim LastBut As Button = Nothing
        ' Only the visible buttons are placed, each right-aligned to the tab control. The first
        ' takes GoodTypesButt's Y and is opened through the double-click handler; each later one
        ' sits directly under the previous one.
        For Each End1 As Button In RadButtons
            If End1.Visible = True Then
                End1.Location = New Point(TabControl1.Width - End1.Width, End1.Location.Y)

                If LastBut Is Nothing Then
                    End1.Location = New Point(TabControl1.Width - End1.Width, RadButtons(0).Location.Y)
                    GoodTypesButt_DoubleClick(End1, Nothing)
                Else
                    End1.Location = New Point(TabControl1.Width - End1.Width, LastBut.Location.Y + LastBut.Height)
                End If
                LastBut = End1
            End If
        Next

        ' Buttons are placed right to left, one width apart, 320 left of g_DialogReportLeft and 90
        ' above the form bottom. For example, with width 40, index 2 sits at g_DialogReportLeft -
        ' 80 - 320.
        For count2 As Integer = 0 To PicBoxZAfraniNext
            PicBoxArrayNext(count2).Location = New Point(g_DialogReportLeft - count2 * PicBoxSizeNext.Width - 320, Me.Height - 90)
            PicBoxZAfarani(count2) = PicBoxArrayNext(count2).Location
        Next
        ' Without price-change rights, the bespoken ID columns are hidden whatever the earlier
        ' blocks decided.
        If g_AccessControls.PriceChangePR = False Then
            DGVGood.Columns(BespokenIDsCol3.Name).Visible = False
            DGVGoodType.Columns(BespokenIDsCol.Name).Visible = False
        End If

        DGVGoodType.Columns(TopicArCol1.Name).Visible = g_Setting.EnglishOPR
        DGVGoodType.Columns(TopicEnCol1.Name).Visible = g_Setting.EnglishOPR
        If g_Setting.FoodAndBeverageOPR = FoodAndBeverageMode.Enabled Then
            If g_UserAccess.PhotoPreviewPR = True Then
                DGVGood.Columns(PreparationTimeCol.Name).Visible = True
            Else
                DGVGood.Columns(PreparationTimeCol.Name).Visible = False
            End If
            DGVGood.Columns(BrandCol3.Name).Visible = False
            DGVGood.Columns(SizeTypeIDCol3.Name).Visible = False
        End If

        If g_Setting.RestOPR = "0" Then
        End If

        ' The empty branch leaves the size alone when no tabs remain; the formula divides by
        ' TabCount.
        If TabControl1.TabCount = 0 Then

        Else
            ' Shares 112 pixels among the tabs, less 3 per gap. With 4 tabs, (112 - 9) / 4 =
            ' 25.75, which CInt rounds to 26. The height of 1 keeps the headers flat; navigation
            ' uses the side buttons.
            TabControl1.ItemSize = New Size(CInt((112 - (TabControl1.TabCount - 1) * 3) / TabControl1.TabCount), 1)
        End If
        If g_Setting.ScoopIDsActiveChange = False Then
            DGVGoodType.Columns(ScoopActiveCol.Name).Visible = False
        End If


        If g_Setting.KioskModePR = False Then
            DGVGoodType.Columns(ActiveKioskCol1.Name).Visible = False
            DGVGood.Columns(ActiveKioskCol3.Name).Visible = False
            DGVGood.Columns(LayOutIndexKioskCol3.Name).Visible = False
        End If

        If g_AccessControls.OnlineShopModePR = False Then
            DGVGoodType.Columns(ActiveNetCol1.Name).Visible = False
            DGVGood.Columns(ActiveNetCol3.Name).Visible = False
            DGVGood.Columns(LayOutIndexNetCol3.Name).Visible = False
        End If
        If g_AccessControls.DiscountPricePR = False Then
            DGVGoodType.Columns(DiscountPerCol1.Name).Visible = False
            DGVGood.Columns(DiscountPerCol3.Name).Visible = False
            DGVGood.Columns(OldPriceCol.Name).Visible = False
        End If
        ' In food-and-beverage mode, admins see the bespoken tab worded as packages, and everyone
        ' else sees the bespoken wording.
        If g_Setting.FoodAndBeverageOPR <> FoodAndBeverageMode.Disabled Then
            If HasAccess(My.Resources.R.AccMod_Admin) Then
                BespokenButt.Text = My.Resources.R.GetP
                DGVBespoken.Columns(TopicCol_Bes.Name).HeaderText = My.Resources.R.PackagesList
            Else
                DGVBespoken.Columns(TopicCol_Bes.Name).HeaderText = My.Resources.R.bespokT
                BespokenButt.Text = My.Resources.R.BespokenT
            End If
        End If
        LoadedWithMeD = False

    End Sub

    Private Sub MenuGoodSetting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LB_Search.DisplayMember = My.Resources.R.DisplayMember
        LB_Search.ValueMember = My.Resources.R.ID
        ' The result is kept in a field so the three combo columns below can share one table.
        StoreIDsDS = f_Gettable(My.Resources.R.AdapterStore, True, True, True, 30, False, True)

        ' Adds a row with a DBNull store ID and caption 104, which gives the combo columns a "no
        ' store" choice.
        Dim RowS2 As DataRow = StoreIDsDS.NewRow
        RowS2.Item(My.Resources.R.DisplayMember) = Captions(104)
        RowS2.Item(My.Resources.R.ColStoreID) = DBNull.Value
        StoreIDsDS.Rows.Add(RowS2)
        UnitIDCol2.DataSource = StoreIDsDS 'Store
        UnitIDCol2.DisplayMember = My.Resources.R.DisplayMember
        UnitIDCol2.ValueMember = My.Resources.R.ColStoreID
        UnitIDCol4.DataSource = StoreIDsDS 'Store
        UnitIDCol4.DisplayMember = My.Resources.R.DisplayMember
        UnitIDCol4.ValueMember = My.Resources.R.ColStoreID
        UnitIDCol3.DataSource = StoreIDsDS 'Store
        UnitIDCol3.DisplayMember = My.Resources.R.DisplayMember
        UnitIDCol3.ValueMember = My.Resources.R.ColStoreID

        ' Warehouse mode filters on all stores. Otherwise the store column is hidden, and the
        ' filter names the user's own store, written in hexadecimal with a trailing space so
        ' further text can follow.
        If g_CafeWAREHOUSECashOPR = True Then
            StoreIDsCS = My.Resources.R.StoreIDsAll
        Else
            DGVIngredient.Columns(StoreIDsCol2.Name).Visible = False
            StoreIDsCS = My.Resources.R.StoreIDIs + Hex(g_CurrentUser.StoreID) + " "
            ColCriteria = My.Resources.R.StoreIDCriteria
        End If

    End Sub

    Private Sub MenuGoodSetting_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DGVGood_Ingredient.CellPainting
        ' Only body cells of the quantity column are drawn here; header cells have RowIndex -1 and
        ' keep default painting.
        If e.ColumnIndex = DGVGood_Ingredient.Columns(QuantityCol4.Name).Index AndAlso
    e.RowIndex >= 0 Then
            ' The background and selection are painted first, then the text is drawn
            ' right-aligned. Handled stops the grid from drawing the cell again over it.
            e.PaintBackground(e.CellBounds, True)
            TextRenderer.DrawText(e.Graphics, e.FormattedValue.ToString(), e.CellStyle.Font, e.CellBounds, e.CellStyle.ForeColor, TextFormatFlags.Right)
            e.Handled = True
        End If
    End Sub
    Private Sub DGVBespoken_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles DGVBespoken.CellPainting
        ' Same right-aligned drawing as the quantity column, applied to the bespoken price column.
        If e.ColumnIndex = DGVBespoken.Columns(PriceCol_Bes.Name).Index AndAlso
    e.RowIndex >= 0 Then
            e.PaintBackground(e.CellBounds, True)
            TextRenderer.DrawText(e.Graphics, e.FormattedValue.ToString(), e.CellStyle.Font, e.CellBounds, e.CellStyle.ForeColor, TextFormatFlags.Right)
            e.Handled = True
        End If
    End Sub
    Private Sub Exit_But_Click(sender As Object, e As EventArgs) Handles Exit_But.Click

        ' Any pending save happens before the next form is opened.
        ExitThePage()
        ' In g_OnlyDarooeiMode the form returns to the main menu; otherwise it returns to the bill
        ' form.
        If g_OnlyDarooeiMode = True Then
            MainForm.OpenForm(MainMenuForm)
        Else
            MainForm.OpenForm(AddBillForm)
        End If
    End Sub
    Private Sub ExitThePage()
        ' The prompt appears only when changes are flagged and no layout pass is pending; in every
        ' other case the form is left without saving.
        If LoadedWithMeD = True Or ChangeHappenedWITHMe = False Then
        Else
            Dim Result As MsgBoxResult
            Result = MsgBox(My.Resources.R.ThisItem, MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.R.Caption1)
            If Result = MsgBoxResult.Yes Then
                ' The save handler is told which grid to save through the sender button. Tabs not
                ' listed here, such as packing or scoop, are left without saving even after Yes.
                If Tab_SelectGood = TabGood.Name Then
                    SaveButt_Click(SaveGood, Nothing)
                ElseIf Tab_SelectGood = TabGoodType.Name Then
                    SaveButt_Click(SaveGoodType, Nothing)
                ElseIf Tab_SelectGood = TabIngredient.Name Then
                    SaveButt_Click(SaveIngredientButt, Nothing)
                ElseIf Tab_SelectGood = TabGoodIngredient.Name Then
                    SaveButt_Click(SaveGood_Ingredient, Nothing)
                ElseIf Tab_SelectGood = TabBespoken.Name Then
                    SaveButt_Click(SaveBespoken, Nothing)
                End If
            End If
        End If
    End Sub


End Class
End Namespace
