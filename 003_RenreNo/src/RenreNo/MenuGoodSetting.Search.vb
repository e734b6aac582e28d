Imports System.ComponentModel

Namespace RenreNo
Partial Public Class MenuGoodSetting
    Inherits Form

    Dim _takeSearchNumber As Boolean
    Dim SortCol As DataGridViewColumn
    Dim SortColOder As SortOrder
    Dim mySearchSub As String
    Dim Gctx As String
    Dim _IsPluginImage As Boolean

#Region "Search"

    Private Sub Txt_Ingredient_KeyDown(sender As TextBox, e As KeyEventArgs) Handles SearchTxtBespoken.KeyDown, SearchTxtGood.KeyDown, SearchTxtGoodType.KeyDown, SearchTxtIngredient.KeyDown, SearchTxtIngredient1.KeyDown, SearchTxtPackage.KeyDown, SearchTxtPacking.KeyDown, SearchTxtScoop.KeyDown
        If e.KeyCode = Keys.Enter Then
            sender.Tag = 1
            Search(sender, Nothing)
        End If
    End Sub

    Private Sub Search(sender As TextBox, e As MouseEventArgs)
        Try
            Dim myDao As Boolean = _takeSearchNumber
            Cursor = Cursors.WaitCursor
            Dim searchText As String = sender.Text.Replace("'", "''")

            If sender.Name = SearchTxtIngredient.Name Then
                Dim check As String = ""
                If GlobalsTaxCollectProject.isListen = False Then
                    If TMt.ReadedCardInfo.CardID > 0 Then
                        check = "And IngredientID  In (SELECT IngredientID FROM IngredientByPOS Where CardID =" & Hex(TMt.ReadedCardInfo.CardID) & ") "
                    End If
                End If
                If Not (CB_IngredientType.SelectedValue Is DBNull.Value) AndAlso Not (CB_IngredientType.SelectedValue Is Nothing) Then
                    check &= "And ParentTypeIngredientID = " & CB_IngredientType.SelectedValue
                End If
                If Not (CB_Stores.SelectedValue Is DBNull.Value) AndAlso Not (CB_Stores.SelectedValue Is Nothing) Then
                    check &= " And StoreID = " & CB_Stores.SelectedValue & ""
                End If

                Dim mytable As DataTable = CType(TMt.GetListTable("Select * From " & mySearchSub & " Where (NAME Like '%" & searchText & "%' Or NAME Like '%" & UCase(searchText) & "%' Or CODE Like '%" & searchText & _
                    "%') " & check & Gctx & "", True, True, True, 30, False, True), DataTable)
                DGVIngredient.DataSource = mytable
                If DGVIngredient.RowCount > 0 Then
                    For p = 0 To DGVIngredient.RowCount - 1
                        If Not DGVIngredient.Rows(p).IsNewRow AndAlso Not DGVIngredient.Rows(p).Cells(IngredientIDCol2.Name).Value Is DBNull.Value AndAlso Not DGVIngredient.Rows(p).Cells(PriceCol2.Name).Value Is DBNull.Value Then
                            DGVIngredient.Rows(p).Cells(PriceCol2.Name).Value = DGVIngredient.Rows(p).Cells(PriceCol2.Name).Value / HeSoNhanTien
                        End If
                    Next
                End If
            ElseIf sender.Name = SearchTxtGood.Name Then
                Dim check As String = ""
                If GlobalsTaxCollectProject.isListen = False Then
                    check = "            And (GoodID In (Select GoodID From GoodByPOS Where CardID = " & Hex(TMt.ReadedCardInfo.POSID) & ") Or GoodTypeID In (Select GoodTypeID From GoodTypeByPOS Where CardID = " & Hex(TMt.ReadedCardInfo.POSID) & ")) "
                End If
                Dim myTable As DataTable
                Dim imagecol As String = "GoodID as ID, Barcode, unsignstring([GoodName]) as NAME, [GoodName], Price_Co_Tax, Tax, PriceMenu, Picture, StatusID"
                If (CBPicShow.Checked = True) Then
                    imagecol = imagecol & ",[GoodImage] "
                    _IsPluginImage = True
                    DGVGood.Columns(ImaCol3.Name).Visible = True
                Else
                    imagecol = imagecol & " "
                    _IsPluginImage = False
                    DGVGood.Columns(ImaCol3.Name).Visible = False
                End If

                If (CBGoodType.SelectedValue IsNot Nothing And CBGoodType.Text <> "") Then
                    myTable = CType(TMt.GetListTable("Select " & imagecol _
                        & " From Good Where IsPastProduct = 0 And (unsignstring([GoodName]) Like '%" & UCase(searchText) & "%' Or Barcode Like '%" & searchText & "%') And GoodTypeID = " & CBGoodType.SelectedValue _
                        & check _
                        & "  ", True, True, True, 30, False, True), DataTable)
                Else
                    myTable = CType(TMt.GetListTable("Select " & imagecol _
                           & " From Good Where IsPastProduct = 0 And (unsignstring([GoodName]) Like '%" & UCase(searchText) & "%' Or Barcode Like '%" & searchText & "%') " _
                           & check _
                           & "  ", True, True, True, 30, False, True), DataTable)
                End If

                If myTable IsNot Nothing Then
                    DGVGood.DataSource = myTable
                    If DGVGood.RowCount > 0 Then 'Thay doi hien thi" VND/100g
                        For p = 0 To DGVGood.RowCount - 1
                            If Not DGVGood.Rows(p).IsNewRow AndAlso Not DGVGood.Rows(p).Cells(PriceCol3.Name).Value Is DBNull.Value Then
                                DGVGood.Rows(p).Cells(PriceCol3.Name).Value = DGVGood.Rows(p).Cells(PriceCol3.Name).Value / HeSoNhanTien
                            End If
                            If Not DGVGood.Rows(p).IsNewRow AndAlso Not DGVGood.Rows(p).Cells(TaxCol3.Name).Value Is DBNull.Value Then
                                DGVGood.Rows(p).Cells(TaxCol3.Name).Value = DGVGood.Rows(p).Cells(TaxCol3.Name).Value / HeSoNhanTien
                            End If
                            If Not DGVGood.Rows(p).IsNewRow AndAlso Not DGVGood.Rows(p).Cells(OldPriceCol.Name).Value Is DBNull.Value Then
                                DGVGood.Rows(p).Cells(OldPriceCol.Name).Value = DGVGood.Rows(p).Cells(OldPriceCol.Name).Value / HeSoNhanTien
                            End If
                        Next
                    End If
                End If

                If SortCol IsNot Nothing Then
                    DGVGood.Sort(DGVGood.Columns(SortCol.Name), If(SortColOder = SortOrder.Ascending, ListSortDirection.Ascending, ListSortDirection.Descending))
                End If

            ElseIf sender.Name = SearchTxtIngredient1.Name Then
                Dim ListByPOSSearch As DataTable
                If RBIngredient.Checked = True Then
                    ListByPOSSearch = TMt.GetListTable("Select * " & " From " & mySearchSub & " Where NAME Like '%" & UCase(searchText) & "%' " & If(CBGood.Text.Split(CChar("-"))(0) = "", "", " And IngredientID = " & CLng(Val(CBGood.Text.Split(CChar("-"))(0)))) & Gctx & "", True, True, True, 30, False, True)
                Else
                    ListByPOSSearch = TMt.GetListTable("Select * " & " From " & mySearchSub & " Where NAME Like '%" & UCase(searchText) & "%' " & Gctx & "", True, True, True, 30, False, True)
                End If

                ListBox1.DataSource = ListByPOSSearch
                ListBox1.DisplayMember = "NAME"
                ListBox1.ValueMember = "ID"
            ElseIf sender.Name = SearchTxtIngredientType.Name Then
                Dim i As Integer = DGVIngredient.Columns(IngredientTypeIDCol2.Name).DisplayIndex
                DGVIngredient.Columns.RemoveAt(DGVIngredient.Columns(IngredientTypeIDCol2.Name).Index)

                Dim i2 As Integer = DGVIngredientType.Columns(ParentIDIngredientType.Name).DisplayIndex
                DGVIngredientType.Columns.RemoveAt(DGVIngredientType.Columns(ParentIDIngredientType.Name).Index)
                Dim ListIngredientType As DataTable = (TMt.GetListTable("Select TypeIngredientID as 'ID', TypeIngredientName as 'Name', ParentTypeIngredientID From TypeIngredient", True, True, True, 30, False, True))
                Dim x As DataRow = ListIngredientType.NewRow()
                x("NAME") = "ALL"
                x("ID") = DBNull.Value
                ListIngredientType.Rows.Add(x)

                IngredientTypeIDCol2.DataSource = ListIngredientType
                IngredientTypeIDCol2.DisplayMember = "NAME"
                IngredientTypeIDCol2.ValueMember = "ID"

                ListIngredientType = (TMt.GetListTable("Select *" _
                                                & " From TypeIngredient WHERE ParentTypeIngredientID is NULL And TypeIngredientName Like '%" & searchText & "%'", True, True, True, 30, False, True))
                Dim idrgview As Integer = DGVIngredientType.Columns.Add(ParentIDIngredientType)
                DGVIngredientType.Columns(ParentIDIngredientType.Name).DisplayIndex = i2
                DGVIngredientType.DataSource = ListIngredientType

                ListIngredientType = (TMt.GetListTable("Select TypeIngredientID as 'ID', TypeIngredientName as 'Name'" _
                                                & " From TypeIngredient", True, True, True, 30, False, True))
                Dim x2 As DataRow = ListIngredientType.NewRow()
                x2("NAME") = "ALL"
                x2("ID") = DBNull.Value
                ListIngredientType.Rows.Add(x2)
                ParentIDIngredientType.DataSource = ListIngredientType
                ParentIDIngredientType.DisplayMember = "NAME"
                ParentIDIngredientType.ValueMember = "ID"

                DGVIngredient.Columns.Add(IngredientTypeIDCol2)
                DGVIngredient.Columns(IngredientTypeIDCol2.Name).DisplayIndex = i
            ElseIf sender.Name = SearchTxtBespoken.Name Then
                Dim ListByPOSSearch As DataTable = TMt.GetListTable("Select BespokenID as SIZE_ID" _
                                                          & ",unsignstring([BespokenSize]) as SIZE" _
                                                          & ",Price_Co_Tax as PRICE" _
                                                          & ",Tax as TAX" _
                                                          & ",Discount as DISCOUNT" _
                                                          & ",Topping as TOPPING" _
                                                          & ",Service as SERVICE" _
                                                          & ",PriceMenu as PRICE_MENU" _
                                                         & " From Bespoken Where unsignstring([BespokenSize]) Like '%" & UCase(searchText) & "%'  ", True, True, True, 30, False, True)

                DGVBespoken.DataSource = ListByPOSSearch
                If DGVBespoken.RowCount > 0 Then
                    For p = 0 To DGVBespoken.RowCount - 1
                        If Not DGVBespoken.Rows(p).IsNewRow AndAlso Not DGVBespoken.Rows(p).Cells(Me.PriceCol_Bes.Name).Value Is DBNull.Value Then
                            DGVBespoken.Rows(p).Cells(Me.PriceCol_Bes.Name).Value = DGVBespoken.Rows(p).Cells(Me.PriceCol_Bes.Name).Value / HeSoNhanTien
                        End If
                    Next
                End If
            ElseIf sender.Name = SearchTxtScoop.Name Then
                Dim ListByPOSSearch As DataTable = TMt.GetListTable("Select ScoopID as UNIT_ID" _
                                                          & ",unsignstring([ScoopName]) as UNIT " _
                                                         & " From Scoop Where unsignstring([ScoopName]) Like '%" & UCase(searchText) & "%'  ", True, True, True, 30, False, True)

                DGVScoops.DataSource = ListByPOSSearch
            ElseIf sender.Name = SearchTxtPacking.Name Then
                Dim ListByPOSSearch As DataTable = TMt.GetListTable("Select PackingID as PACKING_ID" _
                                                    & ",unsignstring([PackingName]) as PACKING " _
                                                    & " From Packing Where unsignstring([PackingName]) Like '%" & UCase(searchText) & "%'  ", True, True, True, 30, False, True)

                DGVPackings.DataSource = ListByPOSSearch
            ElseIf sender.Name = SearchTxtGoodType.Name Then
                Dim myT2 As String = ""

                If Not (sender.Tag Is Nothing) AndAlso (sender.Tag = 1) Then myT2 = myT2 & " And unsignstring([GoodTypeName]) like '%" & searchText & "%' "
                If GlobalsTaxCollectProject.isListen = False Then myT2 = myT2 & " And GoodTypeID In (Select GoodTypeID From GoodTypeByPOS Where CardID = " & Hex(TMt.ReadedCardInfo.POSID) & ") "

                Dim myTableGoodType As DataTable = CType(TMt.GetListTable("Select GoodTypeID as ID, barcode as CODE, unsignstring([GoodTypeName]) as NAME, [PrinterName], [GoodOrderNumber], [JobsellPrint], IsDiscount, Cast(IsTypeofGood as bit) as IsTypeofGood, Cast(TakeAway as bit) as TakeAway, [GoodTypeImage], StatusID From GoodType Where 1 = 1 " & myT2 & " ", True, True, True, 30, False, True), System.Data.DataTable)
                DGVGoodType.DataSource = myTableGoodType
            ElseIf sender.Name = SearchTxtPackage.Name Then
                Dim listpackage As DataTable = TMt.GetListTable("Select PackageID as PACK_ID" _
                                                          & ",unsignstring([PackageName]) as PACKAGE" _
                                                          & ",Price_Co_Tax as PRICE" _
                                                          & ",Tax as TAX" _
                                                          & ",Discount as DISCOUNT" _
                                                          & ",Topping as TOPPING" _
                                                          & ",Service as SERVICE" _
                                                          & ",PriceMenu as PRICE_MENU" _
                                                          & ",StatusID as STATUS" _
                                                         & " From Package Where unsignstring([PackageName]) Like '%" & UCase(searchText) & "%' ", True, True, True, 30, False, True)
                DGVPackage.DataSource = listpackage

                If DGVPackage.RowCount > 0 Then 'Thay doi hien thi" VND/100g
                    For p = 0 To DGVPackage.RowCount - 1
                        If Not DGVPackage.Rows(p).IsNewRow AndAlso Not DGVPackage.Rows(p).Cells(Me.PriceColPackage.Name).Value Is DBNull.Value Then
                            DGVPackage.Rows(p).Cells(Me.PriceColPackage.Name).Value = DGVPackage.Rows(p).Cells(Me.PriceColPackage.Name).Value / HeSoNhanTien
                        End If
                    Next
                End If
            End If
            _takeSearchNumber = myDao
        Catch ex As Exception
            WriteError(ex, True)

        End Try
        Cursor = Cursors.Default
    End Sub

#Region "Designer Code"
#End Region
#End Region

End Class
End Namespace
