Imports RenreNo

''' <summary>
''' The goods screen (MenuGoodSetting) and the categories it keeps as the printer settings
''' list them, through the SQL Server stand-in, signed in as a user with every right (access level 0),
''' behind the licence check (no licence: its features stay off).
''' </summary>
Public Class GoodsTests

    Public Sub New()
        MessageBoxes.Answer(Sub() Sys.Lang = MC.Language.Fa)
        GB.CurrentUser = New GB.UserInfo With {.UserName = "manager", .UserP = "all", .AccessLevel = 0, .PersonalID = 7}
        GB.LoginOK = True
    End Sub

    ''' <summary>Opens a tab of the goods screen by its button (another tab first, so the tab loads).</summary>
    Private Shared Sub OpenTab(ByVal frm As MenuGoodSetting, ByVal button As Button)
        Dim other As Button = If(button Is frm.GoodsButt, frm.GoodTypesButt, frm.GoodsButt)
        MessageBoxes.Answer(Sub() other.PerformClick())
        MessageBoxes.Answer(Sub() button.PerformClick())
    End Sub

    <Fact>
    Public Sub GoodSetting_adds_a_category_from_its_grid()
        Dim name As String = "Drinks " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim frm As New MenuGoodSetting
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            OpenTab(frm, frm.GoodTypesButt)
            Dim table As DataTable = frm.DGVGoodType.DataSource
            Dim row As DataRow = table.NewRow()
            row("GoodName") = name
            table.Rows.Add(row)
            MessageBoxes.Answer(Sub() frm.SaveGoodType.PerformClick())
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM GoodType WHERE GoodTypeName = @p0", name)))
        Finally
            MessageBoxes.Answer(Sub() frm.Dispose())
        End Try
    End Sub

    <Fact>
    Public Sub GoodSetting_saves_goods_with_prices_and_refuses_a_good_without_a_name()
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim saved As Integer = CInt(Scalar("SELECT COUNT(*) FROM Good WHERE Price_Co_Tax = 12000"))
        Dim frm As New MenuGoodSetting
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            OpenTab(frm, frm.GoodsButt)
            Dim table As DataTable = frm.DGVGood.DataSource
            table.Rows.Add(table.NewRow())
            table.Rows(table.Rows.Count - 1)("Price_Co_Tax") = 12000
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() frm.SaveGood.PerformClick())
            Assert.Single(shown)
            Assert.Equal(saved, CInt(Scalar("SELECT COUNT(*) FROM Good WHERE Price_Co_Tax = 12000")))

            table.Rows(table.Rows.Count - 1)("GoodName") = "Tea " & tag
            Dim coffee As DataRow = table.NewRow()
            coffee("GoodName") = "Coffee " & tag
            coffee("Price_Co_Tax") = 45000
            table.Rows.Add(coffee)
            MessageBoxes.Answer(Sub() frm.SaveGood.PerformClick())
            Assert.Equal(12000D, CDec(Scalar("SELECT Price_Co_Tax FROM Good WHERE GoodName = @p0", "Tea " & tag)))
            Assert.Equal(45000D, CDec(Scalar("SELECT Price_Co_Tax FROM Good WHERE GoodName = @p0", "Coffee " & tag)))
            ' The list is read again after the save and shows them.
            Assert.Contains(CType(frm.DGVGood.DataSource, DataTable).Rows.Cast(Of DataRow), Function(r) CStr(r("GoodName")) = "Coffee " & tag)
        Finally
            MessageBoxes.Answer(Sub() frm.Dispose())
        End Try
    End Sub

    <Fact>
    Public Sub GoodSetting_saves_after_a_good_is_deleted()
        Dim name As String = "Soup " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Scalar("INSERT INTO Good (GoodName, Price_Co_Tax) VALUES (@p0, 20000)", name)
        Dim frm As New MenuGoodSetting
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            OpenTab(frm, frm.GoodsButt)
            CType(frm.DGVGood.DataSource, DataTable).Select("GoodName = '" & name & "'").Single().Delete()
            MessageBoxes.Answer(Sub() frm.SaveGood.PerformClick())
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Good WHERE GoodName = @p0", name)))
        Finally
            MessageBoxes.Answer(Sub() frm.Dispose())
        End Try
    End Sub

    <Fact>
    Public Sub GoodSetting_adds_an_ingredient_and_a_recipe_line()
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim goodID As Integer = CInt(Scalar("INSERT INTO Good (GoodName, Price_Co_Tax) VALUES (@p0, 30000); SELECT CAST(SCOPE_IDENTITY() AS int)", "Cake " & tag))
        Dim frm As New MenuGoodSetting
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            OpenTab(frm, frm.IngredientsButt)
            Dim ingredients As DataTable = frm.DGVIngredient.DataSource
            Dim sugar As DataRow = ingredients.NewRow()
            sugar("NAME") = "Sugar " & tag
            sugar("PricePerUnit") = 500
            ingredients.Rows.Add(sugar)
            MessageBoxes.Answer(Sub() frm.SaveIngredientButt.PerformClick())
            Dim sugarID As Integer = CInt(Scalar("SELECT IngredientID FROM Ingredient WHERE NAME = @p0", "Sugar " & tag))

            OpenTab(frm, frm.GoodIngredientButt)
            MessageBoxes.Answer(Sub() frm.CBGood.SelectedValue = goodID)
            ' A line typed into the recipe grid: the ingredient and its quantity in the chosen good.
            Dim lines As DataTable = frm.DGVGood_Ingredient.DataSource
            Dim line As DataRow = lines.NewRow()
            line("GoodID") = goodID
            line("BespokenID") = sugarID
            line("Quantity") = 2
            lines.Rows.Add(line)
            MessageBoxes.Answer(Sub() frm.SaveGood_Ingredient.PerformClick())
            Assert.Equal(2D, CDec(Scalar("SELECT Quantity FROM FoodDet WHERE GoodID = @p0 AND BespokenID = @p1", goodID, sugarID)))
        Finally
            MessageBoxes.Answer(Sub() frm.Dispose())
        End Try
    End Sub

    <Fact>
    Public Sub GoodSetting_category_parent_is_picked_from_the_other_categories()
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim parent As Integer = CInt(Scalar("INSERT INTO GoodType (GoodTypeName) VALUES (@p0); SELECT CAST(SCOPE_IDENTITY() AS int)", "Hot " & tag))
        Scalar("INSERT INTO GoodType (GoodTypeName) VALUES (@p0)", "Tea " & tag)
        Dim frm As New MenuGoodSetting
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            OpenTab(frm, frm.GoodTypesButt)
            Dim row As Integer = frm.DGVGoodType.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(frm.TopicCol1.Name).FormattedValue) = "Tea " & tag).Index
            Using picker As New Timer With {.Interval = 100}
                AddHandler picker.Tick,
                    Sub()
                        Dim list As SelectParent = Application.OpenForms.OfType(Of SelectParent)().FirstOrDefault()
                        If list Is Nothing OrElse list.DGVGoodType.Rows.Count = 0 Then Return
                        picker.Stop()
                        Dim pick As DataGridViewRow = list.DGVGoodType.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(list.TopicCol.Name).Value) = "Hot " & tag)
                        ClickCell(list.DGVGoodType, 0, pick.Index)
                    End Sub
                picker.Start()
                ClickCell(frm.DGVGoodType, frm.ParentIDCol.Index, row)
            End Using
            Assert.Equal(parent, CInt(frm.DGVGoodType.Rows(row).Cells(frm.ParentIDCol.Name).Value))
        Finally
            MessageBoxes.Answer(Sub() frm.Dispose())
        End Try
    End Sub

    <Fact>
    Public Sub Printer_settings_offer_the_categories_of_the_goods_screen()
        Dim name As String = "Grill " & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim id As Integer = CInt(Scalar("INSERT INTO GoodType (GoodTypeName) VALUES (@p0); SELECT CAST(SCOPE_IDENTITY() AS int)", name))
        Using frm As New MainSetting
            MakeWindows(frm)
            MessageBoxes.Answer(Sub() Buttons.OpenTab(frm.TabControl_Main, frm.TabPrinterManager))
            Dim listed As DataTable = CType(frm.GoodTypeIDCol.DataSource, DataTable)
            Assert.Equal(name, CStr(listed.Select("ID = " & id).Single()("LName")))
        End Using
    End Sub
End Class
