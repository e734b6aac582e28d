' Loads the kiosk's whole catalogue and settings from the server into MainWindow's shared arrays
' and lists in one pass, returning True on success or False with ErrorDisp set.
' GetKharidDarkhastList first checks the server link and the timer/service state, may refresh
' stock flags per good, then reads this host's limits and permission bits into myPersonInfo. It
' then runs a chain of KioskData.RunQuery calls and fills options, categories, subcategories,
' tags, products, stations, option groups, order types, media and printers. Order matters: options
' and categories are filled before products, which look both up by ID, and child pruning and tag
' attachment run only after every product is placed. Any exception inside the Try is logged and
' turned into ErrorDisp.
Imports IxmeVan

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Callers get only a Boolean, so on False the reason must be read from ErrorDisp.
    ''' </summary>
    Private Function GetKharidDarkhastList() As Boolean
        Try

            ' Cleared first so a message left over from an earlier call is not shown. The later
            ' message-box checks then test this field after a query returns Nothing.
            ErrorDisp = ""

            ' Without a server connection the method returns at once with a fixed message, before
            ' any shared data is touched.
            If Not IsServerConnected() Then
                ErrorDisp = StringTable.GetString(9646)
                Return False
            End If

            ' On a False result ErrorDisp is left as the called routine leaves it, and nothing has
            ' been loaded yet.
            If Not CheckTimerAndStopService(False) Then
                Return False
            End If


            ' Runs only for a Haghighi person with IsKharidNaghdi set. It issues one update per
            ' good: a GoodAmount of exactly 0 picks one query text, and any other amount, negative
            ' included, picks the other. Single quotes in the code are doubled because the code is
            ' appended to SQL text, so O'1 becomes O''1.
            If myPersonInfo.InfoTaraz = enumInfoTaraz.Haghighi AndAlso myPersonInfo.IsKharidNaghdi Then

                Dim clsAsnad As New ClsOrder

                Dim tmpGood As Model.Good()
                tmpGood = clsAsnad.GetGoodMojoodi()
                For i = 0 To tmpGood.Length - 1
                    If tmpGood(i).GoodAmount = 0 Then
                        KioskData.RunQuery(StringTable.GetString(10524) & Replace(CStr(tmpGood(i).GoodCode), "'", "''"), False, 30)
                    Else
                        KioskData.RunQuery(StringTable.GetString(10613) & Replace(CStr(tmpGood(i).GoodCode), "'", "''"), False, 30)
                    End If
                Next
            End If


            ' Builds the query from five parts joined in order: fixed text, this machine's host
            ' name, fixed text, the first address the host name resolves to, and fixed text. Both
            ' values have their quotes doubled. If the host resolves to no address, AddressList(0)
            ' raises an exception and the Catch below handles it.
            Dim queryParts() As String = New String() {StringTable.GetString(10702), Replace(System.Net.Dns.GetHostName(), "'", "''"), StringTable.GetString(10787), Replace(System.Net.Dns.GetHostByName(System.Net.Dns.GetHostName()).AddressList(0).ToString(), "'", "''"), StringTable.GetString(1092)}
            Dim dt As DataTable = KioskData.RunQuery(String.Concat(queryParts), True, 30)
            ' Reset first so that a missing row leaves LimitDarkhast False rather than a value
            ' from an earlier call.
            myPersonInfo.LimitDarkhast = False
            If Not dt Is Nothing AndAlso dt.Rows.Count <> 0 Then

                ' This column is read with no column or DBNull check, so the row must carry a
                ' value there. The next two columns are optional and fall back to 0 on DBNull.
                myPersonInfo.TedadMaxDarkhast = dt.Rows(0)(StringTable.GetString(10806))
                If dt.Rows(0).Table.Columns.Contains(StringTable.GetString(10821)) Then myPersonInfo.TedadBarDarkhast = If(dt.Rows(0)(StringTable.GetString(10821)) Is DBNull.Value, 0, dt.Rows(0)(StringTable.GetString(10821)))
                If dt.Rows(0).Table.Columns.Contains(StringTable.GetString(10840)) Then myPersonInfo.TedadBarByTaraz = If(dt.Rows(0)(StringTable.GetString(10840)) Is DBNull.Value, 0, dt.Rows(0)(StringTable.GetString(10840)))
                If Not dt.Rows(0)(StringTable.GetString(10855)) Is DBNull.Value Then
                    myPersonInfo.LimitDarkhast = dt.Rows(0)(StringTable.GetString(10855))
                Else
                    myPersonInfo.LimitDarkhast = False
                End If


                ' The first byte of this optional column goes to ExceptionValue. When a second
                ' byte exists, its low six bits each switch on one permission. For example, 5 is
                ' binary 101, so bits 0 and 2 are set and AllowKharidNaghdi and AllowTashilatarzi
                ' become True. Flags are only ever set to True here, never cleared, so a True left
                ' from an earlier call stays.
                If dt.Rows(0).Table.Columns.Contains(StringTable.GetString(10868)) AndAlso dt.Rows(0)(StringTable.GetString(10868)) IsNot DBNull.Value Then
                    Dim exceptionBytes As Byte() = dt.Rows(0)(StringTable.GetString(10868))
                    myPersonInfo.ExceptionValue = If(CObj(exceptionBytes) Is DBNull.Value Or exceptionBytes Is Nothing, 0, exceptionBytes(0))
                    If exceptionBytes.Length > 1 Then
                        ' VB applies >> before And, so each test is (byte >> n) And 1, and CBool
                        ' turns a nonzero result into True.
                        If CBool(exceptionBytes(1) >> 0 And 1) Then myPersonInfo.AllowKharidNaghdi = True
                        If CBool(exceptionBytes(1) >> 1 And 1) Then myPersonInfo.AllowKharidKart = True
                        If CBool(exceptionBytes(1) >> 2 And 1) Then myPersonInfo.AllowTashilatarzi = True
                        If CBool(exceptionBytes(1) >> 3 And 1) Then myPersonInfo.AllowDefaultTasilat = True
                        If CBool(exceptionBytes(1) >> 4 And 1) Then myPersonInfo.AllowTaidMoshtari = True
                        If CBool(exceptionBytes(1) >> 5 And 1) Then myPersonInfo.AllowMoshtariHoghooghi = True
                    End If
                End If
            End If

            ' The main category query. A Nothing result shows ErrorDisp in a message box if it
            ' holds text. A Nothing result or zero rows then throws, so the Catch returns False
            ' with this fixed message in ErrorDisp.
            dt = KioskData.RunQuery(StringTable.GetString(10885), True, 30)
            If dt Is Nothing And ErrorDisp <> "" Then
                MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)
            End If

            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                Throw New Exception(StringTable.GetString(11177))
            End If


            ' For this query and the next four, a Nothing result only shows a message box and
            ' loading goes on. The first later use of that table's Rows then raises an exception,
            ' which the Catch turns into a False return.
            Dim dtProducts As DataTable = KioskData.RunQuery(StringTable.GetString(11244), True, 30)
            If dtProducts Is Nothing And ErrorDisp <> "" Then
                MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)
            End If

            Dim dtOptions As DataTable = KioskData.RunQuery(StringTable.GetString(13850), True, 30)
            If dtOptions Is Nothing And ErrorDisp <> "" Then MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)

            Dim dtTags As DataTable = KioskData.RunQuery(StringTable.GetString(14026), True, 30)
            If dtTags Is Nothing And ErrorDisp <> "" Then
                MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)
            End If

            Dim dtProductTags As DataTable = KioskData.RunQuery(StringTable.GetString(14111), True, 30)
            If dtProductTags Is Nothing And ErrorDisp <> "" Then
                MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)
            End If

            Dim dtStations As DataTable = KioskData.RunQuery(StringTable.GetString(14238), True, 30)
            If dtStations Is Nothing And ErrorDisp <> "" Then MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)

            ' Every ImageName below is the row ID followed by this suffix and then another fixed
            ' text.
            Dim imageSuffix As String = StringTable.GetString(14351)

            ' These three arrays are parallel: index i in Categories matches CategoryProducts(i)
            ' and CategoryMainProducts(i). ReDim without Preserve drops earlier contents. At least
            ' one row is guaranteed here because of the check above.
            ReDim Categories(dt.Rows.Count - 1)
            ReDim CategoryProducts(dt.Rows.Count - 1)
            ReDim CategoryMainProducts(dt.Rows.Count - 1)

            Dim counter As Integer = 0
            ' With zero option rows the upper bound is -1, which gives an empty array, so option
            ' lookups later simply find nothing.
            ReDim AllOptions(dtOptions.Rows.Count - 1)

            ' Options are stored in query order. A DBNull price becomes 0 and DBNull flags become
            ' False. GroupID is read only when that column exists in the result.
            For Each dr As DataRow In dtOptions.Rows
                AllOptions(counter).ID = dr(StringTable.GetString(14362))
                AllOptions(counter).Name = dr(StringTable.GetString(2259))
                AllOptions(counter).Price = If(dr(StringTable.GetString(2283)) Is DBNull.Value, 0, dr(StringTable.GetString(2283)))
                AllOptions(counter).IsDefault = If(dr(StringTable.GetString(14383)) Is DBNull.Value, False, dr(StringTable.GetString(14383)))
                AllOptions(counter).IsRequired = If(dr(StringTable.GetString(14402)) Is DBNull.Value, False, dr(StringTable.GetString(14402)))
                If dr.Table.Columns.Contains(StringTable.GetString(14417)) Then AllOptions(counter).GroupID = If(dr(StringTable.GetString(14417)) Is DBNull.Value, 0, dr(StringTable.GetString(14417)))
                counter += 1
            Next

            counter = 0
            Dim visibleCategories As New List(Of CategoryInfo)

            ' Every category row gets a slot in Categories, whatever its image-column value. Only
            ' rows where column 14436 is DBNull or passes IsImageZero are counted in
            ' visibleCategories and marked IsActive. visibleCategories is consulted only for its
            ' count below.
            For Each dr As DataRow In dt.Rows
                If dr(StringTable.GetString(14436)) Is DBNull.Value OrElse IsImageZero(dr(StringTable.GetString(14436))) Then
                    Dim category As CategoryInfo
                    category.ID = dr(StringTable.GetString(10159))
                    category.ID = dr(StringTable.GetString(10159))
                    category.Name = dr(StringTable.GetString(2259))
                    category.ImageName = dr(StringTable.GetString(10159)) & imageSuffix & StringTable.GetString(3221)
                    If Not dr(StringTable.GetString(14453)) Is DBNull.Value Then
                        category.IsVisible = dr(StringTable.GetString(14453))
                    Else
                        ' A DBNull visibility value defaults to True, both here and in the
                        ' Categories slot.
                        category.IsVisible = True
                    End If
                    If Not dr(StringTable.GetString(14474)) Is DBNull.Value Then category.IsSpecial = dr(StringTable.GetString(14474))
                    If Not dr(StringTable.GetString(14493)) Is DBNull.Value Then category.DisplayKind = dr(StringTable.GetString(14493))
                    If Not dr(StringTable.GetString(14510)) Is DBNull.Value Then category.ParentID = dr(StringTable.GetString(14510))

                    visibleCategories.Add(category)
                    ' The arrays were just re-dimensioned, so slots not set here keep IsActive
                    ' False. The assignments below do not touch IsActive.
                    Categories(counter).IsActive = True
                End If

                ' Lists are created for every slot, active or not, so the product placement below
                ' can index any category without meeting Nothing.
                CategoryProducts(counter) = New List(Of ProductInfo)
                CategoryMainProducts(counter) = New List(Of ProductInfo)

                Categories(counter).ID = dr(StringTable.GetString(10159))
                Categories(counter).Name = dr(StringTable.GetString(2259))
                Categories(counter).ImageName = dr(StringTable.GetString(10159)) & imageSuffix & StringTable.GetString(3221)
                If Not dr(StringTable.GetString(14453)) Is DBNull.Value Then
                    Categories(counter).IsVisible = dr(StringTable.GetString(14453))
                Else
                    Categories(counter).IsVisible = True
                End If
                If Not dr(StringTable.GetString(14474)) Is DBNull.Value Then Categories(counter).IsSpecial = dr(StringTable.GetString(14474))
                If Not dr(StringTable.GetString(14493)) Is DBNull.Value Then Categories(counter).DisplayKind = dr(StringTable.GetString(14493))
                If Not dr(StringTable.GetString(14510)) Is DBNull.Value Then Categories(counter).ParentID = dr(StringTable.GetString(14510))

                counter += 1
            Next

            ' When no category passes the image-column test, the method throws and returns False
            ' even though Categories was filled.
            If visibleCategories.Count = 0 Then
                Throw New Exception(StringTable.GetString(14527))
            End If

            ' If this query returns Nothing, the dt.Rows access in the ReDim below raises an
            ' exception that the Catch handles. SubCategories and SubCategoryLists are parallel
            ' arrays sized to the row count.
            dt = KioskData.RunQuery(StringTable.GetString(14614), True, 30)
            If dt Is Nothing And ErrorDisp <> "" Then
                MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)
            End If

            ReDim SubCategories(dt.Rows.Count - 1)
            ReDim SubCategoryLists(dt.Rows.Count - 1)
            counter = 0
            For Each dr As DataRow In dt.Rows
                ' Uses the same image-column test as categories, but here it only sets IsActive;
                ' every row still gets a slot and an empty child list.
                If dr(StringTable.GetString(14436)) Is DBNull.Value OrElse IsImageZero(dr(StringTable.GetString(14436))) Then SubCategories(counter).IsActive = True
                SubCategoryLists(counter) = New List(Of CategoryInfo)
                SubCategories(counter).ID = dr(StringTable.GetString(10159))
                ' The name depends on the language. En uses column 14914 and Ar uses 14931, each
                ' becoming "" on DBNull. Any other language uses column 2259, which has no DBNull
                ' check.
                If myPersonInfo.Language = enumLanguage.En Then
                    If Not dr(StringTable.GetString(14914)) Is DBNull.Value Then
                        SubCategories(counter).Name = dr(StringTable.GetString(14914))
                    Else
                        SubCategories(counter).Name = ""
                    End If
                ElseIf myPersonInfo.Language = enumLanguage.Ar Then
                    If Not dr(StringTable.GetString(14931)) Is DBNull.Value Then
                        SubCategories(counter).Name = dr(StringTable.GetString(14931))
                    Else
                        SubCategories(counter).Name = ""
                    End If
                Else
                    SubCategories(counter).Name = dr(StringTable.GetString(2259))
                End If
                SubCategories(counter).ImageName = dr(StringTable.GetString(10159)) & imageSuffix & StringTable.GetString(3221)
                If Not dr(StringTable.GetString(14493)) Is DBNull.Value Then SubCategories(counter).DisplayKind = dr(StringTable.GetString(14493))
                counter += 1
            Next

            ' Second-level rows go under their parent. Each qualifying row is appended to the
            ' SubCategoryLists entry whose SubCategories ID equals its 14510 value.
            dt = KioskData.RunQuery(StringTable.GetString(14948), True, 30)
            If dt Is Nothing And ErrorDisp <> "" Then
                MsgBox(ErrorDisp, MsgBoxStyle.Exclamation, Title)
            End If

            counter = 0
            For Each dr As DataRow In dt.Rows
                If dr(StringTable.GetString(14436)) Is DBNull.Value OrElse IsImageZero(dr(StringTable.GetString(14436))) Then
                    ' The parent column must hold a value on qualifying rows, because CInt of
                    ' DBNull throws. ToList copies the array, so this is a linear search repeated
                    ' for each row.
                    Dim parentIndex As Integer = SubCategories.ToList().FindIndex(Function(x) x.ID = CInt(dr(StringTable.GetString(14510))))
                    ' Rows whose parent is not among the loaded subcategories are dropped
                    ' silently.
                    If parentIndex = -1 Then Continue For

                    Dim subCategory As New CategoryInfo
                    subCategory.IsActive = True
                    If myPersonInfo.Language = enumLanguage.En Then
                        If Not dr(StringTable.GetString(14914)) Is DBNull.Value Then
                            subCategory.Name = dr(StringTable.GetString(14914))
                        Else
                            subCategory.Name = ""
                        End If
                    ElseIf myPersonInfo.Language = enumLanguage.Ar Then
                        If Not dr(StringTable.GetString(14931)) Is DBNull.Value Then
                            subCategory.Name = dr(StringTable.GetString(14931))
                        Else
                            subCategory.Name = ""
                        End If
                    Else
                        subCategory.Name = dr(StringTable.GetString(2259))
                    End If
                    subCategory.ID = dr(StringTable.GetString(10159))
                    subCategory.ParentID = dr(StringTable.GetString(14510))
                    subCategory.ImageName = dr(StringTable.GetString(10159)) & imageSuffix & StringTable.GetString(3221)
                    SubCategoryLists(parentIndex).Add(subCategory)
                    counter += 1
                End If
            Next

            counter = 0
            ' Tags are kept in query order. Tag attachment below looks them up by ID.
            ReDim ProductTags(dtTags.Rows.Count - 1)
            For Each dr As DataRow In dtTags.Rows
                ProductTags(counter).ID = dr(StringTable.GetString(15274))
                ProductTags(counter).Name = dr(StringTable.GetString(2259))
                counter += 1
            Next

            counter = 0
            PromotionProducts = New List(Of ProductInfo)
            For Each dr As DataRow In dtProducts.Rows
                ' The 15299 value acts as a per-kiosk bitmask. A row is kept if the value is
                ' DBNull or if bit number KioskNumber is set. For example, with value 10 (binary
                ' 1010) and KioskNumber 1: 10 Mod 4 = 2 and 2 \ 2 = 1, so the row is kept. With
                ' KioskNumber 2: 10 Mod 8 = 2 and 2 \ 4 = 0, so it is skipped.
                If dr(StringTable.GetString(15299)) Is DBNull.Value OrElse (dr(StringTable.GetString(15299)) Mod Math.Pow(2, myKioskInfo.KioskNumber + 1)) \ Math.Pow(2, myKioskInfo.KioskNumber) = 1 Then
                    If dr(StringTable.GetString(14436)) Is DBNull.Value OrElse IsImageZero(dr(StringTable.GetString(14436))) Then
                        ' The product's category must exist in Categories, active or not;
                        ' otherwise the product is skipped.
                        Dim categoryIndex As Integer = Categories.ToList().FindIndex(Function(x) x.ID = CInt(dr(StringTable.GetString(10159))))
                        If categoryIndex = -1 Then Continue For

                        Dim product As New ProductInfo
                        product.Options = New List(Of OptionItem)
                        product.Tags = New List(Of ProductTag)
                        product.ID = dr(StringTable.GetString(9887))
                        product.CategoryID = dr(StringTable.GetString(10159))
                        ' The result is the larger of a positive person-level MaxCount and the
                        ' row's 15316 value. For example, person 3 and row 5 gives 5, while person
                        ' 3 and row 2 gives 3. With no positive person value, the row value is
                        ' used only if it exceeds the default.
                        If myPersonInfo.MaxCount > 0 Then product.MaxCount = myPersonInfo.MaxCount
                        If dr(StringTable.GetString(15316)) IsNot DBNull.Value AndAlso product.MaxCount < dr(StringTable.GetString(15316)) Then product.MaxCount = dr(StringTable.GetString(15316))
                        If Not dr(StringTable.GetString(15339)) Is DBNull.Value Then product.SortOrder = dr(StringTable.GetString(15339))

                        If myPersonInfo.Language = enumLanguage.En Then
                            If Not dr(StringTable.GetString(14914)) Is DBNull.Value Then
                                product.Name = dr(StringTable.GetString(14914))
                            Else
                                product.Name = ""
                            End If
                        ElseIf myPersonInfo.Language = enumLanguage.Ar Then
                            If Not dr(StringTable.GetString(14931)) Is DBNull.Value Then
                                product.Name = dr(StringTable.GetString(14931))
                            Else
                                product.Name = ""
                            End If
                        Else
                            product.Name = dr(StringTable.GetString(2259))
                        End If

                        ' The description is taken only from the current language's column. There
                        ' is no fallback to another language's text.
                        If myPersonInfo.Language = enumLanguage.En Then
                            If Not dr(StringTable.GetString(15376)) Is DBNull.Value Then product.Description = dr(StringTable.GetString(15376))
                        ElseIf myPersonInfo.Language = enumLanguage.Ar Then
                            If Not dr(StringTable.GetString(15405)) Is DBNull.Value Then product.Description = dr(StringTable.GetString(15405))
                        Else
                            If Not dr(StringTable.GetString(15434)) Is DBNull.Value Then product.Description = dr(StringTable.GetString(15434))
                        End If

                        product.Price = If(IsDBNull(dr(StringTable.GetString(2283))), 0, dr(StringTable.GetString(2283)))
                        If Not dr(StringTable.GetString(15457)) Is DBNull.Value Then product.OffPrice = dr(StringTable.GetString(15457))
                        If Not dr(StringTable.GetString(15474)) Is DBNull.Value Then product.Weight = dr(StringTable.GetString(15474))
                        ' When the row has no unit count, UnitCount defaults to 1.
                        If Not dr(StringTable.GetString(15481)) Is DBNull.Value Then
                            product.UnitCount = dr(StringTable.GetString(15481))
                        Else
                            product.UnitCount = 1
                        End If
                        If Not dr(StringTable.GetString(15494)) Is DBNull.Value Then product.PrepareTime = dr(StringTable.GetString(15494))
                        If Not dr(StringTable.GetString(14493)) Is DBNull.Value Then product.Kind = dr(StringTable.GetString(14493))

                        ' Copies every nonzero byte of the image column into imageList, leaving
                        ' all zero bytes out. If the cast fails, a message box is shown,
                        ' imageBytes stays empty, and Image becomes an empty array. Image stays at
                        ' its default only when the column is DBNull.
                        Dim imageBytes As Byte() = New Byte() {}
                        Dim imageList As New List(Of Byte)
                        If Not dr(StringTable.GetString(15525)) Is DBNull.Value Then
                            Try
                                imageBytes = dr(StringTable.GetString(15525))
                            Catch ex As Exception
                                MsgBox(ex.Message, MsgBoxStyle.OkOnly)
                            End Try
                            For i As Integer = 0 To imageBytes.Length - 1
                                If imageBytes(i) > 0 Then imageList.Add(imageBytes(i))
                            Next
                        End If
                        If Not dr(StringTable.GetString(15525)) Is DBNull.Value Then product.Image = imageList.ToArray()

                        If Not dr(StringTable.GetString(15546)) Is DBNull.Value Then product.Rank = dr(StringTable.GetString(15546))
                        If Not dr(StringTable.GetString(15575)) Is DBNull.Value Then product.IsNew = dr(StringTable.GetString(15575))
                        If Not dr(StringTable.GetString(15592)) Is DBNull.Value Then product.IsPopular = dr(StringTable.GetString(15592))
                        If Not dr(StringTable.GetString(15615)) Is DBNull.Value Then product.Code = dr(StringTable.GetString(15615))
                        If Not dr(StringTable.GetString(15626)) Is DBNull.Value Then product.PrinterGroup = dr(StringTable.GetString(15626))

                        ' The child list is a comma-separated ID string. Only IDs that match the
                        ' 9887 value of some row in dtProducts are kept, in dtProducts row order.
                        ' For example, the list "7,9,42" with rows holding 9 and then 7 gives [9,
                        ' 7], and 42 is dropped. Exit For stops after the first matching entry for
                        ' each row.
                        If dr(StringTable.GetString(15647)) IsNot DBNull.Value AndAlso dr(StringTable.GetString(15647)) <> "" Then
                            Dim childList As String = dr(StringTable.GetString(15647)).ToString()
                            Dim childIds As String() = childList.Split(New Char() {","c})
                            Dim childIdList As New List(Of Integer)
                            For Each productRow As DataRow In dtProducts.Rows
                                For k As Integer = 0 To childIds.Length - 1
                                    If productRow(StringTable.GetString(9887)) = childIds(k) Then
                                        childIdList.Add(CInt(childIds(k)))
                                        Exit For
                                    End If
                                Next
                            Next
                            product.ChildProductIDs = childIdList.ToArray()
                        End If

                        ' The option column, with a fixed text stripped, must not be empty. Only
                        ' entries 0 to 7 are looked up, so a list of ten IDs keeps at most the
                        ' first eight. IDs missing from AllOptions are skipped, and a non-numeric
                        ' entry makes CInt throw into the Catch.
                        product.Options = New List(Of OptionItem)
                        If dr(StringTable.GetString(15664)) IsNot DBNull.Value AndAlso dr(StringTable.GetString(15664)).ToString().Replace(StringTable.GetString(3630), "") <> "" Then
                            Dim optionIds As String() = dr(StringTable.GetString(15664)).ToString().Split(New Char() {","c})
                            For i As Integer = 0 To optionIds.Length - 1
                                If i > 7 Then Exit For
                                Dim optionIndex As Integer = AllOptions.ToList().FindIndex(Function(x) x.ID = CInt(optionIds(i)))
                                If optionIndex > -1 Then product.Options.Add(AllOptions(optionIndex))
                            Next
                        End If

                        If Not dr(StringTable.GetString(14453)) Is DBNull.Value Then product.IsVisible = dr(StringTable.GetString(14453))
                        If Not dr(StringTable.GetString(14474)) Is DBNull.Value Then product.IsSpecial = dr(StringTable.GetString(14474))
                        If Not dr(StringTable.GetString(15687)) Is DBNull.Value Then product.DailyLimit = dr(StringTable.GetString(15687))
                        If Not dr(StringTable.GetString(15716)) Is DBNull.Value Then product.Stock = dr(StringTable.GetString(15716))
                        If Not dr(StringTable.GetString(15546)) Is DBNull.Value Then product.Rank = dr(StringTable.GetString(15546))
                        If Not dr(StringTable.GetString(15749)) Is DBNull.Value Then product.HasStockControl = dr(StringTable.GetString(15749))
                        If Not dr(StringTable.GetString(15774)) Is DBNull.Value Then product.PromotionAmount = dr(StringTable.GetString(15774))
                        If Not dr(StringTable.GetString(15801)) Is DBNull.Value Then product.ShowInKiosk = dr(StringTable.GetString(15801))
                        If Not dr(StringTable.GetString(10855)) Is DBNull.Value Then product.IsActive = dr(StringTable.GetString(10855))

                        ' Only ShowInKiosk products enter the category lists. A hidden product can
                        ' still reach PromotionProducts when it is active and has a
                        ' PromotionAmount above 0.
                        If product.ShowInKiosk Then
                            CategoryProducts(categoryIndex).Add(product)
                            CategoryMainProducts(categoryIndex).Add(product)
                        End If

                        If product.IsActive AndAlso product.PromotionAmount > 0 Then PromotionProducts.Add(product)
                        counter += 1
                    End If
                End If
            Next

            counter = 0
            ' Station columns are read without DBNull checks, so the ID, name and 10855 columns
            ' must all hold values.
            ReDim Stations(dtStations.Rows.Count - 1)
            For Each dr As DataRow In dtStations.Rows
                Stations(counter).ID = dr(StringTable.GetString(10380))
                Stations(counter).Name = dr(StringTable.GetString(2259))
                Stations(counter).IsActive = dr(StringTable.GetString(10855))
                counter += 1
            Next

            ' For each category, any product named as a child of another product in that same
            ' category is removed from CategoryMainProducts but kept in CategoryProducts. For
            ' example, if category 0 holds 1, 2 and 3 and product 1 lists children 2 and 5, the
            ' main list becomes 1 and 3; 5 is ignored because it is not in that category. This
            ' runs after every product is placed, so children listed later in the query are still
            ' found.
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

            ' Each product-tag row adds the tag to the first category list holding that product
            ' ID. The product's Tags list was created once and the same product went into both
            ' category lists, so the tag also shows through CategoryMainProducts. Products not
            ' shown in the kiosk receive no tags.
            If dtProductTags.Rows.Count > 0 Then
                For Each dr As DataRow In dtProductTags.Rows
                    Dim tagIndex As Integer = ProductTags.ToList().FindIndex(Function(x) x.ID = CInt(dr(StringTable.GetString(15274))))
                    If tagIndex > -1 Then
                        For i As Integer = 0 To CategoryProducts.Length - 1
                            Dim productIndex As Integer = CategoryProducts(i).ToList().FindIndex(Function(x) x.ID = CInt(dr(StringTable.GetString(9887))))
                            If Not productIndex = -1 Then
                                CategoryProducts(i)(productIndex).Tags.Add(ProductTags(tagIndex))
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If

            ' OptionGroups is rebuilt only when the query returns a table; if it returns Nothing,
            ' the previous array stays. ID, title, maximum and description have no DBNull check.
            ' IsActive defaults to True on DBNull.
            dt = KioskData.RunQuery(StringTable.GetString(15824), True, 30)
            If Not dt Is Nothing Then
                ReDim OptionGroups(dt.Rows.Count - 1)
                counter = 0
                For Each dr As DataRow In dt.Rows
                    OptionGroups(counter).ID = dr(StringTable.GetString(14417))
                    OptionGroups(counter).Title = dr(StringTable.GetString(15881))
                    OptionGroups(counter).MaxSelect = dr(StringTable.GetString(15904))
                    OptionGroups(counter).Description = dr(StringTable.GetString(15931))
                    If Not dr(StringTable.GetString(15956)) Is DBNull.Value Then OptionGroups(counter).IsMultiSelect = dr(StringTable.GetString(15956))
                    If Not dr(StringTable.GetString(10855)) Is DBNull.Value Then
                        OptionGroups(counter).IsActive = dr(StringTable.GetString(10855))
                    Else
                        OptionGroups(counter).IsActive = True
                    End If
                    If dr.Table.Columns.Contains(StringTable.GetString(15971)) AndAlso dr(StringTable.GetString(15971)) IsNot DBNull.Value Then OptionGroups(counter).MinSelect = dr(StringTable.GetString(15971))
                    If dr.Table.Columns.Contains(StringTable.GetString(10159)) AndAlso dr(StringTable.GetString(10159)) IsNot DBNull.Value Then OptionGroups(counter).CategoryID = dr(StringTable.GetString(10159))
                    If dr.Table.Columns.Contains(StringTable.GetString(15984)) AndAlso dr(StringTable.GetString(15984)) IsNot DBNull.Value Then OptionGroups(counter).OrderTypeID = dr(StringTable.GetString(15984))
                    counter += 1
                Next
            End If

            ' Rebuilt only when rows exist; otherwise the previous OrderTypes stay. Here a DBNull
            ' active flag means False, unlike option groups.
            dt = KioskData.RunQuery(StringTable.GetString(16013), True, 30)
            If dt IsNot Nothing AndAlso dt.Rows.Count <> 0 Then
                ReDim OrderTypes(dt.Rows.Count - 1)
                counter = 0
                For Each dr As DataRow In dt.Rows
                    OrderTypes(counter).ID = dr(StringTable.GetString(15984))
                    OrderTypes(counter).Name = dr(StringTable.GetString(2259))
                    If dr.Table.Columns.Contains(StringTable.GetString(14914)) AndAlso dr(StringTable.GetString(14914)) IsNot DBNull.Value Then OrderTypes(counter).NameEn = dr(StringTable.GetString(14914))
                    OrderTypes(counter).IsActive = If(dr(StringTable.GetString(10855)) Is DBNull.Value, False, dr(StringTable.GetString(10855)))
                    counter += 1
                Next
            End If

            ' Every row stays in KioskMedia and is also copied into exactly one of three lists.
            ' Names equal to the first fixed text go to Type1, names equal to the second go to
            ' Type2, and everything else goes to Other. MenuMedia below follows the same rule.
            dt = KioskData.RunQuery(StringTable.GetString(16138), True, 30)
            If dt IsNot Nothing AndAlso dt.Rows.Count <> 0 Then
                ReDim KioskMedia(dt.Rows.Count - 1)
                KioskMediaType1 = New List(Of MediaItem)
                KioskMediaType2 = New List(Of MediaItem)
                KioskMediaOther = New List(Of MediaItem)
                counter = 0
                For Each dr As DataRow In dt.Rows
                    KioskMedia(counter).ID = dr(StringTable.GetString(16290))
                    KioskMedia(counter).Name = dr(StringTable.GetString(2259))
                    KioskMedia(counter).FilePath = dr(StringTable.GetString(16305))
                    KioskMedia(counter).Value = dr(StringTable.GetString(16314))
                    If KioskMedia(counter).Name = StringTable.GetString(16325) Then
                        KioskMediaType1.Add(KioskMedia(counter))
                    ElseIf KioskMedia(counter).Name = StringTable.GetString(16334) Then
                        KioskMediaType2.Add(KioskMedia(counter))
                    Else
                        KioskMediaOther.Add(KioskMedia(counter))
                    End If
                    counter += 1
                Next
            End If

            dt = KioskData.RunQuery(StringTable.GetString(16341), True, 30)
            If dt IsNot Nothing AndAlso dt.Rows.Count <> 0 Then
                ReDim MenuMedia(dt.Rows.Count - 1)
                MenuMediaType1 = New List(Of MediaItem)
                MenuMediaType2 = New List(Of MediaItem)
                MenuMediaOther = New List(Of MediaItem)
                counter = 0
                For Each dr As DataRow In dt.Rows
                    MenuMedia(counter).ID = dr(StringTable.GetString(16290))
                    MenuMedia(counter).Name = dr(StringTable.GetString(2259))
                    MenuMedia(counter).FilePath = dr(StringTable.GetString(16305))
                    MenuMedia(counter).Value = dr(StringTable.GetString(16314))
                    If MenuMedia(counter).Name = StringTable.GetString(16325) Then
                        MenuMediaType1.Add(MenuMedia(counter))
                    ElseIf MenuMedia(counter).Name = StringTable.GetString(16334) Then
                        MenuMediaType2.Add(MenuMedia(counter))
                    Else
                        MenuMediaOther.Add(MenuMedia(counter))
                    End If
                    counter += 1
                Next
            End If

            ' Only rows whose 15984 value is 3 or 4 are used, each setting the matching OrderType
            ' setting from column 16535. Other values are ignored, and a later row with the same
            ' value overwrites an earlier one.
            dt = KioskData.RunQuery(StringTable.GetString(16448), True, 30)
            If dt IsNot Nothing AndAlso dt.Rows.Count <> 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    If dt.Rows(i)(StringTable.GetString(15984)) IsNot DBNull.Value Then
                        If dt.Rows(i)(StringTable.GetString(15984)) = 3 Then
                            myPersonInfo.OrderType3Setting = dt.Rows(i)(StringTable.GetString(16535))
                        ElseIf dt.Rows(i)(StringTable.GetString(15984)) = 4 Then
                            myPersonInfo.OrderType4Setting = dt.Rows(i)(StringTable.GetString(16535))
                        End If
                    End If
                Next
            End If

            ' Printers is rebuilt only when rows exist. The ID column is required, while name,
            ' active flag, type and station are optional.
            dt = KioskData.RunQuery(StringTable.GetString(16544), True, 30)
            If dt IsNot Nothing AndAlso dt.Rows.Count <> 0 Then
                ReDim Printers(dt.Rows.Count - 1)
                counter = 0
                For Each dr As DataRow In dt.Rows
                    Printers(counter).ID = dr(StringTable.GetString(16824))
                    If Not dr(StringTable.GetString(2259)) Is DBNull.Value Then Printers(counter).Name = dr(StringTable.GetString(2259))
                    If Not dr(StringTable.GetString(16839)) Is DBNull.Value Then Printers(counter).IsActive = dr(StringTable.GetString(16839))
                    If Not dr(StringTable.GetString(16862)) Is DBNull.Value Then Printers(counter).PrinterType = dr(StringTable.GetString(16862))
                    If Not dr(StringTable.GetString(10380)) Is DBNull.Value Then Printers(counter).StationID = dr(StringTable.GetString(10380))
                    counter += 1
                Next
            End If

        Catch ex As Exception
            ' Source is overwritten before logging. A message containing a fixed text is replaced
            ' by a fixed user message; otherwise the raw message goes to ErrorDisp. Shared data
            ' rebuilt before the failure keeps its new contents, and later sections keep their old
            ' ones.
            ex.Source = StringTable.GetString(16889)
            KioskModule.LogError(ex, False)
            If ex.Message.Contains(StringTable.GetString(10420)) Then
                ErrorDisp = StringTable.GetString(10435)
            Else
                ErrorDisp = ex.Message
            End If
            Return False
        End Try

        ' Reached only when every step in the Try finishes without an exception.
        Return True
    End Function

End Class
End Namespace
