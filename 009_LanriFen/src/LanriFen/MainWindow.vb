Imports IxmeVan

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Loads the person's limits and permissions and the whole menu into shared fields. Returns
    ''' False with ErrorDisp set when the server is unreachable or any step throws, and True when
    ''' every step completes.
    ''' </summary>
    Private Function GetKharidDarkhastList() As Boolean
        Try

            ' This is cleared first so that the "ErrorDisp <> """ checks below react only to
            ' messages raised during this call.
            ErrorDisp = ""

            If Not IsServerConnected() Then
                ErrorDisp = Titles.GetTitle(9646)
                Return False
            End If

            ' A False result ends the load before any query runs.
            If Not CheckTimerAndStopService(False) Then
                Return False
            End If


            ' This branch runs one query per good from GetGoodMojoodi, picking the query text by
            ' whether GoodAmount is zero. An empty array runs none. Single quotes in GoodCode are
            ' doubled because it is appended straight into SQL text.
            If myPersonInfo.InfoTaraz = enumInfoTaraz.Haghighi AndAlso myPersonInfo.IsKharidNaghdi Then

                Dim clsAsnad As New ClsOrder

                Dim tmpGood As Model.Good()
                tmpGood = clsAsnad.GetGoodMojoodi()
                For i = 0 To tmpGood.Length - 1
                    If tmpGood(i).GoodAmount = 0 Then
                        ExecuteQuery(Titles.GetTitle(10524) & Replace(CStr(tmpGood(i).GoodCode), "'", "''"), False, 30)
                    Else
                        ExecuteQuery(Titles.GetTitle(10613) & Replace(CStr(tmpGood(i).GoodCode), "'", "''"), False, 30)
                    End If
                Next
            End If


            ' The host name and the first address of the host are pasted into the query with
            ' quotes doubled. A host with no address makes AddressList(0) throw and ends the load.
            Dim queryParts() As String = New String() {Titles.GetTitle(10702), Replace(System.Net.Dns.GetHostName(), "'", "''"), Titles.GetTitle(10787), Replace(System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString(), "'", "''"), Titles.GetTitle(1092)}
            Dim dt As DataTable = ExecuteQuery(String.Concat(queryParts), True, 30)
            ' This is reset before reading, so it stays False when no row comes back. The other
            ' limit fields keep their earlier values in that case.
            myPersonInfo.LimitDarkhast = False
            If Not dt Is Nothing AndAlso dt.Rows.Count <> 0 Then

                ' This column is read without a DBNull check. A null here fails the load.
                myPersonInfo.TedadMaxDarkhast = dt.Rows(0)(Titles.GetTitle(10806))
                ' These two columns are optional. If a column is absent the field keeps its prior
                ' value; if it is null the field becomes 0.
                If dt.Rows(0).Table.Columns.Contains(Titles.GetTitle(10821)) Then myPersonInfo.TedadBarDarkhast = If(dt.Rows(0)(Titles.GetTitle(10821)) Is DBNull.Value, 0, dt.Rows(0)(Titles.GetTitle(10821)))
                If dt.Rows(0).Table.Columns.Contains(Titles.GetTitle(10840)) Then myPersonInfo.TedadBarByTaraz = If(dt.Rows(0)(Titles.GetTitle(10840)) Is DBNull.Value, 0, dt.Rows(0)(Titles.GetTitle(10840)))
                If Not dt.Rows(0)(Titles.GetTitle(10855)) Is DBNull.Value Then
                    myPersonInfo.LimitDarkhast = dt.Rows(0)(Titles.GetTitle(10855))
                Else
                    myPersonInfo.LimitDarkhast = False
                End If


                If dt.Rows(0).Table.Columns.Contains(Titles.GetTitle(10868)) AndAlso dt.Rows(0)(Titles.GetTitle(10868)) IsNot DBNull.Value Then
                    Dim exceptionBytes As Byte() = dt.Rows(0)(Titles.GetTitle(10868))
                    ' Byte 0 of the stored value becomes ExceptionValue.
                    myPersonInfo.ExceptionValue = If(CObj(exceptionBytes) Is DBNull.Value Or exceptionBytes Is Nothing, 0, exceptionBytes(0))
                    ' Bits 0 to 5 of byte 1 each grant one permission. Example: byte 1 = 5 (binary
                    ' 101) sets AllowKharidNaghdi and AllowTashilatarzi. These flags are only ever
                    ' set to True here, so a True left from an earlier run stays even when its bit
                    ' is clear.
                    If exceptionBytes.Length > 1 Then
                        If CBool(exceptionBytes(1) >> 0 And 1) Then myPersonInfo.AllowKharidNaghdi = True
                        If CBool(exceptionBytes(1) >> 1 And 1) Then myPersonInfo.AllowKharidKart = True
                        If CBool(exceptionBytes(1) >> 2 And 1) Then myPersonInfo.AllowTashilatarzi = True
                        If CBool(exceptionBytes(1) >> 3 And 1) Then myPersonInfo.AllowDefaultTasilat = True
                        If CBool(exceptionBytes(1) >> 4 And 1) Then myPersonInfo.AllowTaidMoshtari = True
                        If CBool(exceptionBytes(1) >> 5 And 1) Then myPersonInfo.AllowMoshtariHoghooghi = True
                    End If
                End If
            End If

            dt = ExecuteQuery(Titles.GetTitle(10885), True, 30)
            If dt Is Nothing And ErrorDisp <> "" Then
                MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)
            End If

            ' A missing or empty category table is fatal.
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                Throw New Exception(Titles.GetTitle(11177))
            End If


            ' From here on, a failed query only shows a message. The table is still used further
            ' down, and any failure there lands in the catch block.
            Dim dtProducts As DataTable = ExecuteQuery(Titles.GetTitle(11244), True, 30)
            If dtProducts Is Nothing And ErrorDisp <> "" Then
                MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)
            End If

            Dim dtOptions As DataTable = ExecuteQuery(Titles.GetTitle(13850), True, 30)
            If dtOptions Is Nothing And ErrorDisp <> "" Then MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)

            Dim dtTags As DataTable = ExecuteQuery(Titles.GetTitle(14026), True, 30)
            If dtTags Is Nothing And ErrorDisp <> "" Then
                MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)
            End If

            Dim dtProductTags As DataTable = ExecuteQuery(Titles.GetTitle(14111), True, 30)
            If dtProductTags Is Nothing And ErrorDisp <> "" Then
                MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)
            End If

            Dim dtStations As DataTable = ExecuteQuery(Titles.GetTitle(14238), True, 30)
            If dtStations Is Nothing And ErrorDisp <> "" Then MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)

            Dim imageSuffix As String = Titles.GetTitle(14351)

            ' These three arrays are sized by every category row, not only active ones. Index i in
            ' Categories, CategoryProducts and CategoryMainProducts refers to the same category,
            ' and the product and child-removal loops rely on that.
            ReDim Categories(dt.Rows.Count - 1)
            ReDim CategoryProducts(dt.Rows.Count - 1)
            ReDim CategoryMainProducts(dt.Rows.Count - 1)

            Dim counter As Integer = 0
            ' With zero option rows, ReDim to -1 gives an empty array.
            ReDim AllOptions(dtOptions.Rows.Count - 1)

            For Each dr As DataRow In dtOptions.Rows
                AllOptions(counter).ID = dr(Titles.GetTitle(14362))
                AllOptions(counter).Name = dr(Titles.GetTitle(2259))
                AllOptions(counter).Price = If(dr(Titles.GetTitle(2283)) Is DBNull.Value, 0, dr(Titles.GetTitle(2283)))
                AllOptions(counter).IsDefault = If(dr(Titles.GetTitle(14383)) Is DBNull.Value, False, dr(Titles.GetTitle(14383)))
                AllOptions(counter).IsRequired = If(dr(Titles.GetTitle(14402)) Is DBNull.Value, False, dr(Titles.GetTitle(14402)))
                ' GroupID is set only when the column exists, so older result shapes still load.
                If dr.Table.Columns.Contains(Titles.GetTitle(14417)) Then AllOptions(counter).GroupID = If(dr(Titles.GetTitle(14417)) Is DBNull.Value, 0, dr(Titles.GetTitle(14417)))
                counter += 1
            Next

            counter = 0
            Dim visibleCategories As New List(Of CategoryInfo)

            ' Every row fills Categories, but only rows passing the IsImageZero check get IsActive
            ' = True and count toward visibleCategories. ReDim without Preserve resets the other
            ' entries to defaults.
            For Each dr As DataRow In dt.Rows
                If dr(Titles.GetTitle(14436)) Is DBNull.Value OrElse IsImageZero(dr(Titles.GetTitle(14436))) Then
                    Dim category As CategoryInfo
                    category.ID = dr(Titles.GetTitle(10159))
                    category.ID = dr(Titles.GetTitle(10159))
                    category.Name = dr(Titles.GetTitle(2259))
                    category.ImageName = dr(Titles.GetTitle(10159)) & imageSuffix & Titles.GetTitle(3221)
                    ' IsVisible defaults to True when the column is null.
                    If Not dr(Titles.GetTitle(14453)) Is DBNull.Value Then
                        category.IsVisible = dr(Titles.GetTitle(14453))
                    Else
                        category.IsVisible = True
                    End If
                    If Not dr(Titles.GetTitle(14474)) Is DBNull.Value Then category.IsSpecial = dr(Titles.GetTitle(14474))
                    If Not dr(Titles.GetTitle(14493)) Is DBNull.Value Then category.DisplayKind = dr(Titles.GetTitle(14493))
                    If Not dr(Titles.GetTitle(14510)) Is DBNull.Value Then category.ParentID = dr(Titles.GetTitle(14510))

                    visibleCategories.Add(category)
                    Categories(counter).IsActive = True
                End If

                CategoryProducts(counter) = New List(Of ProductInfo)
                CategoryMainProducts(counter) = New List(Of ProductInfo)

                Categories(counter).ID = dr(Titles.GetTitle(10159))
                Categories(counter).Name = dr(Titles.GetTitle(2259))
                Categories(counter).ImageName = dr(Titles.GetTitle(10159)) & imageSuffix & Titles.GetTitle(3221)
                If Not dr(Titles.GetTitle(14453)) Is DBNull.Value Then
                    Categories(counter).IsVisible = dr(Titles.GetTitle(14453))
                Else
                    Categories(counter).IsVisible = True
                End If
                If Not dr(Titles.GetTitle(14474)) Is DBNull.Value Then Categories(counter).IsSpecial = dr(Titles.GetTitle(14474))
                If Not dr(Titles.GetTitle(14493)) Is DBNull.Value Then Categories(counter).DisplayKind = dr(Titles.GetTitle(14493))
                If Not dr(Titles.GetTitle(14510)) Is DBNull.Value Then Categories(counter).ParentID = dr(Titles.GetTitle(14510))

                counter += 1
            Next

            ' If no category passes the check, this throws, and the catch below turns it into a
            ' False result.
            If visibleCategories.Count = 0 Then
                Throw New Exception(Titles.GetTitle(14527))
            End If

            dt = ExecuteQuery(Titles.GetTitle(14614), True, 30)
            If dt Is Nothing And ErrorDisp <> "" Then
                MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)
            End If

            ' SubCategories and SubCategoryLists are parallel. Index i of the list holds the
            ' children of SubCategories(i).
            ReDim SubCategories(dt.Rows.Count - 1)
            ReDim SubCategoryLists(dt.Rows.Count - 1)
            counter = 0
            For Each dr As DataRow In dt.Rows
                If dr(Titles.GetTitle(14436)) Is DBNull.Value OrElse IsImageZero(dr(Titles.GetTitle(14436))) Then SubCategories(counter).IsActive = True
                SubCategoryLists(counter) = New List(Of CategoryInfo)
                SubCategories(counter).ID = dr(Titles.GetTitle(10159))
                ' For En and Ar, a null name becomes an empty string. For any other language, the
                ' default name column is read directly.
                If myPersonInfo.Language = enumLanguage.En Then
                    If Not dr(Titles.GetTitle(14914)) Is DBNull.Value Then
                        SubCategories(counter).Name = dr(Titles.GetTitle(14914))
                    Else
                        SubCategories(counter).Name = ""
                    End If
                ElseIf myPersonInfo.Language = enumLanguage.Ar Then
                    If Not dr(Titles.GetTitle(14931)) Is DBNull.Value Then
                        SubCategories(counter).Name = dr(Titles.GetTitle(14931))
                    Else
                        SubCategories(counter).Name = ""
                    End If
                Else
                    SubCategories(counter).Name = dr(Titles.GetTitle(2259))
                End If
                SubCategories(counter).ImageName = dr(Titles.GetTitle(10159)) & imageSuffix & Titles.GetTitle(3221)
                If Not dr(Titles.GetTitle(14493)) Is DBNull.Value Then SubCategories(counter).DisplayKind = dr(Titles.GetTitle(14493))
                counter += 1
            Next

            dt = ExecuteQuery(Titles.GetTitle(14948), True, 30)
            If dt Is Nothing And ErrorDisp <> "" Then
                MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)
            End If

            counter = 0
            For Each dr As DataRow In dt.Rows
                If dr(Titles.GetTitle(14436)) Is DBNull.Value OrElse IsImageZero(dr(Titles.GetTitle(14436))) Then
                    ' A child is attached to the first sub-category whose ID equals its parent
                    ' column. A child with no such parent is dropped.
                    Dim parentIndex As Integer = SubCategories.ToList().FindIndex(Function(x) x.ID = CInt(dr(Titles.GetTitle(14510))))
                    If parentIndex = -1 Then Continue For

                    Dim subCategory As New CategoryInfo
                    subCategory.IsActive = True
                    If myPersonInfo.Language = enumLanguage.En Then
                        If Not dr(Titles.GetTitle(14914)) Is DBNull.Value Then
                            subCategory.Name = dr(Titles.GetTitle(14914))
                        Else
                            subCategory.Name = ""
                        End If
                    ElseIf myPersonInfo.Language = enumLanguage.Ar Then
                        If Not dr(Titles.GetTitle(14931)) Is DBNull.Value Then
                            subCategory.Name = dr(Titles.GetTitle(14931))
                        Else
                            subCategory.Name = ""
                        End If
                    Else
                        subCategory.Name = dr(Titles.GetTitle(2259))
                    End If
                    subCategory.ID = dr(Titles.GetTitle(10159))
                    subCategory.ParentID = dr(Titles.GetTitle(14510))
                    subCategory.ImageName = dr(Titles.GetTitle(10159)) & imageSuffix & Titles.GetTitle(3221)
                    SubCategoryLists(parentIndex).Add(subCategory)
                    counter += 1
                End If
            Next

            counter = 0
            ReDim ProductTags(dtTags.Rows.Count - 1)
            For Each dr As DataRow In dtTags.Rows
                ProductTags(counter).ID = dr(Titles.GetTitle(15274))
                ProductTags(counter).Name = dr(Titles.GetTitle(2259))
                counter += 1
            Next

            counter = 0
            PromotionProducts = New List(Of ProductInfo)
            For Each dr As DataRow In dtProducts.Rows
                ' The column is a bit mask of kiosks. The row is loaded only when bit KioskNumber
                ' is set, or when the column is null. Example: value 5 (binary 101) with
                ' KioskNumber 2 gives 5 Mod 8 = 5 and 5 \ 4 = 1, so it is loaded. With KioskNumber
                ' 1 it gives 5 Mod 4 = 1 and 1 \ 2 = 0, so it is skipped.
                If dr(Titles.GetTitle(15299)) Is DBNull.Value OrElse (dr(Titles.GetTitle(15299)) Mod Math.Pow(2, myKioskInfo.KioskNumber + 1)) \ Math.Pow(2, myKioskInfo.KioskNumber) = 1 Then
                    If dr(Titles.GetTitle(14436)) Is DBNull.Value OrElse IsImageZero(dr(Titles.GetTitle(14436))) Then
                        ' The category lookup searches all of Categories, inactive ones included.
                        ' Products whose category ID is missing are skipped.
                        Dim categoryIndex As Integer = Categories.ToList().FindIndex(Function(x) x.ID = CInt(dr(Titles.GetTitle(10159))))
                        If categoryIndex = -1 Then Continue For

                        Dim product As New ProductInfo
                        product.Options = New List(Of OptionItem)
                        product.Tags = New List(Of ProductTag)
                        product.ID = dr(Titles.GetTitle(9887))
                        product.CategoryID = dr(Titles.GetTitle(10159))
                        ' MaxCount ends up as the larger of the person's positive MaxCount and the
                        ' product column. Example: person 3 and column 5 gives 5; person 3 and
                        ' column 2 gives 3.
                        If myPersonInfo.MaxCount > 0 Then product.MaxCount = myPersonInfo.MaxCount
                        If dr(Titles.GetTitle(15316)) IsNot DBNull.Value AndAlso product.MaxCount < dr(Titles.GetTitle(15316)) Then product.MaxCount = dr(Titles.GetTitle(15316))
                        If Not dr(Titles.GetTitle(15339)) Is DBNull.Value Then product.SortOrder = dr(Titles.GetTitle(15339))

                        If myPersonInfo.Language = enumLanguage.En Then
                            If Not dr(Titles.GetTitle(14914)) Is DBNull.Value Then
                                product.Name = dr(Titles.GetTitle(14914))
                            Else
                                product.Name = ""
                            End If
                        ElseIf myPersonInfo.Language = enumLanguage.Ar Then
                            If Not dr(Titles.GetTitle(14931)) Is DBNull.Value Then
                                product.Name = dr(Titles.GetTitle(14931))
                            Else
                                product.Name = ""
                            End If
                        Else
                            product.Name = dr(Titles.GetTitle(2259))
                        End If

                        If myPersonInfo.Language = enumLanguage.En Then
                            If Not dr(Titles.GetTitle(15376)) Is DBNull.Value Then product.Description = dr(Titles.GetTitle(15376))
                        ElseIf myPersonInfo.Language = enumLanguage.Ar Then
                            If Not dr(Titles.GetTitle(15405)) Is DBNull.Value Then product.Description = dr(Titles.GetTitle(15405))
                        Else
                            If Not dr(Titles.GetTitle(15434)) Is DBNull.Value Then product.Description = dr(Titles.GetTitle(15434))
                        End If

                        ' Price defaults to 0 and UnitCount to 1 when null.
                        product.Price = If(IsDBNull(dr(Titles.GetTitle(2283))), 0, dr(Titles.GetTitle(2283)))
                        If Not dr(Titles.GetTitle(15457)) Is DBNull.Value Then product.OffPrice = dr(Titles.GetTitle(15457))
                        If Not dr(Titles.GetTitle(15474)) Is DBNull.Value Then product.Weight = dr(Titles.GetTitle(15474))
                        If Not dr(Titles.GetTitle(15481)) Is DBNull.Value Then
                            product.UnitCount = dr(Titles.GetTitle(15481))
                        Else
                            product.UnitCount = 1
                        End If
                        If Not dr(Titles.GetTitle(15494)) Is DBNull.Value Then product.PrepareTime = dr(Titles.GetTitle(15494))
                        If Not dr(Titles.GetTitle(14493)) Is DBNull.Value Then product.Kind = dr(Titles.GetTitle(14493))

                        ' Every zero byte is dropped from the stored image. For example {10, 0,
                        ' 20} becomes {10, 20}. If the cast fails, a message is shown and Image is
                        ' set to an empty array.
                        Dim imageBytes As Byte() = New Byte() {}
                        Dim imageList As New List(Of Byte)
                        If Not dr(Titles.GetTitle(15525)) Is DBNull.Value Then
                            Try
                                imageBytes = dr(Titles.GetTitle(15525))
                            Catch ex As Exception
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly)
                            End Try
                            For i As Integer = 0 To imageBytes.Length - 1
                                If imageBytes(i) > 0 Then imageList.Add(imageBytes(i))
                            Next
                        End If
                        If Not dr(Titles.GetTitle(15525)) Is DBNull.Value Then product.Image = imageList.ToArray()

                        If Not dr(Titles.GetTitle(15546)) Is DBNull.Value Then product.Rank = dr(Titles.GetTitle(15546))
                        If Not dr(Titles.GetTitle(15575)) Is DBNull.Value Then product.IsNew = dr(Titles.GetTitle(15575))
                        If Not dr(Titles.GetTitle(15592)) Is DBNull.Value Then product.IsPopular = dr(Titles.GetTitle(15592))
                        If Not dr(Titles.GetTitle(15615)) Is DBNull.Value Then product.Code = dr(Titles.GetTitle(15615))
                        If Not dr(Titles.GetTitle(15626)) Is DBNull.Value Then product.PrinterGroup = dr(Titles.GetTitle(15626))

                        ' Only IDs that match the ID of some loaded product row are kept. They
                        ' come out in product-row order, not list order. Example: list "7,3" with
                        ' product rows 3, 5, 7 gives {3, 7}. Product rows here are not filtered by
                        ' kiosk or category.
                        If dr(Titles.GetTitle(15647)) IsNot DBNull.Value AndAlso dr(Titles.GetTitle(15647)) <> "" Then
                            Dim childList As String = dr(Titles.GetTitle(15647)).ToString()
                            Dim childIds As String() = childList.Split(New Char() {","c})
                            Dim childIdList As New List(Of Integer)
                            For Each productRow As DataRow In dtProducts.Rows
                                For k As Integer = 0 To childIds.Length - 1
                                    If productRow(Titles.GetTitle(9887)) = childIds(k) Then
                                        childIdList.Add(CInt(childIds(k)))
                                        Exit For
                                    End If
                                Next
                            Next
                            product.ChildProductIDs = childIdList.ToArray()
                        End If

                        product.Options = New List(Of OptionItem)
                        If dr(Titles.GetTitle(15664)) IsNot DBNull.Value AndAlso dr(Titles.GetTitle(15664)).ToString().Replace(Titles.GetTitle(3630), "") <> "" Then
                            Dim optionIds As String() = dr(Titles.GetTitle(15664)).ToString().Split(New Char() {","c})
                            For i As Integer = 0 To optionIds.Length - 1
                                ' At most the first 8 IDs in the list are read. The rest are
                                ' ignored.
                                If i > 7 Then Exit For
                                ' An ID with no match in AllOptions is skipped. A non-numeric ID
                                ' makes CInt throw, which ends the whole load.
                                Dim optionIndex As Integer = AllOptions.ToList().FindIndex(Function(x) x.ID = CInt(optionIds(i)))
                                If optionIndex > -1 Then product.Options.Add(AllOptions(optionIndex))
                            Next
                        End If

                        If Not dr(Titles.GetTitle(14453)) Is DBNull.Value Then product.IsVisible = dr(Titles.GetTitle(14453))
                        If Not dr(Titles.GetTitle(14474)) Is DBNull.Value Then product.IsSpecial = dr(Titles.GetTitle(14474))
                        If Not dr(Titles.GetTitle(15687)) Is DBNull.Value Then product.DailyLimit = dr(Titles.GetTitle(15687))
                        If Not dr(Titles.GetTitle(15716)) Is DBNull.Value Then product.Stock = dr(Titles.GetTitle(15716))
                        If Not dr(Titles.GetTitle(15546)) Is DBNull.Value Then product.Rank = dr(Titles.GetTitle(15546))
                        If Not dr(Titles.GetTitle(15749)) Is DBNull.Value Then product.HasStockControl = dr(Titles.GetTitle(15749))
                        If Not dr(Titles.GetTitle(15774)) Is DBNull.Value Then product.PromotionAmount = dr(Titles.GetTitle(15774))
                        If Not dr(Titles.GetTitle(15801)) Is DBNull.Value Then product.ShowInKiosk = dr(Titles.GetTitle(15801))
                        If Not dr(Titles.GetTitle(10855)) Is DBNull.Value Then product.IsActive = dr(Titles.GetTitle(10855))

                        ' Only ShowInKiosk products enter the category lists.
                        If product.ShowInKiosk Then
                            CategoryProducts(categoryIndex).Add(product)
                            CategoryMainProducts(categoryIndex).Add(product)
                        End If

                        ' Promotions are gathered regardless of ShowInKiosk, so a product hidden
                        ' from its category can still appear here.
                        If product.IsActive AndAlso product.PromotionAmount > 0 Then PromotionProducts.Add(product)
                        counter += 1
                    End If
                End If
            Next

            counter = 0
            ReDim Stations(dtStations.Rows.Count - 1)
            For Each dr As DataRow In dtStations.Rows
                Stations(counter).ID = dr(Titles.GetTitle(10380))
                Stations(counter).Name = dr(Titles.GetTitle(2259))
                Stations(counter).IsActive = dr(Titles.GetTitle(10855))
                counter += 1
            Next

            ' A product listed as a child of another product in the same category is dropped from
            ' CategoryMainProducts, but it stays in CategoryProducts. A child that sits in a
            ' different category is not removed from its own main list.
            For i As Integer = 0 To Categories.Length - 1
                For j As Integer = 0 To CategoryProducts(i).Count - 1
                    If Not CategoryProducts(i)(j).ChildProductIDs Is Nothing Then
                        For k As Integer = 0 To CategoryProducts(i)(j).ChildProductIDs.Length - 1
                            Dim childId As Integer = CategoryProducts(i)(j).ChildProductIDs(k)
                            Dim childIndex As Integer = CategoryMainProducts(i).ToList().FindIndex(Function(x) x.ID = childId)
                            If childIndex > -1 Then CategoryMainProducts(i).RemoveAt(childIndex)
                        Next
                    End If
                Next
            Next

            If dtProductTags.Rows.Count > 0 Then
                ' The Tags list was created once per product and is held by that product's entries
                ' in CategoryProducts, CategoryMainProducts and PromotionProducts. Adding through
                ' CategoryProducts therefore shows the tag in all three.
                For Each dr As DataRow In dtProductTags.Rows
                    Dim tagIndex As Integer = ProductTags.ToList().FindIndex(Function(x) x.ID = CInt(dr(Titles.GetTitle(15274))))
                    If tagIndex > -1 Then
                        For i As Integer = 0 To CategoryProducts.Length - 1
                            Dim productIndex As Integer = CategoryProducts(i).ToList().FindIndex(Function(x) x.ID = CInt(dr(Titles.GetTitle(9887))))
                            If Not productIndex = -1 Then
                                CategoryProducts(i)(productIndex).Tags.Add(ProductTags(tagIndex))
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If

            ' If the query returns Nothing, OptionGroups keeps its previous contents. Zero rows
            ' give an empty array.
            dt = ExecuteQuery(Titles.GetTitle(15824), True, 30)
            If Not dt Is Nothing Then
                ReDim OptionGroups(dt.Rows.Count - 1)
                counter = 0
                For Each dr As DataRow In dt.Rows
                    OptionGroups(counter).ID = dr(Titles.GetTitle(14417))
                    OptionGroups(counter).Title = dr(Titles.GetTitle(15881))
                    OptionGroups(counter).MaxSelect = dr(Titles.GetTitle(15904))
                    OptionGroups(counter).Description = dr(Titles.GetTitle(15931))
                    If Not dr(Titles.GetTitle(15956)) Is DBNull.Value Then OptionGroups(counter).IsMultiSelect = dr(Titles.GetTitle(15956))
                    ' A null active flag counts as active for option groups. Order types below
                    ' treat it as inactive instead.
                    If Not dr(Titles.GetTitle(10855)) Is DBNull.Value Then
                        OptionGroups(counter).IsActive = dr(Titles.GetTitle(10855))
                    Else
                        OptionGroups(counter).IsActive = True
                    End If
                    If dr.Table.Columns.Contains(Titles.GetTitle(15971)) AndAlso dr(Titles.GetTitle(15971)) IsNot DBNull.Value Then OptionGroups(counter).MinSelect = dr(Titles.GetTitle(15971))
                    If dr.Table.Columns.Contains(Titles.GetTitle(10159)) AndAlso dr(Titles.GetTitle(10159)) IsNot DBNull.Value Then OptionGroups(counter).CategoryID = dr(Titles.GetTitle(10159))
                    If dr.Table.Columns.Contains(Titles.GetTitle(15984)) AndAlso dr(Titles.GetTitle(15984)) IsNot DBNull.Value Then OptionGroups(counter).OrderTypeID = dr(Titles.GetTitle(15984))
                    counter += 1
                Next
            End If

            dt = ExecuteQuery(Titles.GetTitle(16013), True, 30)
            ' When no rows come back, OrderTypes, the media arrays and lists, and Printers keep
            ' whatever they held before.
            If dt IsNot Nothing AndAlso dt.Rows.Count <> 0 Then
                ReDim OrderTypes(dt.Rows.Count - 1)
                counter = 0
                For Each dr As DataRow In dt.Rows
                    OrderTypes(counter).ID = dr(Titles.GetTitle(15984))
                    OrderTypes(counter).Name = dr(Titles.GetTitle(2259))
                    If dr.Table.Columns.Contains(Titles.GetTitle(14914)) AndAlso dr(Titles.GetTitle(14914)) IsNot DBNull.Value Then OrderTypes(counter).NameEn = dr(Titles.GetTitle(14914))
                    OrderTypes(counter).IsActive = If(dr(Titles.GetTitle(10855)) Is DBNull.Value, False, dr(Titles.GetTitle(10855)))
                    counter += 1
                Next
            End If

            dt = ExecuteQuery(Titles.GetTitle(16138), True, 30)
            If dt IsNot Nothing AndAlso dt.Rows.Count <> 0 Then
                ReDim KioskMedia(dt.Rows.Count - 1)
                KioskMediaType1 = New List(Of MediaItem)
                KioskMediaType2 = New List(Of MediaItem)
                KioskMediaOther = New List(Of MediaItem)
                counter = 0
                For Each dr As DataRow In dt.Rows
                    KioskMedia(counter).ID = dr(Titles.GetTitle(16290))
                    KioskMedia(counter).Name = dr(Titles.GetTitle(2259))
                    KioskMedia(counter).FilePath = dr(Titles.GetTitle(16305))
                    KioskMedia(counter).Value = dr(Titles.GetTitle(16314))
                    ' Media are split by exact Name match against two titles. Anything else goes
                    ' to the Other list.
                    If KioskMedia(counter).Name = Titles.GetTitle(16325) Then
                        KioskMediaType1.Add(KioskMedia(counter))
                    ElseIf KioskMedia(counter).Name = Titles.GetTitle(16334) Then
                        KioskMediaType2.Add(KioskMedia(counter))
                    Else
                        KioskMediaOther.Add(KioskMedia(counter))
                    End If
                    counter += 1
                Next
            End If

            dt = ExecuteQuery(Titles.GetTitle(16341), True, 30)
            If dt IsNot Nothing AndAlso dt.Rows.Count <> 0 Then
                ReDim MenuMedia(dt.Rows.Count - 1)
                MenuMediaType1 = New List(Of MediaItem)
                MenuMediaType2 = New List(Of MediaItem)
                MenuMediaOther = New List(Of MediaItem)
                counter = 0
                For Each dr As DataRow In dt.Rows
                    MenuMedia(counter).ID = dr(Titles.GetTitle(16290))
                    MenuMedia(counter).Name = dr(Titles.GetTitle(2259))
                    MenuMedia(counter).FilePath = dr(Titles.GetTitle(16305))
                    MenuMedia(counter).Value = dr(Titles.GetTitle(16314))
                    If MenuMedia(counter).Name = Titles.GetTitle(16325) Then
                        MenuMediaType1.Add(MenuMedia(counter))
                    ElseIf MenuMedia(counter).Name = Titles.GetTitle(16334) Then
                        MenuMediaType2.Add(MenuMedia(counter))
                    Else
                        MenuMediaOther.Add(MenuMedia(counter))
                    End If
                    counter += 1
                Next
            End If

            dt = ExecuteQuery(Titles.GetTitle(16448), True, 30)
            If dt IsNot Nothing AndAlso dt.Rows.Count <> 0 Then
                ' Only order-type IDs 3 and 4 are read, and a later row with the same ID
                ' overwrites an earlier one.
                For i As Integer = 0 To dt.Rows.Count - 1
                    If dt.Rows(i)(Titles.GetTitle(15984)) IsNot DBNull.Value Then
                        If dt.Rows(i)(Titles.GetTitle(15984)) = 3 Then
                            myPersonInfo.OrderType3Setting = dt.Rows(i)(Titles.GetTitle(16535))
                        ElseIf dt.Rows(i)(Titles.GetTitle(15984)) = 4 Then
                            myPersonInfo.OrderType4Setting = dt.Rows(i)(Titles.GetTitle(16535))
                        End If
                    End If
                Next
            End If

            dt = ExecuteQuery(Titles.GetTitle(16544), True, 30)
            If dt IsNot Nothing AndAlso dt.Rows.Count <> 0 Then
                ReDim Printers(dt.Rows.Count - 1)
                counter = 0
                For Each dr As DataRow In dt.Rows
                    Printers(counter).ID = dr(Titles.GetTitle(16824))
                    If Not dr(Titles.GetTitle(2259)) Is DBNull.Value Then Printers(counter).Name = dr(Titles.GetTitle(2259))
                    If Not dr(Titles.GetTitle(16839)) Is DBNull.Value Then Printers(counter).IsActive = dr(Titles.GetTitle(16839))
                    If Not dr(Titles.GetTitle(16862)) Is DBNull.Value Then Printers(counter).PrinterType = dr(Titles.GetTitle(16862))
                    If Not dr(Titles.GetTitle(10380)) Is DBNull.Value Then Printers(counter).StationID = dr(Titles.GetTitle(10380))
                    counter += 1
                Next
            End If

        Catch ex As Exception
            ' The source is set before logging so that the log entry names this load. Arrays
            ' already filled before the failure stay filled.
            ex.Source = Titles.GetTitle(16889)
            LogError(ex, False)
            ' One known message is replaced with a fixed title. Any other error shows its own
            ' text.
            If ex.Message.Contains(Titles.GetTitle(10420)) Then
                ErrorDisp = Titles.GetTitle(10435)
            Else
                ErrorDisp = ex.Message
            End If
            Return False
        End Try

        Return True
    End Function

End Class
End Namespace
