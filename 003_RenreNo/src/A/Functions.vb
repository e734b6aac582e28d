' Rebuilds a list of order items from one data row whose columns hold parallel comma-separated
' lists, where the i-th entry of each list describes the i-th item. Each list covers one field:
' prices, codes, quantities, costs, discounts, components, options, taxes or variations.
' ParseOldDATAOrderItemList reads each column, treating a missing or DBNull optional column as
' empty, and passes it through ClearListString before parsing it into an array. It then walks the
' codes array, resolves each code against Globals.Services or Globals.Products, and copies
' catalogue fields plus the row's per-item overrides into a Globals.OrderItem. An exception
' anywhere inside is tagged and handed to Globals.HandleError, so the caller gets Nothing instead
' of a partial list.
Namespace A
Partial Module Functions
    '////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
#Region "ParseOldDATAOrderItemList"
    ''' <summary>
    ''' is_supplier matters only for options: when False, every option resolved from Globals.Options
    ''' gets its Quantity reset to 0, and when True the catalogue Quantity is kept.
    ''' </summary>
    Public Function ParseOldDATAOrderItemList(ByVal theRow As DataRow, ByVal is_supplier As Boolean) As List(Of Globals.OrderItem)
        Try
            Dim products_prices_arr() As Decimal
            Dim products_quantity_arr() As Long
            Dim products_codes_arr() As Integer
            Dim products_costs_arr() As Integer
            Dim products_taxes_arr() As Decimal
            Dim orders_items_discounts_arr() As Decimal
            Dim components_global_arr() As String
            Dim products_options_arr() As String
            Dim products_variations_arr() As Integer

            ' The price column is read with no DBNull check, so a DBNull value makes CStr throw,
            ' and the outer handler then makes the method return Nothing.
            Dim products_price_str = CStr(theRow(StringStore.Get(1183)))
            Dim products_codes_str As String
            ' Codes come from whichever of the two columns exists, and the first one wins if both
            ' exist.
            If theRow.Table.Columns.Contains(StringStore.Get(144810)) Then
                products_codes_str = CStr(theRow(StringStore.Get(144810)))
            ElseIf theRow.Table.Columns.Contains(StringStore.Get(148625)) Then
                products_codes_str = CStr(theRow(StringStore.Get(148625)))
            End If

            Dim products_quantity_str = CStr(theRow(StringStore.Get(144867)))
            ' Optional columns use one pattern: a missing column or a DBNull value becomes "", so
            ' later steps can treat it as an absent list.
            Dim products_taxes_str = CStr(If(Not theRow.Table.Columns.Contains(StringStore.Get(148967)) OrElse theRow(StringStore.Get(148967)) Is DBNull.Value, "", theRow(StringStore.Get(148967))))
            ' Unlike the optional columns, the discount column must exist, because it is indexed
            ' directly without a Contains check.
            Dim orders_items_discounts_str = CStr(If(theRow(StringStore.Get(148757)) Is DBNull.Value, "", theRow(StringStore.Get(148757))))
            Dim components_global_str = CStr(If(Not theRow.Table.Columns.Contains(StringStore.Get(232393)) OrElse theRow(StringStore.Get(232393)) Is DBNull.Value, "", theRow(StringStore.Get(232393))))
            Dim products_options_str = CStr(If(Not theRow.Table.Columns.Contains(StringStore.Get(148705)) OrElse theRow(StringStore.Get(148705)) Is DBNull.Value, "", theRow(StringStore.Get(148705))))
            Dim products_costs_str = CStr(If(Not theRow.Table.Columns.Contains(StringStore.Get(567798)) OrElse theRow(StringStore.Get(567798)) Is DBNull.Value, "", theRow(StringStore.Get(567798))))
            Dim products_variations_str = CStr(If(Not theRow.Table.Columns.Contains(StringStore.Get(148665)) OrElse theRow(StringStore.Get(148665)) Is DBNull.Value, "", theRow(StringStore.Get(148665))))

            products_price_str = ClearListString(products_price_str)
            ' An empty price list is reported to the user and ends parsing before any item is
            ' built.
            If products_price_str = "" Then
                MsgBox(Lang.Messages(54), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, Lang.Messages(102))
                Return Nothing
            End If

            products_prices_arr = Array.ConvertAll(products_price_str.Split(","c), Function(s) Decimal.Parse(s))

            products_codes_str = ClearListString(products_codes_str)
            products_codes_arr = Array.ConvertAll(products_codes_str.Split(","c), Function(s) Integer.Parse(s))

            products_quantity_str = ClearListString(products_quantity_str)
            products_quantity_arr = Array.ConvertAll(products_quantity_str.Split(","c), Function(s) Long.Parse(s))

            ' Cost text that contains the marker string, or that stays non-numeric once three
            ' separator strings are removed, is really options data. It replaces whatever the
            ' options column held, and costs become empty.
            If products_costs_str.Contains(StringStore.Get(165130)) OrElse (products_costs_str <> "" AndAlso Not IsNumeric(products_costs_str.Replace(StringStore.Get(161194), "").Replace(StringStore.Get(161191), "").Replace(StringStore.Get(3485), ""))) Then
                products_options_str = products_costs_str
                products_costs_str = ""
            End If

            products_costs_str = ClearListString(products_costs_str)

            For ay As Integer = 0 To products_costs_str.Length - 1
                ' The For bound was fixed at the start, but Substring shortens the string, so the
                ' first character is checked each pass until the string is empty.
                If products_costs_str.Length = 0 Then Exit For
                If products_costs_str(0) = StringStore.Get(3485) Then
                    products_costs_str = products_costs_str.Substring(1)
                Else
                    Exit For
                End If
            Next

            ' Each pass removes the last character, so bc always points at the new last character,
            ' and trimming stops at the first character that differs.
            For bc As Integer = products_costs_str.Length - 1 To 0 Step -1
                If products_costs_str(bc) = StringStore.Get(3485) Then
                    products_costs_str = products_costs_str.Substring(0, products_costs_str.Length - 1)
                Else
                    Exit For
                End If
            Next

            ' The cost array stays Nothing when only the trimmed character remains, which later
            ' skips every cost lookup.
            If products_costs_str.Replace(StringStore.Get(3485), "") <> "" Then
                products_costs_arr = Array.ConvertAll(products_costs_str.Split(","c), Function(s) Integer.Parse(s))
            End If

            orders_items_discounts_str = ClearListString(orders_items_discounts_str)
            If orders_items_discounts_str <> "" Then
                orders_items_discounts_arr = Array.ConvertAll(orders_items_discounts_str.Split(","c), Function(s) Decimal.Parse(s))
            End If

            components_global_str = ClearListString(components_global_str)
            ' Component and option entries stay raw strings here, one per item, and each one is
            ' split on the backtick inside the item loop.
            If components_global_str.Replace(StringStore.Get(3402), "") <> "" Then components_global_arr = components_global_str.Split(","c)

            products_options_str = ClearListString(products_options_str)
            If products_options_str.Replace(StringStore.Get(3402), "") <> "" Then products_options_arr = products_options_str.Split(","c)

            products_taxes_str = ClearListString(products_taxes_str)
            If products_taxes_str <> "" Then
                products_taxes_arr = Array.ConvertAll(products_taxes_str.Split(","c), Function(s) Decimal.Parse(s))
            End If

            products_variations_str = ClearListString(products_variations_str)
            If products_variations_str <> "" Then
                products_variations_arr = Array.ConvertAll(products_variations_str.Split(","c), Function(s) Integer.Parse(s))
            End If

            Dim items_list As New List(Of Globals.OrderItem)

            ' Items are driven by the codes list, so the prices and quantities lists need at least
            ' as many entries. A shorter list throws IndexOutOfRangeException, and the whole parse
            ' returns Nothing.
            For i As Integer = 0 To products_codes_arr.Length - 1
                Dim order_item As New Globals.OrderItem
                ' CULng throws OverflowException for a negative quantity, which also aborts the
                ' parse.
                order_item.Quantity = CULng(products_quantity_arr(i))

                Dim item_index As Integer

                ' The last digit of a code marks a service when it is 0, and the rest is the
                ' service ID. If the column exists but holds DBNull, the last digit also decides.
                If (theRow.Table.Columns.Contains(StringStore.Get(51832)) AndAlso ((theRow(StringStore.Get(51832)) IsNot DBNull.Value AndAlso theRow(StringStore.Get(51832)) >= Globals.Settings.CodedIDsStart AndAlso products_codes_arr(i) Mod 10 = 0) OrElse (theRow(StringStore.Get(51832)) Is DBNull.Value AndAlso products_codes_arr(i) Mod 10 = 0))) OrElse
                   (Not theRow.Table.Columns.Contains(StringStore.Get(51832)) AndAlso products_codes_arr(i) Mod 10 = 0) OrElse
                   (theRow.Table.Columns.Contains(StringStore.Get(48746)) AndAlso products_codes_arr(i) Mod 10 = 0) Then

                    ' The service ID is the code without its last digit, so code 1230 looks up
                    ' service 123.
                    item_index = Globals.Services.ToList.FindIndex(Function(x) x.ID = products_codes_arr(i) \ 10)
                    If item_index > -1 Then order_item.ProductID = Globals.Services(item_index).ID
                    order_item.Price = products_prices_arr(i)

                    If item_index > -1 Then
                        order_item.Name = Globals.Services(item_index).Name
                        order_item.CategoryID = Globals.Services(item_index).CategoryID
                        ' In the service branch, each optional list is read only when it is long
                        ' enough, so shorter lists leave the item's defaults instead of failing.
                        If products_taxes_arr IsNot Nothing AndAlso products_taxes_arr.Length > i Then order_item.TaxRate = products_taxes_arr(i)
                        If products_variations_arr IsNot Nothing AndAlso products_variations_arr.Length > i Then order_item.Variation = Math.Abs(products_variations_arr(i))
                        If orders_items_discounts_arr IsNot Nothing AndAlso orders_items_discounts_arr.Length > i Then order_item.Discount = orders_items_discounts_arr(i)
                        items_list.Add(order_item)
                    Else
                        ' An unknown service is still added, with its row price and a placeholder
                        ' name, and its ProductID is left unset.
                        order_item.Name = Lang.Messages(158)
                        items_list.Add(order_item)
                    End If

                Else

                    ' This chooses whether the last digit is stripped. When the marker column is
                    ' missing or DBNull, any code here is divided by 10, so 4562 becomes 456. When
                    ' the marker value is below CodedIDsStart and the 48746 column is absent, the
                    ' whole code is used, so 4561 looks up 4561.
                    If (theRow.Table.Columns.Contains(StringStore.Get(51832)) AndAlso theRow(StringStore.Get(51832)) IsNot DBNull.Value AndAlso theRow(StringStore.Get(51832)) >= Globals.Settings.CodedIDsStart AndAlso products_codes_arr(i) Mod 10 = 1) OrElse
                       (theRow.Table.Columns.Contains(StringStore.Get(48746)) AndAlso products_codes_arr(i) Mod 10 = 1) OrElse
                       (Not theRow.Table.Columns.Contains(StringStore.Get(51832)) OrElse theRow(StringStore.Get(51832)) Is DBNull.Value) Then
                        item_index = Globals.Products.ToList.FindIndex(Function(x) x.ID = products_codes_arr(i) \ 10)
                    Else
                        item_index = Globals.Products.ToList.FindIndex(Function(x) x.ID = products_codes_arr(i))
                    End If

                    order_item.Price = products_prices_arr(i)

                    If item_index > -1 Then
                        order_item.ProductID = Globals.Products(item_index).ID
                        ' The product's default tax rate applies unless the row supplies a taxes
                        ' list, which overwrites it further down.
                        order_item.TaxRate = Globals.Products(item_index).DefaultTaxRate
                        ' The product must have at least one barcode; an empty Barcodes list
                        ' throws and aborts the parse.
                        order_item.Barcode = Globals.Products(item_index).Barcodes(0)

                        If Globals.CostPrices IsNot Nothing AndAlso products_costs_arr IsNot Nothing Then
                            If i < products_costs_arr.Length Then
                                order_item.CostPriceID = products_costs_arr(i)
                                Dim cost_index As Integer = Globals.CostPrices.ToList.FindIndex(Function(x) x.ID = products_costs_arr(i))
                                ' Cost is stored per thousand units of quantity: a cost of 2500
                                ' with quantity 4 gives 2500 / 1000 * 4 = 10.
                                If cost_index > -1 Then order_item.TotalCost = CDec(Globals.CostPrices(cost_index).Cost / 1000 * products_quantity_arr(i))
                            End If
                        End If

                        order_item.Name = Globals.Products(item_index).Name
                        order_item.UnitName = Globals.Products(item_index).UnitName
                        order_item.CategoryID = Globals.Products(item_index).CategoryID
                        order_item.DepartmentID = Globals.Products(item_index).DepartmentID
                        order_item.PrinterID = Globals.Products(item_index).PrinterID
                        order_item.Color = Globals.Products(item_index).Color
                        order_item.ShortName = Globals.Products(item_index).ShortName
                        order_item.SortOrder = Globals.Products(item_index).SortOrder

                        order_item.Components = New List(Of Globals.Component)
                        If components_global_arr IsNot Nothing Then
                            ' components_global_arr needs an entry for this item index. Each entry
                            ' lists component IDs separated by backticks.
                            For component_pos As Integer = 0 To components_global_arr(i).ToString.Split("`"c).Length - 1
                                If components_global_arr(i).Replace(StringStore.Get(3402), "") = "" Then Continue For
                                ' A component that fails to parse is dropped on its own, and the
                                ' rest of the item still loads.
                                Try
                                    Dim component_id As Integer = CInt(components_global_arr(i).Split("`"c)(component_pos))
                                    Dim component_index As Integer = Globals.Components.ToList.FindIndex(Function(x) x.ID = component_id)
                                    If component_index > -1 Then order_item.Components.Add(Globals.Components(component_index))
                                Catch component_ex As Exception
                                End Try
                            Next
                        End If

                        order_item.Options = New List(Of Globals.OrderItemOption)
                        If products_options_arr IsNot Nothing Then
                            For option_pos As Integer = 0 To products_options_arr(i).ToString.Split("`"c).Length - 1
                                Dim option_value As Integer
                                If products_options_arr(i).Replace(StringStore.Get(3402), "") = "" Then Continue For

                                Dim option_index As Integer
                                Try
                                    option_value = CInt(products_options_arr(i).Split("`"c)(option_pos))
                                    ' An option value packs the option ID into its low six digits
                                    ' and the price above them: 3000045 gives ID 45 and price 3.
                                    option_index = Globals.Options.ToList.FindIndex(Function(x) x.ID = option_value Mod 1000000)
                                Catch option_ex As Exception
                                    option_index = -1
                                End Try

                                Dim selected_option As Globals.OrderItemOption
                                ' An unmatched or unparsable option is kept as text only, with its
                                ' raw token as the name and an ID and Quantity of 0.
                                If option_index = -1 Then
                                    selected_option.Name = products_options_arr(i).ToString.Split("`"c)(option_pos)
                                    selected_option.ID = 0
                                    selected_option.Quantity = 0
                                    order_item.Options.Add(selected_option)
                                Else
                                    selected_option = Globals.Options(option_index)
                                    selected_option.Price = option_value \ 1000000
                                    If Not is_supplier Then selected_option.Quantity = 0
                                    order_item.Options.Add(selected_option)
                                End If
                            Next
                        End If

                        ' Here the taxes list is not length-checked, so a list shorter than the
                        ' codes throws and the whole parse returns Nothing.
                        If products_taxes_arr IsNot Nothing Then order_item.TaxRate = products_taxes_arr(i)

                        If products_variations_arr IsNot Nothing Then
                            ' In the product branch, a variations or discounts list shorter than
                            ' the codes is treated as corrupt data and aborts the parse. Math.Abs
                            ' stores the variation without its sign.
                            If Not (products_variations_arr.Length > i) Then Throw New Exception(StringStore.Get(852527))
                            order_item.Variation = Math.Abs(products_variations_arr(i))
                        End If

                        If orders_items_discounts_arr IsNot Nothing Then
                            If Not (orders_items_discounts_arr.Length > i) Then Throw New Exception(StringStore.Get(852608))
                            order_item.Discount = orders_items_discounts_arr(i)
                        End If

                        items_list.Add(order_item)
                    Else
                        ' An unknown product is still added so the order keeps its line count and
                        ' row price, with ID 0 and a placeholder name.
                        order_item.ProductID = 0
                        order_item.Name = Lang.Messages(158)
                        items_list.Add(order_item)
                    End If

                End If
            Next

            Return items_list

        Catch ex As Exception : ex.Source = StringStore.Get(852689) : Globals.HandleError(ex, True)
        End Try

        ' This line is reached only after an exception has been reported through HandleError.
        Return Nothing
    End Function
#End Region
    '////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////////
End Module
End Namespace
