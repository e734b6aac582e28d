' Handles selection changes on four combo boxes in the menu-good form, using the sender's Name to
' pick which view to refresh. A good-type change rebinds the goods list and refreshes the search.
' A good change loads its detail rows into DGVGood_Ingredient, then totals their prices and
' weights into labels. A package-type change lists matching POSUser rows in ListBox2. A package
' change rebuilds DGVPackageGood from the parallel arrays of the matching UserPack entry and shows
' the discounted package total.
Imports CalraRel
Imports LanviRa

Namespace RenreNo
Partial Class MenuGoodSetting
    Inherits System.Windows.Forms.Form

    'کامبو کالای موجود در منو
    Private Sub CBGoodTypePackage_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles CBGood.SelectedIndexChanged, CBGoodType.SelectedIndexChanged, CBGoodTypePackage.SelectedIndexChanged, CBPackage.SelectedIndexChanged
        Try
            ' Requiring a non-DataRowView value skips the transient state during data binding,
            ' when SelectedValue can be the bound row itself rather than its value member.
            If sender.Text <> "" And TypeOf sender.SelectedValue IsNot DataRowView Then
                ' Only an Integer key gets past this check, because every branch below puts
                ' SelectedValue straight into a query or compares it with an ID.
                If Not IsNothing(sender.SelectedValue) AndAlso sender.SelectedValue IsNot DBNull.Value AndAlso TypeOf sender.SelectedValue Is Integer AndAlso sender.Text <> "" Then
                    If sender.Name = CBGoodType.Name Then
                        Call BindingGood()
                        ' Clearing the text and then calling the handler directly makes the search
                        ' run again even if the box was already empty, since assigning the same
                        ' text raises no TextChanged.
                        SearchTxtGood.Text = ""
                        Call SearchTxtGood_TextChanged(SearchTxtGood, Nothing)
                    ElseIf sender.Name = CBGood.Name Then
                        'محاسبه جمع مواد خام به همراه قیمت
                        Dim Sql As String
                        Dim dt As DataTable
                        If RBGood.Checked Then
                            Sql = ""
                            dt = RecordSelect("select * from FoodDet JOIN Food On 
                                    Food.FoodID=FoodDet.FoodID where Food.FoodTypeID=" & Sql & "" & sender.SelectedValue, True, True, True, 30, False, True)
                        ElseIf RBBespoken.Checked Then
                            Sql = ""
                            dt = RecordSelect("select * from FoodDet JOIN AfterSalesService On 
                                    AfterSalesService.FoodID=FoodDet.FoodID where AfterSalesService.FoodTypeID=" & Sql & "" & sender.SelectedValue, True, True, True, 30, False, True)
                        ElseIf RBIngredient.Checked Then
                            Sql = ""
                            dt = RecordSelect("select * from FoodDet JOIN Food On 
                                    Food.FoodID=FoodDet.FoodID where Food.FoodTypeName like N'%ماده خام%' And Food.FoodTypeID=" & Sql & "" & sender.SelectedValue, True, True, True, 30, False, True)

                            ' Looks up a CompanyID 1 food whose name is the combo text before its
                            ' first "-" plus a fixed suffix, with single quotes doubled so the
                            ' literal stays valid SQL.
                            Dim dtFF As DataTable = RecordSelect("select * from Food where CompanyID=1 and FoodName='" & sender.Text.Split("-")(0).Replace("'", "''") & " ساده'", True, True, True, 30, False, True)
                            ListBox1.DataSource = dtFF
                            ListBox1.DisplayMember = "Name"
                            ListBox1.ValueMember = "FoodID"

                        End If
                        DGVGood_Ingredient.DataSource = dt

                        'محاسبه قیمت خرید
                        Dim SumUnitPrice As Decimal = 0, TotalWeigth As Decimal = 0
                        ' Null UnitPrice cells are skipped, so a row with no price adds nothing to
                        ' the cost total.
                        For Each R As DataRow In dt.Rows
                            If R("UnitPrice") IsNot DBNull.Value Then
                                SumUnitPrice += R("UnitPrice")
                            End If
                            If R("FreeQuantity") IsNot DBNull.Value AndAlso R("Fee") IsNot DBNull.Value Then
                                ' Only rows whose Fee equals 2 add their FreeQuantity to the
                                ' weight total.
                                If R("Fee") = 2 Then
                                    TotalWeigth += R("FreeQuantity")
                                End If
                            End If
                        Next
                        If RBGood.Checked Then
                            ' A missing food (index -1) or a zero price leaves the label empty,
                            ' which also prevents dividing by zero below.
                            Dim Index As Integer = Food.ToList.FindIndex(Function(x) x.FoodID = sender.SelectedValue)
                            If Index = -1 OrElse Food(Index).Price = 0 Then
                                TotalCostLb.Text = ""
                            Else
                                ' Shows cost, cost as a percentage of sale price, and sale price.
                                ' For example, SumUnitPrice 300, FacCurrency 1 and Price 1000 give
                                ' 10*300*1/1000*100 = 300, and 300/10 shows "30%"; the ×10 and /10
                                ' keep one decimal place.
                                TotalCostLb.Text = SumUnitPrice.ToString("N0" & SignMony) & " -> " & CInt(10 * SumUnitPrice * FacCurrency / Food(Index).Price * 100) / 10 & "% -> " & Food(Index).Price.ToString("N0")
                            End If
                        Else
                            TotalCostLb.Text = SumUnitPrice.ToString("N0" & SignMony)
                        End If
                        TotalWeigthLb.Text = TotalWeigth.ToString("N2")
                        'نمایش کالاهای موجود برای استفاده
                    ElseIf sender.Name = CBGoodTypePackage.Name Then
                        Dim Where As String = ""
                        ' When CheckSpecialPrice is false, the POSUser row whose PassWord equals
                        ' the hex form of the current user's UserPass is left out of the list.
                        If Not CheckSpecialPrice Then
                            Where = " And PassWord <> '" & Hex(RootClass.POSUser.UserPass) & "'"
                        End If
                        Dim dtpackage As DataTable = RecordSelect("select * from POSUser where packageTypeID=" & sender.SelectedValue & Where, True, True, True, 30, False, True)
                        ListBox2.DataSource = dtpackage
                        ListBox2.DisplayMember = "Name"
                        ListBox2.ValueMember = "UserID"

                        ' Removing the column before adding it keeps a single copy of GoodIDCol6
                        ' and places it last in the grid.
                        If DGVPackageGood.Columns.Contains(GoodIDCol6.Name) Then
                            DGVPackageGood.Columns.Remove(GoodIDCol6.Name)
                        End If
                        DGVPackageGood.Columns.Add(GoodIDCol6)
                    ElseIf sender.Name = CBPackage.Name Then
                        TotalCostLbPackage.Text = ""
                        Dim dtMain As New DataTable
                        Dim DVPackageName = dtMain.Columns.Add("FoodName", Type.GetType("System.String"))
                        dtMain.Columns.Add("UserID", Type.GetType("System.String"))
                        Dim DVGUnitPrice = dtMain.Columns.Add("UnitPrice", Type.GetType("System.String"))
                        Dim DVGAmount = dtMain.Columns.Add("Amount", Type.GetType("System.String"))
                        Dim DVOffPercent = dtMain.Columns.Add("OffPercent", Type.GetType("System.String"))
                        Dim Index As Integer = UserPack.ToList.FindIndex(Function(x) x.UserID = sender.SelectedValue)
                        If Index > -1 Then
                            Dim SumPackagePrice As Decimal = 0
                            If UserPack(Index).listFood IsNot Nothing Then
                                ' ListFood, ListCount, ListPrice and OffPercent are read at the
                                ' same position IndG, so each must be at least as long as
                                ' listFood.
                                For IndG As Integer = 0 To UserPack(Index).listFood.Length - 1
                                    Dim drMain As DataRow = dtMain.NewRow
                                    drMain("FoodName") = UserPack(Index).Name
                                    drMain("UserID") = UserPack(Index).ListFood(IndG)
                                    drMain("Amount") = UserPack(Index).ListCount(IndG)
                                    drMain("UnitPrice") = UserPack(Index).ListPrice(IndG) / FacCurrency
                                    drMain("OffPercent") = If(UserPack(Index).OffPercent Is Nothing, 0, UserPack(Index).OffPercent(IndG))
                                    ' Each line adds price × amount × (1 − discount/100). For
                                    ' example, ListPrice 50000 with FacCurrency 10 gives 5000, and
                                    ' 5000 × 2 × 0.9 = 9000.
                                    SumPackagePrice += drMain("UnitPrice") * drMain("Amount") * (1 - (drMain("OffPercent") / 100))
                                    dtMain.Rows.Add(drMain)
                                Next
                                ' For a Decimal, Nothing means 0. A zero computed sum therefore
                                ' falls back to the package's stored Price.
                                If SumPackagePrice <> Nothing Then
                                    TotalCostLbPackage.Text = SumPackagePrice.ToString("N0") & SignMony
                                Else
                                    TotalCostLbPackage.Text = UserPack(Index).Price.ToString("N0") & SignMony
                                End If
                            End If

                            ' When listFood is Nothing, the grid still gets the empty table and
                            ' the total label stays cleared.
                            DGVPackageGood.DataSource = dtMain
                        Else
                            MsgBox("پکیج خالی است - در صورت وجود پکیج نشان دهنده موارد تشکیل دهنده ان نیست", MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
                        End If
                    End If
                End If
                ' The search list is hidden after any selection with non-empty text, even one
                ' whose value failed the Integer check.
                LB_Search.Visible = False
            End If
        Catch ex As Exception
            ' Any exception from the queries or the grid binding is passed to PostError instead of
            ' escaping the event handler.
            PostError(ex, True)
        End Try
    End Sub
End Class
End Namespace
