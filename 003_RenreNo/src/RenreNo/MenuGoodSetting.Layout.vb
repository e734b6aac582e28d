Imports System.Reflection

Namespace RenreNo
    ' The layout of MenuGoodSetting: its controls, the tabs that hold them (each tab's controls flow in a
    ' panel), the columns of its grids with the fields they show, and the names its lists are read under.
    Partial Public Class MenuGoodSetting
        ' Names of the columns of the lists the edit dialogs are filled from (GetGoodLayOut, GetPrinters...).
        Friend IDCol, IDCol1, IDCol2, IDCol3, ValueUnitCol As DataGridViewTextBoxColumn
        ''' <summary>The column whose name is cut from a list column's field to name its table (BespokenIDs: Bespoken).</summary>
        Friend EditCol2 As New DataGridViewTextBoxColumn With {.Name = "IDs"}
        ''' <summary>The fields of the grids' columns that are not the column's name before Col (TopicCol3: Topic).</summary>
        Private Const ColumnFields As String = "GoodIDCol3=ID,TopicCol3=GoodName,PriceCol3=Price_Co_Tax,OldPriceCol=PriceMenu,ImaCol3=GoodImage,GoodTypeIDCol1=GoodTypeLocalID,TopicCol1=GoodName,ImaCol1=GoodTypeImage,TopicCol2=NAME,BarcodeCol2=CODE,PriceCol2=PricePerUnit,IngredientTypeIDCol2=ParentTypeIngredientID,IngredientTypeIDIngredientType=TypeIngredientID,TopicColIngredientType=TypeIngredientName,ParentIDIngredientType=ParentTypeIngredientID,IngredientIDCol4=BespokenID,PriceCol4=Purchasingvalue,TopicCol_Bes=SIZE,PriceCol_Bes=PRICE,BespokenIDCol=SIZE_ID,TopicCol6=UNIT,ScoopID6=UNIT_ID,TopicCol7=PACKING,PackingIDCol7=PACKING_ID,TopicColPackage=PACKAGE,PriceColPackage=PRICE,PackageIDCol=PACK_ID,GoodIDCol6=GoodLocalID,NumberCol6=Quantity,DiscountPerCol6=OffPercent,PackageIDCol6=GoodTypeLocalID"

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            ' Each declared control, of its declared type, named after it; buttons, labels and pages show their
            ' name, and each grid column shows its field.
            Dim fields As String() = ColumnFields.Split(","c)
            For Each f As FieldInfo In GetType(MenuGoodSetting).GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
                Dim through = f.GetCustomAttribute(Of Runtime.CompilerServices.AccessedThroughPropertyAttribute)()
                If through Is Nothing Then Continue For
                Dim name As String = through.PropertyName
                Dim item As Object = If(f.FieldType Is GetType(Timer), New Timer(components), Activator.CreateInstance(f.FieldType))
                Dim c = TryCast(item, Control)
                Dim column = TryCast(item, DataGridViewColumn)
                If c IsNot Nothing Then
                    c.Name = name
                    If TypeOf c Is ButtonBase OrElse TypeOf c Is Label OrElse TypeOf c Is TabPage Then c.Text = name
                    If TypeOf c Is ButtonBase OrElse TypeOf c Is Label Then c.AutoSize = True
                    If TypeOf c Is TextBox OrElse TypeOf c Is ComboBox Then c.Width = 150
                    If TypeOf c Is ListBox Then c.Size = New Size(250, 150)
                    If TypeOf c Is DataGridView Then c.Size = New Size(900, 320)
                ElseIf column IsNot Nothing Then
                    column.Name = name
                    column.HeaderText = name
                    Dim given As String = fields.FirstOrDefault(Function(s) s.StartsWith(name & "="))
                    column.DataPropertyName = If(given IsNot Nothing, given.Substring(name.Length + 1), System.Text.RegularExpressions.Regex.Replace(name, "^Col_|Col(_Bes|Package|IngredientType|\d)?$|\d$", ""))
                    ' A button that only acts (edit, delete, print) shows its name; the others hold the ids or colour they pick.
                    If TypeOf column Is DataGridViewButtonColumn Then CType(column, DataGridViewButtonColumn).UseColumnTextForButtonValue = System.Text.RegularExpressions.Regex.IsMatch(name, "^(X?Del|Edit|Print)Col") : CType(column, DataGridViewButtonColumn).Text = name
                End If
                GetType(MenuGoodSetting).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(Me, item)
            Next
            IDCol = New DataGridViewTextBoxColumn With {.Name = "IDCol"}
            IDCol1 = New DataGridViewTextBoxColumn With {.Name = "IDCol1"}
            IDCol2 = New DataGridViewTextBoxColumn With {.Name = "IDCol2"}
            IDCol3 = New DataGridViewTextBoxColumn With {.Name = "IDCol3"}
            ValueUnitCol = New DataGridViewTextBoxColumn With {.Name = "ValueUnitCol"}
            SelectedIngredient = New ComboBox
            ' Read and never set by the screen's files: the search's table, the recipe list's table qualifiers (dtb_GoodIngredient's g and t).
            mySearchSub = "Ingredient" : IngredientIDData = "g" : MenuDetailIDData = "t"
            DGVGoodType.Columns.AddRange({ActiveCol1, ActiveKioskCol1, ActiveNetCol1, BespokenIDsCol, CategoryIDCol, Col_Message, Col_Settings, ColorCol1, DataGridViewCheckBoxColumn1, DataGridViewImageColumn1, DiscountPerCol1, EditCol, GifCol1, GoodIDBehinehCol, GoodTypeIDCol1, GoodTypeIDNetCol1, ImaCol1, KioskIDsCol1, KioskPrinterIDCol1, LastImageUpdateCol, LastUpdateCol, LayOutIDCol1, LayoutIndexCol, OfferManagementCol, PackingIDsCol, PageManagementCol, ParentIDCol, PrinterIDCol1, ScoopActiveCol, ScoopIDsCol, SecondaryCol, SelectableCol1, SpecialDiscountPerCol1, StoreIDsCol1, TopicArCol1, TopicCol1, TopicEnCol1, TopicKuCol1, TopicTrCol1, XDelCol})
            DGVIngredient.Columns.AddRange({ActiveCol2, BarcodeCol2, Col_Code, Col_Des, Col_Ima, Col_ManHour, Col_OrderPoint, DataGridViewCheckBoxColumn2, IngredientIDCol2, IngredientTypeIDCol2, LevelCol2, MinValCol2, PriceCol2, PrintCol, SerializeCol, StoreIDCol, StoreIDCol2, StoreIDsCol2, TeammatableCol, TopicCol2, Topic_2Col2, UnitIDCol2})
            DGVGood.Columns.AddRange({ActiveCol3, ActiveKioskCol3, ActiveNetCol3, AttributtesCol, BarcodeCol3, BespokenIDsCol3, BestSellingCol3, BrandCol3, ChildIDsCol, Col_CodeGood, Col_Defect, Col_LedgerID, Col_LedgerIDOfficial, DelCol, DesArCol, DesCol, DesEnCol, DesKuCol, DesTrCol, DiscountPerCol3, DiscountPersCol3, EditCol3, GoodIDCol3, GoodIDNetCol3, GoodTypeIDCol3, ImaCol3, Ima_LargeCol3, Ima_ShopCol3, KioskIDsCol3, LastImageUpdateCol3, LastUpdateCol3, LayOutIDCol3, LayOutIndexCol3, LayOutIndexKioskCol3, LayOutIndexNetCol3, OldPriceCol, PreparationTimeCol, PriceCol3, PriceKioskCol, PricesCol3, PrinterIDsCol3, ProposedCol3, ScoopNumberCol, SeleCtebleCol3, Selling_MaxValCol, Selling_MinValCol, SerializeCol3, ShowBespokenCol3, SizeTypeIDCol3, SpecialDiscountperCol3, StoreIDCol3, StoreIDsCol3, StoreKiosk_MinValCol, Store_MinValCol, TaxCol3, TopicArCol3, TopicCol3, TopicEnCol3, TopicKuCol3, TopicTrCol3, UnitIDCol3, VendingIDsCol3, WeekPlanCol3})
            DGVScoops.Columns.AddRange({ActiveCol6, Ima6Col, ImaCol6, ImaFruitCol6, LastUpdateCol6, LayoutIndexCol6, ScoopID6, TopicCol6})
            DGVIngredientType.Columns.AddRange({ActiveColIngredientType, Col_TypeLevel, IngredientTypeIDIngredientType, ParentIDIngredientType, TopicColIngredientType})
            DGVBespoken.Columns.AddRange({ActiveCol_Bes, BespokenIDCol, BespokenIDNetCol_Bes, DefualtCol_Bes, ImaCol_Bes, LastImageUpdateCol_Bes, LastUpdateCol_Bes, MandatoryCol_Bes, PriceCol_Bes, PrinterIDCol_Bes, TopicCol_Bes, Topic_ArCol_Bes, Topic_EnCol_Bes})
            DGVPackage.Columns.AddRange({BespokensCol, GoodTypesCol, Ima16Col, PackageIDCol, PriceColPackage, TopicColPackage})
            DGVGood_Ingredient.Columns.AddRange({DataGridViewTextBoxColumn4, DesCol4, GoodIDCol4, IngredientIDCol4, PriceCol4, QuantityCol4, ShowValCol4, UnitIDCol4})
            DGVPackageGood.Columns.AddRange({DelCol6, DiscountPerCol6, GoodIDCol6, NumberCol6, PackageIDCol6, PriceCol6})
            DGVPackings.Columns.AddRange({Ima8Col, ImaCol7, LastUpdateCol7, MaxCol7, MinCol7, PackingIDCol7, TopicCol7, WeightCol7})
            Dim place = Sub(tab As TabPage, items As Control())
                            tab.Controls.Add(New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True})
                            tab.Controls(0).Controls.AddRange(items)
                        End Sub
            place(TabGoodType, {AddButtGoodType, DGVGoodType, ResetButt, SaveGoodType, SearchTxtGoodType})
            place(TabGood, {AddButtGood, CBGoodType, CBPicShow, DGVGood, ExportOrderReportButt, SaveGood, SearchTxtGood})
            place(TabIngredient, {AddButtIngredient, AddIngredientTypeButt, Butt_ExportExcel_Ingredient, Butt_ImportExcel_Ingredient, CB_IngredientType, CB_Stores, DGVIngredient, DGVIngredientType, SaveIngredientButt, SaveIngredientTypeButt, SearchTxtIngredient, SearchTxtIngredientType})
            place(TabGoodIngredient, {AddButt, CBGood, CBIngredient, DGVGood_Ingredient, Lb_Good, Lb_Ingredient, Lb_IngredientTopic, Lb_TCost, Lb_TWeigth, ListBox1, RBBespoken, RBGood, RBIngredient, RemoveButt, ResetButtGoodIngredient, SaveGood_Ingredient, SearchTxtIngredient1, TotalCostLb, TotalWeigthLb})
            place(TabBespoken, {AddButtBespoken, DGVBespoken, SaveBespoken, SearchTxtBespoken})
            place(TabScoop, {AddButtScoop, DGVScoops, SaveScoop, SearchTxtScoop})
            place(TabPacking, {AddButtPacking, DGVPackings, SavePacking, SearchTxtPacking})
            place(TabPackage, {AddButtPackage, DGVPackage, SavePackage, SearchTxtPackage})
            place(TabPackageGood, {AddBuut, CBGoodTypePackage, CBPackage, DGVPackageGood, ListBox2, SavePackage_Good, TotalCostLbPackage})
            TabControl1.TabPages.AddRange({TabGoodType, TabGood, TabIngredient, TabGoodIngredient, TabBespoken, TabScoop, TabPacking, TabPackage, TabPackageGood})
            TabControl1.Location = New Point(0, 40)
            TabControl1.Size = New Size(1000, 560)
            Dim x As Integer = 0
            For Each c As Control In {GoodTypesButt, GoodsButt, IngredientsButt, GoodIngredientButt, BespokenButt, ScoopsButt, PackingsButt, PackageButt, PackageGoodButt, Exit_But, Butt_Import, DateLab}
                c.Location = New Point(x, 5)
                x += 105
            Next
            Controls.AddRange({TabControl1, LB_Search, GoodTypesButt, GoodsButt, IngredientsButt, GoodIngredientButt, BespokenButt, ScoopsButt, PackingsButt, PackageButt, PackageGoodButt, Exit_But, Butt_Import, DateLab})
            LB_Search.Visible = False
            Name = "MenuGoodSetting"
            Text = "MenuGoodSetting"
            ClientSize = New Size(1010, 610)
        End Sub
    End Class
End Namespace
