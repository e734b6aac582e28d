' Prepares the sales report form each time it loads. It sets the default period and filters, shows
' or hides columns, labels and filters by license and company features, and fills combo boxes,
' checked lists and grid columns from the Place, Goods, Ledger and Members tables. Several lists
' get an extra placeholder row, such as a null or -1 "all" entry. When some payment-type totals
' are hidden, the remaining rows of the totals panel move up to close the gaps. A first-show block
' builds the chart-type lists, and a final step reads the last sale date. Any exception is handed
' to On_error, so a failed step ends the rest of the setup without closing the form.
Namespace RenreNo
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs all of the form's setup in one pass. Later steps read tables and flags set by earlier
    ''' ones, such as Card_ConditionsDT for the card controls and Namyesh for the last block, so
    ''' reordering steps can change which controls appear.
    ''' </summary>
    Private Sub MenuReport_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            DateFlowB(True, True)
            ' Marks the current-data button as the active choice by colouring it, using the AccDB
            ' font family at 12pt bold.
            Pbtn_NowData.BackColor = Color.BlueViolet
            Pbtn_NowData.ForeColor = Color.White
            Pbtn_NowData.Font = New Font(AccDB, 12, FontStyle.Bold)
            ' The cancel and unpaid totals start hidden; the layout code further down still moves
            ' their Y positions when payment rows are missing.
            LbCancel.Visible = False
            TCancelTxt.Visible = False
            LbNotPay.Visible = False
            TnotPayTxt.Visible = False

            ' Setting False and then True makes sure the radio button's CheckedChanged handler
            ' runs at least once, even if the designer already left it checked; assigning True to
            ' a button that is already True raises no event.
            NowDayRButt.Checked = False
            NowDayRButt.Checked = True

            ' Tax columns in the orders grid and the per-day grid appear only when the account
            ' type has the value-added-tax feature.
            TaxCol_Date.Visible = License.Accont_Type.Has_ValueAddedTax_Feature
            TaxCol.Visible = License.Accont_Type.Has_ValueAddedTax_Feature

            CourierCostCol.Visible = License.Accont_Type.Has_CourierService_Feature
            CourierCostCol_Date.Visible = License.Accont_Type.Has_CourierService_Feature
            CourierCostCol2.Visible = License.Accont_Type.Has_CourierService_Feature

            ' Default filter is the work date, not the goods or ingredient type.
            CBGoodType.Checked = False
            CBIngredientType.Checked = False
            CBWorkDate.Checked = True

            ' Calls the handler directly with Nothing for sender and args, so that handler must
            ' not read either of them.
            RBSaleDate_CheckedChanged(Nothing, Nothing)

            ' Every unit label shows the local currency text instead of its designer text.
            For Each lb In {Lb_TSell_Unit, Lb_Discount_Unit, LbTCash_Unit, Label23, Lb_Courier_Unit, Lb_Tax_Unit, Lb_Cost_Unit, Lb_Benefit_Unit}
                lb.Text = LocalCurrency
            Next

            ' Total-price headers embed the currency. For example, a LocalCurrency of "X" gives
            ' the header text followed by "(X)".
            DGVOrders.Columns.Item(TPriceCol.Name).HeaderText = "مبلغ کل (" & LocalCurrency & ")"
            DGVReport.Columns.Item(TotalPriceCol_.Name).HeaderText = "مبلغ کل (" & LocalCurrency & ")"

            DGVReportByDay.Columns.Item(TPriceCol_Date.Name).HeaderText = "مبلغ کل (" & LocalCurrency & ")"

            ' Lists Place rows whose ShortTitle matches none of the Job, Factor or PettyCash
            ' types. If the query returns Nothing, the whole rest of Load is skipped.
            Dim GoodsDT As DataTable = ConectToSql("Select ID, Topic From Place where ShortTitle NOT LIKE '%" & TypePlace.Job & "%' AND ShortTitle NOT LIKE '%" & TypePlace.Factor & "%' AND ShortTitle NOT LIKE '%" & TypePlace.PettyCash & "%'", True, True, True, 30UI, False, True)
            If GoodsDT Is Nothing Then Exit Sub
            ' Appends the Goods rows to the same table, so one goods list holds both sets of
            ' items.
            GoodsDT.Merge(ConectToSql("Select Id, Topic From Goods Where DeleteUser <> 0", True, True, True, 30UI, False, True))
            ' Adds a blank row with a DBNull Id; the goods combos select it below so they start
            ' with no goods filter.
            Dim GoodsDR As DataRow = GoodsDT.NewRow
            GoodsDR.Item("Id") = DBNull.Value
            GoodsDR.Item("Topic") = ""
            GoodsDT.Rows.Add(GoodsDR)

            CBGood.DataSource = GoodsDT
            CBGood.DisplayMember = "Topic"
            CBGood.ValueMember = "Id"
            ' Each extra combo gets its own BindingContext. Without it, the combos bound to the
            ' same DataTable would share one currency manager, and picking an item in one would
            ' change all of them.
            CBGood1.BindingContext = New System.Windows.Forms.BindingContext()
            CBGood1.DataSource = GoodsDT
            CBGood1.DisplayMember = "Topic"
            CBGood1.ValueMember = "Id"
            CBGood2.BindingContext = New System.Windows.Forms.BindingContext()
            CBGood2.DataSource = GoodsDT
            CBGood2.DisplayMember = "Topic"
            CBGood2.ValueMember = "Id"
            CBGood3.BindingContext = New System.Windows.Forms.BindingContext()
            CBGood3.DataSource = GoodsDT
            CBGood3.DisplayMember = "Topic"
            CBGood3.ValueMember = "Id"

            ' Selects the blank DBNull row added above in all four goods combos.
            CBGood.SelectedValue = DBNull.Value
            CBGood1.SelectedValue = DBNull.Value
            CBGood2.SelectedValue = DBNull.Value
            CBGood3.SelectedValue = DBNull.Value
            ' CategoryDT is not declared in this method, so it stays available to other code of
            ' the form.
            CategoryDT = ConectToSql("SELECT * From Place WHERE Deleted = 0 And ShortTitle Like '%" & TypePlace.CategoryGoods & "%' order by Title", True, True, True, 30UI, False, True)
            Dim CatDT As DataTable
            ' The goods-category table is loaded only with the advanced-reporting feature;
            ' otherwise the category combo is hidden.
            If CompanyInfo_Class.Has_AdvanceReporting_Feature Then
                CatDT = ConectToSql("SELECT * From Place WHERE Deleted = 0 And ShortTitle Like '%" & TypePlace.CategoryGoods & "%' order by Title", True, True, True, 30UI, False, True)
            Else
                CB_GoodType.Visible = False
            End If

            CB_GoodType.DisplayMember = "Topic"
            CB_GoodType.ValueMember = "ID"
            CB_GoodType.DataSource = CatDT
            CB_GoodType.SelectedValue = DBNull.Value
            ' Gets its own BindingContext, so it keeps a selection separate from CB_GoodType while
            ' using the same table.
            CBGood_Type.BindingContext = New System.Windows.Forms.BindingContext()
            CBGood_Type.DisplayMember = "Topic"
            CBGood_Type.ValueMember = "ID"
            CBGood_Type.DataSource = CatDT
            CBGood_Type.SelectedValue = DBNull.Value

            ' Ingredient categories, kept in IngredientTypeDT and loaded without an ORDER BY,
            ' unlike the goods categories.
            IngredientTypeDT = ConectToSql("SELECT * From Place WHERE Deleted = 0 And ShortTitle Like '%" & TypePlace.CategoryIngredients & "%'", True, True, True, 30UI, False, True)
            CB_IngredientType.DisplayMember = "Topic"
            CB_IngredientType.ValueMember = "ID"
            CB_IngredientType.DataSource = IngredientTypeDT
            CB_IngredientType.SelectedValue = DBNull.Value

            ' Ledgers that are not deleted, with no initial selection.
            Dim LedgerDT As DataTable = ConectToSql("SELECT Id, Topic From Ledger Where Deleted = 0", True, True, True, 30UI, False, True)
            CB_Ledger.DisplayMember = "Topic"
            CB_Ledger.ValueMember = "Id"
            CB_Ledger.DataSource = LedgerDT
            CB_Ledger.SelectedValue = DBNull.Value

            ' Every member is loaded as a customer choice, shown by FullName.
            Dim CustomersDT As DataTable = ConectToSql("Select Id, FullName From Members", True, True, True, 30UI, False, True)

            CB_Customers.DisplayMember = "FullName"
            CB_Customers.ValueMember = "Id"
            CB_Customers.DataSource = CustomersDT
            CB_Customers.SelectedValue = DBNull.Value

            ' Card conditions decide below whether card totals are shown; parent locations are
            ' only stored here.
            Card_ConditionsDT = ConectToSql("SELECT * From Place WHERE Deleted = 0 AND ShortTitle LIKE '%Card%'", True, True, True, 30UI, False, True)
            ParentLocationDT = ConectToSql("SELECT * From Place WHERE Deleted = 0 AND ShortTitle LIKE'%Location%'", True, True, True, 30UI, False, True)

            ' Without the month-report license, the month option is hidden and the day option
            ' stays selected.
            If License.Has_Feature(Augmented_LicenseFeatures.MonthReport) = False Then
                NowDayRButt.Checked = True
                NowMonthRButt.Visible = False
            End If

            ' Purchase filter: without the Purchase license it is hidden. With Purchase but
            ' without PurchaseForSale, it is forced on and hidden, so the user cannot clear it.
            If License.Has_Feature(Augmented_LicenseFeatures.Purchase) = False Then
                CB_Purchase.Visible = False
            Else
                If License.Has_Feature(Augmented_LicenseFeatures.PurchaseForSale) = False Then
                    CB_Purchase.Checked = True
                    CB_Purchase.Visible = False
                End If
            End If
            If License.Has_Feature(Augmented_LicenseFeatures.Wages) = False Then
            End If
            ' The customer filter checkbox is shown only with the customer license.
            If License.Has_Feature(Augmented_LicenseFeatures.customer) = False Then
                CBCustomer.Visible = False
            End If

            ' Hides the contract-number control when no location row's Title contains the given
            ' text.
            Dim LocationDT As DataTable = ConectToSql("SELECT * From Place WITH (NOLOCK) WHERE Deleted = 0 AND ShortTitle LIKE '%Location%'", True, True, True, 30UI, False, True)
            Dim ParentLocationRows_ = LocationDT.Select("Title like '%انبار%'")
            If ParentLocationRows_.Count = 0 Then
                Label36.Visible = False
                NUD_ContractNumber.Visible = False
            End If

            ' Provinces feed a grid combo column; no placeholder row is added.
            Dim ProvinceDT As DataTable = ConectToSql("SELECT * From Place WITH (NOLOCK) WHERE Deleted = 0 And ShortTitle Like '%" & TypePlace.Province & "%'", True, True, True, 30UI, False, True)
            Col_Province.DataSource = ProvinceDT
            Col_Province.ValueMember = "ID"
            Col_Province.DisplayMember = "Topic"
            ' Order types feed the pay-bill-type grid column. The "all" row with
            ' OrderTypeFilter.All is added after binding and still appears, because the column
            ' reads the live table.
            Dim OrderTypeDT As DataTable = ConectToSql("SELECT * From Place WITH (NOLOCK) WHERE Deleted = 0 And ShortTitle Like '%" & TypePlace.Order & "%'", True, True, True, 30UI, False, True)
            PayBillTypeIDCol.DataSource = OrderTypeDT
            PayBillTypeIDCol.ValueMember = "Id"
            PayBillTypeIDCol.DisplayMember = "Topic"
            Dim OrderTypeDR As DataRow = OrderTypeDT.NewRow()
            OrderTypeDR("Topic") = "همه"
            OrderTypeDR("Id") = OrderTypeFilter.All
            OrderTypeDT.Rows.Add(OrderTypeDR)
            ' Companies feed both the company filter and a grid column. With no rows, the filter
            ' and its label are hidden, but the binding still happens.
            Dim CompanyDT As DataTable = ConectToSql("SELECT ID, Topic From Place WHERE Deleted = 0 AND ShortTitle LIKE '%" & TypePlace.CompanyWork & "%'", True, True, True, 30UI, False, True)
            If CompanyDT.Rows.Count = 0 Then
                CBCompany.Visible = False
                Lb_Company.Visible = False
            End If
            CBCompany.DataSource = CompanyDT
            CBCompany.ValueMember = "ID"
            CBCompany.DisplayMember = "Topic"
            CBCompany.SelectedItem = Nothing
            CompanyIDCol.DataSource = CompanyDT
            CompanyIDCol.ValueMember = "Id"
            CompanyIDCol.DisplayMember = "Topic"
            ' With the Partner license, the partner filter is bound, but it is shown only if the
            ' company also has the partners feature.
            If License.Has_Feature(Augmented_LicenseFeatures.Partner) = False Then

                Lb_companyPartner.Visible = False
                CBCompanyPartner.Visible = False
            Else
                Dim CompanyPartnerDT As DataTable = ConectToSql("SELECT * From Place WHERE Deleted = 0 AND ShortTitle LIKE '%" & TypePlace.Partner & "%'", True, True, True, 30UI, False, True)
                CBCompanyPartner.Visible = CompanyInfo_Class.Has_Partners_Feature
                Lb_companyPartner.Visible = CompanyInfo_Class.Has_Partners_Feature
                CBCompanyPartner.DataSource = CompanyPartnerDT
                CBCompanyPartner.ValueMember = "Id"
                CBCompanyPartner.DisplayMember = "Topic"
                CBCompanyPartner.SelectedItem = Nothing
            End If
            ' Delivery types fill two checked lists; the second has its own BindingContext so the
            ' two keep separate positions.
            Dim DeliveryDT As DataTable = ConectToSql("SELECT ID, Topic From Place WHERE Deleted = 0 AND ShortTitle LIKE '%" & TypePlace.DeliveryType & "%'", True, True, True, 30UI, False, True)
            CLDeliveryType.DataSource = DeliveryDT
            CLDeliveryType.DisplayMember = "Topic"
            CLDeliveryType.ValueMember = "Id"
            CLDeliveryType1.BindingContext = New System.Windows.Forms.BindingContext()
            CLDeliveryType1.DataSource = DeliveryDT
            CLDeliveryType1.DisplayMember = "Topic"
            CLDeliveryType1.ValueMember = "Id"
            ' Both delivery lists start with every item unchecked, which leaves that filter empty.
            For i = 0 To CLDeliveryType.Items.Count - 1
                CLDeliveryType.SetItemChecked(i, False)
            Next
            For i = 0 To CLDeliveryType1.Items.Count - 1
                CLDeliveryType1.SetItemChecked(i, False)
            Next
            ' Pay-bill places feed two checked lists and one combo. A -1 "all" row is appended
            ' after binding, so it appears in all three, and the combo selects it as its default.
            Dim PayBillTypeDT As DataTable = ConectToSql("SELECT Topic,Id From Place WITH (NOLOCK) WHERE Deleted = 0 And ShortTitle Like '%" & TypePlace.PayBillPlace & "%'", True, True, True, 30UI, False, True)

            CLPayBillType.DataSource = PayBillTypeDT
            CLPayBillType.DisplayMember = "Topic"
            CLPayBillType.ValueMember = "Id"
            CLPayBillType1.BindingContext = New System.Windows.Forms.BindingContext()
            CLPayBillType1.DataSource = PayBillTypeDT
            CLPayBillType1.DisplayMember = "Topic"
            CLPayBillType1.ValueMember = "Id"
            Dim PayBillTypeDR = PayBillTypeDT.NewRow
            PayBillTypeDR.Item("Topic") = "همه"
            PayBillTypeDR.Item("Id") = -1
            PayBillTypeDT.Rows.Add(PayBillTypeDR)
            CB_PayTypeID.BindingContext = New System.Windows.Forms.BindingContext()
            CB_PayTypeID.DataSource = PayBillTypeDT
            CB_PayTypeID.DisplayMember = "Topic"
            CB_PayTypeID.ValueMember = "Id"
            CB_PayTypeID.SelectedValue = -1

            ' Every pay-bill type starts checked. These loops run after the -1 row is added, so
            ' that row is checked too.
            For i = 0 To CLPayBillType.Items.Count - 1
                CLPayBillType.SetItemChecked(i, True)
            Next
            For i = 0 To CLPayBillType1.Items.Count - 1
                CLPayBillType1.SetItemChecked(i, True)
            Next

            ' Rebinds only the first delivery list to a freshly queried table; CLDeliveryType1
            ' keeps the earlier one.
            DeliveryDT = ConectToSql("SELECT ID, Topic From Place WHERE Deleted = 0 AND ShortTitle LIKE '%" & TypePlace.DeliveryType & "%'", True, True, True, 30UI, False, True)
            CLDeliveryType.DataSource = DeliveryDT
            CLDeliveryType.DisplayMember = "Topic"
            CLDeliveryType.ValueMember = "Id"

            ' Loads order types again for the order-type checked list. The loop runs backwards so
            ' that RemoveAt does not shift rows still waiting to be checked.
            OrderTypeDT = ConectToSql("SELECT * From Place WITH (NOLOCK) WHERE Deleted = 0 And ShortTitle Like '%" & TypePlace.Order & "%'", True, True, True, 30UI, False, True)
            OrderTypeStr = ""
            For OrderTypeRows = OrderTypeDT.Rows.Count - 1 To 0 Step -1
                ' Each ID is appended before any removal, so OrderTypeStr is empty only when the
                ' query returned no rows. For example, IDs 1, 2 and 3 give "321".
                OrderTypeStr &= OrderTypeDT.Rows(OrderTypeRows).Item("ID")
                ' Drops each order type whose license is missing: in-store POS for People,
                ' SoldOrder for Sold, internet access for Cafe, and online ordering for Website,
                ' Application, Restaurant and RestaurantPartner.
                If OrderTypeDT.Rows(OrderTypeRows).Item("ID") = OrderTypeID.People And Not License.Has_Feature(Augmented_LicenseFeatures.InStorePOS) Then
                    OrderTypeDT.Rows.RemoveAt(OrderTypeRows)
                ElseIf OrderTypeDT.Rows(OrderTypeRows).Item("ID") = OrderTypeID.Sold And Not License.Has_Feature(Augmented_LicenseFeatures.SoldOrder) Then
                    OrderTypeDT.Rows.RemoveAt(OrderTypeRows)
                ElseIf OrderTypeDT.Rows(OrderTypeRows).Item("ID") = OrderTypeID.Cafe And Not License.Accont_Type.Has_InternetAccess_Feature Then
                    OrderTypeDT.Rows.RemoveAt(OrderTypeRows)
                ElseIf (OrderTypeDT.Rows(OrderTypeRows).Item("ID") = OrderTypeID.Website Or OrderTypeDT.Rows(OrderTypeRows).Item("ID") = OrderTypeID.Application) And Not License.Has_Feature(Augmented_LicenseFeatures.PubOnlineOrdering) Then
                    OrderTypeDT.Rows.RemoveAt(OrderTypeRows)
                ElseIf (OrderTypeDT.Rows(OrderTypeRows).Item("ID") = OrderTypeID.Restaurant Or OrderTypeDT.Rows(OrderTypeRows).Item("ID") = OrderTypeID.RestaurantPartner) And Not License.Has_Feature(Augmented_LicenseFeatures.PubOnlineOrdering) Then
                    OrderTypeDT.Rows.RemoveAt(OrderTypeRows)
                End If
            Next
            ' With no order types at all, the user gets a critical right-to-left message box;
            ' loading then continues with an empty list.
            If OrderTypeStr = "" Then
                Dim MyAns = MsgBox(PoeleDTSefareshathayMojodNistChekoneidBefrestidBadAzBarnamPoshtibaniShavidDotamsD, vbMsgBoxRtlReading + vbCritical, "!فو...ری باش")
            End If
            CLOrderType.DataSource = OrderTypeDT
            CLOrderType.DisplayMember = "Topic"
            CLOrderType.ValueMember = "ID"
            ' Ticks the order-number option if any checked item is Takeout, People or Sold.
            For i = 0 To CLOrderType.Items.Count - 1
                If CLOrderType.GetItemChecked(i) AndAlso (CLOrderType.Items(i)("ID") = OrderTypeID.Takeout Or CLOrderType.Items(i)("ID") = OrderTypeID.People Or CLOrderType.Items(i)("ID") = OrderTypeID.Sold) Then CB_OrderNumber.Checked = True
            Next
            ' The first item is checked automatically only when it is the Website type. The count
            ' check avoids indexing an empty list.
            If CLOrderType.Items.Count > 0 Then
                If CLOrderType.Items(0)("ID") = OrderTypeID.Website Then CLOrderType.SetItemChecked(0, True)
            End If

            ' A third copy of the order types feeds the single-choice CBOrderType, using somewhat
            ' different removal rules.
            OrderTypeDT = ConectToSql("SELECT * From Place WITH (NOLOCK) WHERE Deleted = 0 And ShortTitle Like '%" & TypePlace.Order & "%'", True, True, True, 30UI, False, True)
            For rows = OrderTypeDT.Rows.Count - 1 To 0 Step -1
                ' LBL_OrderNumberCheck becomes True if any online or restaurant type exists in the
                ' table. This is checked before removal, so it is not affected by the license.
                If OrderTypeDT.Rows(rows).Item("ID") = OrderTypeID.Website Or OrderTypeDT.Rows(rows).Item("ID") = OrderTypeID.Application Or OrderTypeDT.Rows(rows).Item("ID") = OrderTypeID.Restaurant Or OrderTypeDT.Rows(rows).Item("ID") = OrderTypeID.RestaurantPartner Then
                    LBL_OrderNumberCheck = True
                End If

                ' Drops People, Cafe, Website and Application by license, as above. There is no
                ' Sold rule in this loop.
                If OrderTypeDT.Rows(rows).Item("ID") = OrderTypeID.People And Not License.Has_Feature(Augmented_LicenseFeatures.InStorePOS) Then
                    OrderTypeDT.Rows.RemoveAt(rows)
                ElseIf OrderTypeDT.Rows(rows).Item("ID") = OrderTypeID.Cafe And Not License.Accont_Type.Has_InternetAccess_Feature Then
                    OrderTypeDT.Rows.RemoveAt(rows)
                ElseIf (OrderTypeDT.Rows(rows).Item("ID") = OrderTypeID.Website Or OrderTypeDT.Rows(rows).Item("ID") = OrderTypeID.Application) And Not License.Has_Feature(Augmented_LicenseFeatures.PubOnlineOrdering) Then
                    OrderTypeDT.Rows.RemoveAt(rows)
                ElseIf OrderTypeDT.Rows(rows).Item("ID") > OrderTypeID.Website Then
                    OrderTypeDT.Rows.RemoveAt(rows)
                End If
            Next
            ' The "all" entry has a null ID and uses the Title column, which CBOrderType displays
            ' instead of Topic.
            Dim OrderTypeDT_DR As DataRow = OrderTypeDT.NewRow()
            OrderTypeDT_DR("Title") = HameProssName
            OrderTypeDT_DR("ID") = DBNull.Value
            OrderTypeDT.Rows.Add(OrderTypeDT_DR)
            CBOrderType.DisplayMember = "Title"
            CBOrderType.ValueMember = "ID"
            CBOrderType.DataSource = OrderTypeDT
            CBOrderType.SelectedValue = DBNull.Value
            ' Order channels are Application rows (with no Deleted filter) plus website rows.
            ' Topic is aliased as Title, so the merged table has one display column. The null-ID
            ' row gives orders with no channel a display value.
            Dim OrderChannelDT As DataTable = ConectToSql("SELECT ID, Title From Place WHERE ShortTitle = '" & TypePlace.Application & "'", True, True, True, 30UI, False, True)
            OrderChannelDT.Merge(ConectToSql("SELECT Id, Topic AS Title From Place WHERE Deleted = 0 AND ShortTitle LIKE '%" & TypePlace.WebSite & "%'", True, True, True, 30UI, False, True))
            Dim OrderChannelDT_DR As DataRow = OrderChannelDT.NewRow
            OrderChannelDT_DR("Title") = "معمولي"
            OrderChannelDT_DR("ID") = DBNull.Value
            OrderChannelDT.Rows.Add(OrderChannelDT_DR)
            Col_OrderChannel.DataSource = OrderChannelDT
            Col_OrderChannel.DisplayMember = "Title"
            Col_OrderChannel.ValueMember = "ID"
            LbCash.Visible = True
            ' Card totals are shown when the company has the card feature or any card-condition
            ' row exists; the same test decides the layout shift below.
            LbCard.Visible = CompanyInfo_Class.Has_Card_Feature Or Card_ConditionsDT.Rows.Count > 0
            LbBone.Visible = CompanyInfo_Class.Has_Bone_Feature
            LbCredit.Visible = CompanyInfo_Class.Has_Credit_Feature
            LbInternet.Visible = CompanyInfo_Class.Has_InternetAccess_Feature
            TCashTxt.Visible = True
            TCardTxt.Visible = CompanyInfo_Class.Has_Card_Feature Or Card_ConditionsDT.Rows.Count > 0
            TBoneTxt.Visible = CompanyInfo_Class.Has_Bone_Feature
            TCreditTxt.Visible = CompanyInfo_Class.Has_Credit_Feature
            TInternetTxt.Visible = CompanyInfo_Class.Has_InternetAccess_Feature
            AddedValueTax.Visible = True
            LbTax.Visible = True
            Lb_Tax_Unit.Visible = True
            TDiscount.Visible = True
            LbDiscount.Visible = True
            Lb_Discount_Unit.Visible = True
            TCorierCost.Visible = True
            LbCourier.Visible = True
            Lb_Courier_Unit.Visible = True

            ' Discount columns follow the account's discount-order feature, and the internet
            ' column follows its internet feature.
            DGVOrders.Columns.Item(DiscountCol.Name).Visible = License.Accont_Type.Has_DiscountOrder_Feature
            DGVReportByDay.Columns.Item(DiscountCol_Date.Name).Visible = License.Accont_Type.Has_DiscountOrder_Feature
            DGVReportByDay.Columns.Item(InternetCol_Date.Name).Visible = License.Accont_Type.Has_InternetAccess_Feature
            ' The per-payment-type amount panel is hidden for shops.
            Panel_PayTypeAmount.Visible = (CompanyInfo_Class.BusinessType <> BusinessType_.Shop)
            If CompanyInfo_Class.Has_InternetAccess_Feature Then DGVOrders.Columns.Item(Col_NetID.Name).HeaderText = DastgahInternetiSEfaresh
            DGVOrders.Columns.Item(TerminalIDCol.Name).HeaderText = "شماره ترمينال"
            DGVOrders.Columns.Item(PANIDCol.Name).HeaderText = "مبلغ بر اساس شاماره پن"
            DGVOrders.Columns.Item(AgeCol.Name).HeaderText = "فاصله تحویل تا آخرین فروش"
            DGVOrders.Columns.Item(ReservedCol.Name).HeaderText = "رزور شده"
            DGVReport.Columns.Item(TopicCol_.Name).HeaderText = "کالا"
            ' Shops get shop headers and lose the cost and benefit totals. Other business types
            ' get their own headers and always hide the company filter, even if companies were
            ' found above.
            If CompanyInfo_Class.BusinessType = BusinessType_.Shop Then
                CB_Natural.Visible = False
                CB_Legal.Visible = False
                DGVReport.Columns.Item(TopicCol_.Name).HeaderText = "کالا"
                DGVReport.Columns.Item(TaxCol_.Name).HeaderText = "مبلغ مالیات "
                DGVReport.Columns.Item(DiscountCol_.Name).HeaderText = "تخفیف سفارش"
                DGVReport.Columns.Item(AfterDiscountCol_.Name).HeaderText = "پس از تخفیف"
                DGVReport.Columns.Item(PrePriceCol_.Name).HeaderText = "مبلغ بدون مالیات"
                DGVReport.Columns.Item(CostCol_.Name).HeaderText = "هزینه "
                DGVReport.Columns.Item(BenefitCol_.Name).HeaderText = "سود "
                DGVOrders.Columns.Item(AfterDiscountCol.Name).HeaderText = "پس از تخفیف"
                DGVOrders.Columns.Item(DiscountCol.Name).HeaderText = "تخفیف سفارش"
                DGVOrders.Columns.Item(PrePriceCol.Name).HeaderText = "مبلغ بدون مالیات"
                DGVOrders.Columns.Item(TaxCol.Name).HeaderText = "مبلغ مالیات "
                DGVOrders.Columns.Item(CostCol.Name).HeaderText = "هزینه "
                DGVOrders.Columns.Item(BenefitCol.Name).HeaderText = "سود "

                Lb_Benefit.Visible = False
                Txt_Benefit.Visible = False
                Lb_Benefit_Unit.Visible = False
                Lb_Cost.Visible = False
                Lb_Cost_Unit.Visible = False
                Txt_Cost.Visible = False
            Else
                DGVOrders.Columns.Item(NumberCol.Name).HeaderText = "شماره فاكتور"
                DGVOrders.Columns.Item(PriceCol.Name).HeaderText = "قبل از تخفيف"
                DGVOrders.Columns.Item(GoodIDCol.Name).HeaderText = "كالا"
                DGVOrders.Columns.Item(Col_BesTopic.Name).HeaderText = "سفارس ویژه"
                DGVOrders.Columns.Item(GoodTypeIDCol.Name).HeaderText = "كالا"
                DGVOrders.Columns.Item(Col_FatherName.Name).HeaderText = "گروه"
                DGVReport.Columns.Item(Col_Cost_Price.Name).HeaderText = "قیمت پایه شرکت"
                CBCompany.Visible = False
                Lb_Company.Visible = False
            End If

            ' Closes the gap left by the hidden internet row. Each control takes the Y of its
            ' neighbour before that neighbour moves, so the order of these lines matters. For
            ' example, with internet at Y 10 and credit at Y 40, credit moves to 10 and cash moves
            ' to 40.
            If CompanyInfo_Class.Has_InternetAccess_Feature = False Then
                TCancelTxt.Location = New Point(TCancelTxt.Location.X, TnotPayTxt.Location.Y)
                LbCancel.Location = New Point(LbCancel.Location.X, LbNotPay.Location.Y)
                TnotPayTxt.Location = New Point(TnotPayTxt.Location.X, TBoneTxt.Location.Y)
                LbNotPay.Location = New Point(LbNotPay.Location.X, LbBone.Location.Y)
                TBoneTxt.Location = New Point(TBoneTxt.Location.X, TCardTxt.Location.Y)
                LbBone.Location = New Point(LbBone.Location.X, LbCard.Location.Y)
                TCardTxt.Location = New Point(TCardTxt.Location.X, TCashTxt.Location.Y)
                LbCard.Location = New Point(LbCard.Location.X, LbCash.Location.Y)
                TCashTxt.Location = New Point(TCashTxt.Location.X, TCreditTxt.Location.Y)
                LbCash.Location = New Point(LbCash.Location.X, LbCredit.Location.Y)
                TCreditTxt.Location = New Point(TCreditTxt.Location.X, TInternetTxt.Location.Y)
                LbCredit.Location = New Point(LbCredit.Location.X, LbInternet.Location.Y)
                DGVOrders.Columns.Item(Col_NetID.Name).HeaderText = "شماره فاكتور"
            End If
            ' Same shift for a missing credit row, starting from cash. These blocks run one after
            ' another, so each one reads the positions already moved by the blocks above it.
            If CompanyInfo_Class.Has_Credit_Feature = False Then
                TCancelTxt.Location = New Point(TCancelTxt.Location.X, TnotPayTxt.Location.Y)
                LbCancel.Location = New Point(LbCancel.Location.X, LbNotPay.Location.Y)
                TnotPayTxt.Location = New Point(TnotPayTxt.Location.X, TBoneTxt.Location.Y)
                LbNotPay.Location = New Point(LbNotPay.Location.X, LbBone.Location.Y)
                TBoneTxt.Location = New Point(TBoneTxt.Location.X, TCardTxt.Location.Y)
                LbBone.Location = New Point(LbBone.Location.X, LbCard.Location.Y)
                TCardTxt.Location = New Point(TCardTxt.Location.X, TCashTxt.Location.Y)
                LbCard.Location = New Point(LbCard.Location.X, LbCash.Location.Y)
                TCashTxt.Location = New Point(TCashTxt.Location.X, TCreditTxt.Location.Y)
                LbCash.Location = New Point(LbCash.Location.X, LbCredit.Location.Y)
            End If

            ' Card rows are treated as missing under the same test used for their visibility
            ' above.
            If Not (CompanyInfo_Class.Has_Card_Feature Or Card_ConditionsDT.Rows.Count > 0) Then
                TCancelTxt.Location = New Point(TCancelTxt.Location.X, TnotPayTxt.Location.Y)
                LbCancel.Location = New Point(LbCancel.Location.X, LbNotPay.Location.Y)
                TnotPayTxt.Location = New Point(TnotPayTxt.Location.X, TBoneTxt.Location.Y)
                LbNotPay.Location = New Point(LbNotPay.Location.X, LbBone.Location.Y)
                TBoneTxt.Location = New Point(TBoneTxt.Location.X, TCardTxt.Location.Y)
                LbBone.Location = New Point(LbBone.Location.X, LbCard.Location.Y)
            End If

            ' A missing bone row only moves the unpaid and cancel rows up.
            If CompanyInfo_Class.Has_Bone_Feature = False Then
                TCancelTxt.Location = New Point(TCancelTxt.Location.X, TnotPayTxt.Location.Y)
                LbCancel.Location = New Point(LbCancel.Location.X, LbNotPay.Location.Y)
                TnotPayTxt.Location = New Point(TnotPayTxt.Location.X, TBoneTxt.Location.Y)
                LbNotPay.Location = New Point(LbNotPay.Location.X, LbBone.Location.Y)
            End If
            ' The license is checked before the first-show block, which reads several license
            ' features.
            License.CheckLicense()
            ' First-show setup runs only while Namyesh is True and clears it at the end. After
            ' this block Namyesh is always False, so the last-sale step that follows always runs.
            If Namyesh Then
                If License.Has_Feature(Augmented_LicenseFeatures.Bespoken) = False Then CB_Bespoken.Visible = False

                If License.Has_Feature(Augmented_LicenseFeatures.Sold) = False Then
                    ' Without the Sold license, the goods tab is removed from the tab control, not
                    ' just hidden.
                    TabControl2.TabPages.Remove(TabGood)
                End If

                If License.Is_BusinessType(Augmented_LicenseFeatures.ProductionCenter) Then
                    RBBespoken.Text = "تولید"
                    TabIngredient.Text = "چاله"
                End If
                DGVOrders.Visible = False
                DGVTotalReport.Visible = False
                PanelChart.SendToBack()

                ' Enum.GetNames lists the chart types in value order; the list stops before
                ' StackedBarFunnel. Both lists then select the fifth name, which needs at least
                ' five names before that stop.
                Dim series() As String = [Enum].GetNames(GetType(DataVisualization.Charting.SeriesChartType))
                For Each se As String In series
                    If se = "StackedBarFunnel" Then Exit For
                    CBChartType.Items.Add(se)
                    CBChartType_.Items.Add(se)
                Next
                CBChartType.SelectedIndex = 4
                CBChartType_.SelectedIndex = 4

                Namyesh = False

            End If
            If Namyesh = False Then
                ' The day option is normally already checked here, so this assignment raises no
                ' event.
                NowDayRButt.Checked = True
                ' Reads LastSaleDate, or the current server date when it is null. The text of the
                ' first cell is split on spaces, and the first numeric piece is stored in
                ' Mountain_. If no piece is numeric, Mountain_ is left unchanged.
                Dim LastSaleTime As DataTable = ConectToSql("SELECT ROUND(IsNull([LastSaleDate], GetDate()), 2)  From CompanyInfo", True, True, True, 30UI, False, True)
                If LastSaleTime Is Nothing = False AndAlso LastSaleTime.Rows.Count > 0 Then
                    Dim StrList() = LastSaleTime.Rows(0).Item(0).ToString.Split(" ")
                    For i = 0 To StrList.Length - 1
                        If IsNumeric(StrList(i)) Then
                            Mountain_ = StrList(i)
                            Exit For
                        End If
                    Next

                End If
            End If

        Catch ex As Exception
            ' The exception's Source is replaced with a fixed text before it is passed to
            ' On_error.
            ex.Source = "نييقبيلققلاضفضدغف"
            On_error(ex, True)
        End Try
    End Sub

End Class
End Namespace
