Namespace RenreNo
Partial Public Class MenuReport
    Inherits Form


#Region "Click Events"

    Private Sub SearchButton_Click(sender As Button, e As EventArgs) Handles SearchDate.Click, SearchGoods.Click, SearchIngredient.Click, SearchOrder.Click

        Try
            If e IsNot Nothing Then
                IsMultipleSearchClick = False
            End If
            If IsMultipleSearchClick Then
                Exit Sub
            End If
            RemoveCriteriaToOrderSearch = Not CB_Purchase.Checked
            PanelChart.SendToBack()
            CBWorkDate.Visible = True
            Cursor = Cursors.WaitCursor
            Dim Val As String = ""
            Dim NumberOrderType As Integer = 0
            If CLOrderType.Visible Then
                For i As Integer = 0 To CLOrderType.Items.Count - 1
                    If CLOrderType.GetItemChecked(i) Then
                        NumberOrderType += 1
                        Val &= CLOrderType.Items(i)("DataCode")
                    End If
                Next
            End If
            If NumberOrderType = 0 Then
                Val = OrderTypeValue
                If OrderTypeValue = "" Then
                    MsgBox("نوع سفارش انتخاب نشده است", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "ذخیره")
                    Cursor = Cursors.Default
                    Exit Sub
                End If
            End If
            Dim OrderType As Integer = CInt(Val)
            If CBPersonalKioskTabletID.SelectedValue IsNot Nothing AndAlso CBPersonalKioskTabletID.SelectedValue IsNot DBNull.Value AndAlso TypeOf CBPersonalKioskTabletID.SelectedValue Is Integer Then
                LbPerSonalKioskTablet.Text = CBOrderType.Text & "-" & CBPersonalKioskTabletID.Text
            Else
                LbPerSonalKioskTablet.Text = CBOrderType.Text
            End If
            If YEARCOMBOF.Visible = False Then
                If sender.Name = SearchDate.Name Then
                    Dim RS As MsgBoxResult = MsgBox("پایان تاریخ نامعلوم است", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "ذخیره")
                    Cursor = Cursors.Default
                    Exit Sub
                Else
                    YEARCOMBOF.Text = YEARCOMBOS.Text
                    MONTHCOMBOF.Text = MONTHCOMBOS.Text
                    DAYCOMBOF.Text = DAYCOMBOS.Text
                End If
            End If
            Dim S As Integer = YEARCOMBOS.Text * 10000 + MONTHCOMBOS.Text * 100 + DAYCOMBOS.Text
            Dim F As Integer = YEARCOMBOF.Text * 10000 + MONTHCOMBOF.Text * 100 + DAYCOMBOF.Text

            Dim fromT As Integer = HourI.Value * 100 + MinI.Value
            Dim toT As Integer = HourF.Value * 100 + MinF.Value

            MoneyItem = New SavedMoneyItem
            TCashTxt.Text = 0
            TCardTxt.Text = 0
            TBoneTxt.Text = 0
            TCreditTxt.Text = 0
            TInternetTxt.Text = 0
            DGVOrders.Visible = False
            DGVReport.Visible = False
            DGVTotalReport.Visible = False
            DGVReportByDay.Visible = False
            LbGoodCount.Visible = Not (MainConfig.TypeProg = ProgType.Office)
            Label14.Visible = Not (MainConfig.TypeProg = ProgType.Office)
            TGoodNumber.Visible = Not (MainConfig.TypeProg = ProgType.Office)
            Label23.Visible = True
            LbNotPay.Visible = True
            LbCancel.Visible = True
            LbCash.Visible = True
            LbCard.Visible = MainConfig.HasCard Or DTPayTypeID.Rows.Count > 0
            LbBone.Visible = MainConfig.HasBone
            LbCredit.Visible = MainConfig.HasCredit
            LbInternet.Visible = MainConfig.HasInternetIranKish Or MainConfig.HasKasb
            TCash.Visible = True
            TCorierCost.Visible = True
            TDiscount.Visible = True
            TOrderNumber.Visible = True
            LbTCash.Visible = True
            LbFactorCount.Visible = True
            LbCourier.Visible = True
            LbDiscount.Visible = True
            TCancelTxt.Visible = True
            TnotPayTxt.Visible = True
            TCashTxt.Visible = True
            TCardTxt.Visible = MainConfig.HasCard Or DTPayTypeID.Rows.Count > 0
            TBoneTxt.Visible = MainConfig.HasBone
            TCreditTxt.Visible = MainConfig.HasCredit
            TInternetTxt.Visible = MainConfig.HasInternetIranKish Or MainConfig.HasKasb
            Butt_ColSelect_C.Visible = True

            If DGVReport.Columns.Contains(CustomerNameCol_.Name) Then
                DGVReport.Columns(CustomerNameCol_.Name).HeaderText = "مشتری"
            End If


            'SearchGoods
            If sender.Name = SearchGoods.Name Then
                If lstDataGridViewColumnSetting IsNot Nothing AndAlso lstDataGridViewColumnSetting.Count > 0 Then
                    Dim FrozedCount As Integer = 0
                    For _Idx As Integer = 0 To DGVReport.Columns.Count - 1
                        If DGVReport.Columns(_Idx).Frozen = True Then
                            FrozedCount += 1
                        End If
                    Next
                    Dim DisplayIndex As Integer = 0

                    For _Idx As Integer = 0 To DGVReport.Columns.Count - 1
                        Dim Slot = MovedGoodColumnTitle.FindIndex(Function(o) o = DGVReport.Columns(_Idx).Name)
                        Try
                            If Slot > -1 AndAlso DGVReport.Columns(_Idx).HeaderText.Contains("[چاپ شده]") = False Then
                                DGVReport.Columns(_Idx).Visible = lstDataGridViewColumnSetting(Slot)
                                If DGVReport.Columns(_Idx).Frozen Then

                                    DGVReport.Columns(_Idx).DisplayIndex = DisplayIndex
                                    DisplayIndex += 1
                                Else
                                    If lstColumnDisplayIndex(Slot) = 0 Then
                                        DGVReport.Columns(_Idx).DisplayIndex = FrozedCount
                                    ElseIf lstColumnDisplayIndex(Slot) >= DGVReport.ColumnCount Then
                                        DGVReport.Columns(_Idx).DisplayIndex = DGVReport.ColumnCount - 1
                                    Else
                                        DGVReport.Columns(_Idx).DisplayIndex = lstColumnDisplayIndex(Slot)
                                    End If
                                End If
                            Else
                                ''برای پرینتر های ریز فاکتور و غیره که باید تنظیم شوند
                                DGVReport.Columns(_Idx).Visible = False
                            End If
                        Catch ex As Exception
                        End Try
                    Next
                End If

                Label23.Visible = False
                LbNotPay.Visible = False
                LbBone.Visible = False
                LbCancel.Visible = False
                LbCard.Visible = False
                LbInternet.Visible = False
                LbCash.Visible = False
                LbCredit.Visible = False
                TCancelTxt.Visible = False
                TnotPayTxt.Visible = False
                TCashTxt.Visible = False
                TCardTxt.Visible = False
                TBoneTxt.Visible = False
                TCreditTxt.Visible = False
                TInternetTxt.Visible = False
                TInternetTxt.Visible = False

                Dim ReportType As Integer
                If CBOrderSeverance.Checked Then
                    ReportType = 4
                Else
                    If CBTimeSeverance.Checked Then
                        If CBDateSeverance.Checked Then
                            ReportType = 12
                        Else
                            ReportType = 1
                        End If
                    Else
                        If CBDateSeverance.Checked Then
                            ReportType = 2
                        Else
                            ReportType = 0
                        End If
                    End If
                End If
                If CBCustomersGood.Checked Then
                    ReportType = ReportType * 10 + 3
                End If

                If DGVReport.Columns(PriceCol_.Name).Visible Then
                    DGVReport.Columns(PriceCol_.Name).Visible = (CBGoodType.Checked = False OrElse (CB_GoodType.SelectedValue IsNot DBNull.Value And CB_GoodType.SelectedValue IsNot Nothing))
                End If
                If DGVReport.Columns(PercentCol_.Name).Visible Then
                    DGVReport.Columns(PercentCol_.Name).Visible = CBGoodType.Checked AndAlso (CB_GoodType.SelectedValue Is DBNull.Value Or CB_GoodType.SelectedValue Is Nothing)
                End If
                DGVReport.Visible = True

                Dim CompanyPartnerID As Integer
                If CBCompany.SelectedValue IsNot Nothing AndAlso CBCompany.Text <> "" Then
                    CompanyPartnerID = CBCompany.SelectedValue
                End If
                Dim CompanyID As Integer
                If CBCompanyPartner.Visible AndAlso CBCompanyPartner.SelectedValue IsNot Nothing AndAlso CBCompanyPartner.Text <> "" Then
                    CompanyID = CBCompanyPartner.SelectedValue
                End If
                Dim T As DataTable

                If CB_Purchase.Checked Then
                    T = GetDGVPurchaseByCriteria(RBIngredient.Checked, S, F, fromT, toT, OrderType, CB_DeliveredGoods.Checked, CBIngredientType.Checked AndAlso (CB_IngredientType.SelectedValue Is DBNull.Value Or CB_IngredientType.SelectedValue Is Nothing), CBLedger.Checked AndAlso (CB_Ledger.SelectedValue Is DBNull.Value Or CB_Ledger.SelectedValue Is Nothing), If(CBPersonalKioskTabletID.SelectedValue Is Nothing, DBNull.Value, CBPersonalKioskTabletID.SelectedValue), ReportType, CustomerCodeVal.Value, CompanyPartnerID, CompanyID, -1, -1, CB_Official.Checked, NUD_ContractNumber.Value, If(CB_IngredientType.SelectedValue Is Nothing, 0, CB_IngredientType.SelectedValue), If(CB_Ledger.SelectedValue Is Nothing, 0, CB_Ledger.SelectedValue), CB_Purchase.Checked)
                Else
                    T = GetDGVReportByCriteria(S, F, fromT, toT, OrderType, CB_DeliveredGoods.Checked, CBGoodType.Checked AndAlso (CB_GoodType.SelectedValue Is DBNull.Value Or CB_GoodType.SelectedValue Is Nothing), If(CBPersonalKioskTabletID.SelectedValue Is Nothing, DBNull.Value, CBPersonalKioskTabletID.SelectedValue * 10 + CBOrderType.SelectedValue), ReportType, CustomerCodeVal.Value, CompanyPartnerID, CompanyID, -1, CB_PayTypeID.SelectedValue, CB_Bespoken.Checked, NUD_ContractNumber.Value)
                End If
                If T Is Nothing And ErrMsg <> "" Then
                    Cursor = Cursors.Default
                    Dim RS As MsgBoxResult = MsgBox(ErrMsg, ErrMsgStyle, ErrMsgTitle)
                    Return
                End If

                If T.Rows.Count > 0 Then
                    If T.Rows(T.Rows.Count - 1)(TopicCol_.Name) = "جمع" Then
                        T.Rows(T.Rows.Count - 1).Delete()
                    End If
                End If
                T.Columns(T.Columns.Count - 1).SetOrdinal(1)

                Dim GCard As ULong = 0
                Dim GPrice As ULong = 0
                Dim GCash As ULong = 0
                Dim GBone As ULong = 0
                Dim GTax As ULong
                Dim STot As Decimal = 0
                Dim C As New DataTable()
                If Not T.Columns.Contains(NumberCol_.Name) Then
                    C.Columns.Add(NumberCol_.Name, GetType(Long))
                End If
                If Not T.Columns.Contains(PrePriceCol_.Name) Then
                    C.Columns.Add(PrePriceCol_.Name, GetType(Long))
                End If
                If Not T.Columns.Contains(AfterDiscountCol_.Name) Then
                    C.Columns.Add(AfterDiscountCol_.Name, GetType(Long))
                End If
                If Not T.Columns.Contains(PhotoCol_.Name) Then
                    C.Columns.Add(PhotoCol_.Name, GetType(Guid))
                End If
                If Not T.Columns.Contains(DoughModeCol_.Name) Then
                    C.Columns.Add(DoughModeCol_.Name, GetType(String))
                End If
                If Not T.Columns.Contains(PriceCol_.Name) Then
                    C.Columns.Add(PriceCol_.Name, GetType(String))
                End If
                If Not T.Columns.Contains(PricePurchaseCol_.Name) Then
                    C.Columns.Add(PricePurchaseCol_.Name, GetType(Long))
                End If
                If Not T.Columns.Contains(SerialNumberCol_.Name) Then
                    C.Columns.Add(SerialNumberCol_.Name, GetType(Long))
                End If
                For Each C1 As DataColumn In T.Columns
                    Dim C2 As New DataColumn(C1.ColumnName, C1.DataType)
                    C.Columns.Add(C2)
                Next
                C.Columns.Add(BesMargin.Name)
                Dim Status As Boolean = True
                Dim Idx As Integer = 0
                For Each r As DataRow In T.Rows
                    If r.RowState = DataRowState.Deleted = True Then Continue For
                    If r(TopicCol_.Name) Is DBNull.Value OrElse (r(TopicCol_.Name) = "جمع" Or r(TopicCol_.Name) = "سود حاشیه") Then
                        Continue For
                    End If

                    If CBGoodType.Checked = False Then
                        Status = False
                        If r(GoodsID_.Name) IsNot DBNull.Value Then
                            If CBGood1.SelectedValue IsNot DBNull.Value AndAlso CBGood1.SelectedValue IsNot Nothing AndAlso CBGood1.Text <> "" Then

                                If CBGood1.SelectedValue = r(GoodsID_.Name) \ 10 Or ("," & CBGood1.SelectedValue.ToString & ",").Contains("," & r(GoodsID_.Name) & ",") Then
                                    Status = True
                                End If
                            End If
                            If CBGood2.SelectedValue IsNot DBNull.Value AndAlso CBGood2.SelectedValue IsNot Nothing AndAlso CBGood2.Text <> "" Then

                                If CBGood2.SelectedValue = r(GoodsID_.Name) Or ("," & CBGood2.SelectedValue.ToString & ",").Contains("," & r(GoodsID_.Name) & ",") Then
                                    Status = True
                                End If
                            End If
                            If CBGood3.SelectedValue IsNot DBNull.Value AndAlso CBGood3.SelectedValue IsNot Nothing AndAlso CBGood3.Text <> "" Then

                                If CBGood3.SelectedValue = r(GoodsID_.Name) Or ("," & CBGood3.SelectedValue.ToString & ",").Contains("," & r(GoodsID_.Name) & ",") Then
                                    Status = True
                                End If
                            End If

                        End If
                        If CBVitamineh.Checked And CBElse.Checked Or (CBVitamineh.Checked = False And CBElse.Checked = False) Then Status = True
                    Else
                        If CB_GoodType.SelectedValue IsNot DBNull.Value AndAlso CB_GoodType.SelectedValue IsNot Nothing Then
                            Status = False
                            If CB_GoodType.SelectedValue = r(GoodTypeID_.Name) Then Status = True
                        End If
                    End If

                    Dim NewRow = C.NewRow
                    NewRow(NumberCol_.Name) = Idx + 1
                    If IsVersion2015 AndAlso CBGoodType.Checked = False Then
                        If r(GoodsID_.Name) IsNot DBNull.Value Then
                            NewRow(GoodsID_.Name) = r(GoodsID_.Name) \ 10
                        End If
                    Else
                        NewRow(GoodsID_.Name) = r(GoodsID_.Name)
                    End If

                    If r(SmallPrice_.Name) Is DBNull.Value Then
                        r(SmallPrice_.Name) = 0
                    End If
                    If r(Abrisham_.Name) Is DBNull.Value Then
                        r(Abrisham_.Name) = 0
                    End If
                    If r(Price_.Name) Is DBNull.Value Then
                        r(Price_.Name) = 0
                    End If
                    NewRow(Price_.Name) = r(Price_.Name)

                    NewRow(TopicCol_.Name) = r(TopicCol_.Name)
                    NewRow(OrderDateCol_.Name) = r(OrderDateCol_.Name)
                    NewRow(DiscountCol_.Name) = r(DiscountCol_.Name)
                    NewRow(InviteCodeCol_.Name) = r(InviteCodeCol_.Name)
                    NewRow(MenuModeCol_.Name) = r(MenuModeCol_.Name)
                    NewRow(DoughModeCol_.Name) = r(DoughModeCol_.Name)
                    If NewRow.Table.Columns.Contains(PriceCol_.Name) AndAlso r.Table.Columns.Contains(PriceCol_.Name) AndAlso r(PriceCol_.Name) IsNot DBNull.Value Then
                        NewRow(PriceCol_.Name) = r(PriceCol_.Name) / IrReal_ToConvert
                    End If
                    If NewRow.Table.Columns.Contains(PricePurchaseCol_.Name) AndAlso r.Table.Columns.Contains(PricePurchaseCol_.Name) AndAlso r(PricePurchaseCol_.Name) IsNot DBNull.Value Then
                        NewRow(PricePurchaseCol_.Name) = r(PricePurchaseCol_.Name) / IrReal_ToConvert
                    End If
                    If NewRow.Table.Columns.Contains(TotalPurchaseCol_.Name) AndAlso r(TotalPurchaseCol_.Name) IsNot DBNull.Value Then
                        NewRow(TotalPurchaseCol_.Name) = r(TotalPurchaseCol_.Name) / IrReal_ToConvert
                    End If
                    If NewRow.Table.Columns.Contains(WeightCol_.Name) AndAlso r(WeightCol_.Name) IsNot DBNull.Value Then
                        NewRow(WeightCol_.Name) = r(WeightCol_.Name) / IrReal_ToConvert
                    End If
                    If NewRow.Table.Columns.Contains(Abrisham_.Name) AndAlso r(Abrisham_.Name) IsNot DBNull.Value Then
                        NewRow(Abrisham_.Name) = r(Abrisham_.Name)
                    End If
                    If Not r.Table.Columns.Contains(PricePurchaseCol_.Name) AndAlso CB_DeliveredGoods.Checked Then
                        NewRow(PricePurchaseCol_.Name) = If(r(TotalPurchaseCol_.Name) Is DBNull.Value, 0, NewRow(TotalPurchaseCol_.Name)) / r(Price_.Name)
                    End If
                    NewRow(Cost_.Name) = r(Cost_.Name) / IrReal_ToConvert
                    NewRow(PrePriceCol_.Name) = r(SmallPrice_.Name)
                    NewRow(AfterDiscountCol_.Name) = r(SmallPrice_.Name) - If(r(Abrisham_.Name) Is DBNull.Value, 0, r(Abrisham_.Name))
                    NewRow(SmallPrice_.Name) = r(SmallPrice_.Name) - If(r(Abrisham_.Name) Is DBNull.Value, 0, r(Abrisham_.Name)) + If(r(WeightCol_.Name) Is DBNull.Value, 0, r(WeightCol_.Name))
                    NewRow(SerialNumberCol_.Name) = NewRow(AfterDiscountCol_.Name) - If(NewRow(TotalPurchaseCol_.Name) Is DBNull.Value, 0, NewRow(TotalPurchaseCol_.Name))
                    If NewRow(Price_.Name) <> 0 AndAlso Convert.ToInt64(NewRow(Cost_.Name) * NewRow(Price_.Name) / 1000) <> Convert.ToInt64(NewRow(PrePriceCol_.Name) / 1000) Then
                        NewRow(Cost_.Name) = Convert.ToInt64(NewRow(PrePriceCol_.Name) / NewRow(Price_.Name))
                    End If
                    If CBGoodType.Checked AndAlso (CB_GoodType.SelectedValue Is DBNull.Value Or CB_GoodType.SelectedValue Is Nothing) Then
                        NewRow(GoodsID_.Name) = r(GoodTypeID_.Name)
                    Else
                        If Not (CB_GoodType.SelectedValue Is DBNull.Value) Or CBVitamineh.Checked Or (CBVitamineh.Checked = False And CBElse.Checked = False) Then
                            NewRow(GoodTypeID_.Name) = r(GoodTypeID_.Name)
                        Else
                            NewRow(GoodTypeID_.Name) = r(GoodTypeID_.Name)
                        End If
                    End If

                    If Status Then
                        C.Rows.Add(NewRow)
                        GCard += If(r(WeightCol_.Name) Is DBNull.Value, 0, r(WeightCol_.Name))
                        GBone += If(r(Abrisham_.Name) Is DBNull.Value, 0, r(Abrisham_.Name))
                        GTax += If(r.Table.Columns.Contains(TotalPurchaseCol_.Name) AndAlso r(TotalPurchaseCol_.Name) IsNot DBNull.Value, r(TotalPurchaseCol_.Name), 0)
                        GPrice += r(SmallPrice_.Name)
                        GCash += r(Price_.Name)
                    End If
                    Idx += 1
                Next

                If CBGoodType.Checked AndAlso (CB_GoodType.SelectedValue Is DBNull.Value Or CB_GoodType.SelectedValue Is Nothing) Then
                    For i As Integer = 0 To C.Rows.Count - 1
                        If GPrice = 0 Then
                            C.Rows(i)(BesMargin.Name) = 0
                        Else
                            C.Rows(i)(BesMargin.Name) = Convert.ToInt64(10000 * C.Rows(i)(PrePriceCol_.Name) / GPrice) / 100
                        End If
                        STot += C.Rows(i)(BesMargin.Name)
                    Next
                    DGVReport.Columns(CustomerIDCol_.Name).Visible = False
                    DGVReport.Columns(GoodIDPartnerCol_.Name).Visible = False
                    DGVReport.Columns(OrderNumberCol_.Name).Visible = False
                    DGVReport.Columns(OrderTimeCol_.Name).Visible = False
                    DGVReport.Columns(OrderDateCol_.Name).Visible = False
                    DGVReport.Columns(CustomerNameCol_.Name).Visible = False
                    DGVReport.Columns(GoodTypeIDCol_.Name).Visible = False

                    DGVReport.Columns(PercentCol_.Name).Visible = True
                    DGVReport.Columns(GoodIDCol_.Name).Visible = True
                    DGVReport.Columns(TopicCol_.Name).Visible = True
                    Butt_ColSelect_C.Visible = False
                Else
                    DGVReport.Columns(PercentCol_.Name).Visible = False
                    Butt_ColSelect_C.Visible = True
                End If
                DGVReport.Columns(CustomerNameCol_.Name).Visible = DGVReport.Columns(CustomerNameCol_.Name).Visible And (CBCustomersGood.Visible And CBCustomersGood.Checked)
                DGVReport.Columns(OrderTimeCol_.Name).Visible = CBTimeSeverance.Checked And (CBGoodType.Checked = False OrElse Not (CB_GoodType.SelectedValue Is DBNull.Value Or CB_GoodType.SelectedValue Is Nothing))
                DGVReport.Columns(OrderDateCol_.Name).Visible = CBOrderSeverance.Checked Or CBDateSeverance.Checked And (CBGoodType.Checked = False OrElse Not (CB_GoodType.SelectedValue Is DBNull.Value Or CB_GoodType.SelectedValue Is Nothing))
                If DGVReport.Columns.Contains(OrderNumberCol_.Name) Then
                    DGVReport.Columns(OrderNumberCol_.Name).Visible = (CBOrderSeverance.Checked)
                End If
                If DGVReport.Columns.Contains(GoodIDPartnerCol_.Name) Then
                    DGVReport.Columns(GoodIDPartnerCol_.Name).Visible = (CBOrderSeverance.Checked)
                End If

                Dim Last = C.NewRow

                If Last.Table.Columns.Contains(WeightCol_.Name) Then Last(WeightCol_.Name) = GCard
                If Last.Table.Columns.Contains(Abrisham_.Name) Then Last(Abrisham_.Name) = GBone
                If Last.Table.Columns.Contains(TotalPurchaseCol_.Name) Then Last(TotalPurchaseCol_.Name) = GTax

                Last(Price_.Name) = GCash

                Last(TopicCol_.Name) = "جمع کل"

                Last(SmallPrice_.Name) = GPrice - GBone + GCard
                Last(BesMargin.Name) = CInt(STot)
                Last(PrePriceCol_.Name) = GPrice
                Last(AfterDiscountCol_.Name) = GPrice - GBone
                C.Rows.Add(Last)
                DGVReport.ClearSelection()
                Application.DoEvents()
                Me.SuspendLayout()
                DGVReport.DataSource = C
                If Sort(1) IsNot Nothing Then
                    DGVReport.Sort(DGVReport.Columns(Sort(1)), SortOrder(1))
                End If
                Me.ResumeLayout()
                Application.DoEvents()
                DGVReport.ClearSelection()
                MoneyItem.AllCash = GPrice
                MoneyItem.SerialNumberGoods = GCash
                MoneyItem.AllTax = GCard
                MoneyItem.NumInCash = GPrice
                MoneyItem.AllBone = GBone
                MoneyItem.SerialNumberGoods = GCash
                MoneyItem.ErsalPoule = 0
                MoneyItem.Bazgasht = 0
                MoneyItem.AllCash = GPrice
                MoneyItem.AllKasb = GPrice - GBone + GCard
                MoneyItem.ErsalPouleKol = GPrice - GBone + GCard
                MoneyItem.AllCostDiscount = CLng(GPrice) - CLng(GBone) - CLng(GTax)
                MoneyItem.CostAllFactor = GTax
                TCash.Visible = True
                TCorierCost.Visible = False
                TOrderNumber.Visible = False
                LbFactorCount.Visible = False
                LbCourier.Visible = False
                LbTCash_Unit.Visible = True
                LbTCash.Visible = True
                Lb_Courier_Unit.Visible = False
                Label17.Visible = False
                If DGVReport.Rows(DGVReport.RowCount - 1).Cells(TopicCol_.Name).Value = "جمع کل" Then
                    Me.DGVReport.Rows(DGVReport.RowCount - 1).DefaultCellStyle = DgvReportLastCellStyle
                End If
                If DGVReport.Rows(0).Cells(TopicCol_.Name).Value = "جمع کل" Then
                    Me.DGVReport.Rows(0).DefaultCellStyle = DgvReportLastCellStyle
                End If

            ElseIf sender.Name = SearchIngredient.Name Then
                Label23.Visible = False
                LbNotPay.Visible = False
                LbBone.Visible = False
                LbCancel.Visible = False
                LbCard.Visible = False
                LbInternet.Visible = False
                LbCash.Visible = False
                LbCredit.Visible = False
                TCancelTxt.Visible = False
                TnotPayTxt.Visible = False
                TCashTxt.Visible = False
                TCardTxt.Visible = False
                TBoneTxt.Visible = False
                TCreditTxt.Visible = False
                TInternetTxt.Visible = False
                TInternetTxt.Visible = False

                Dim ReportTypeDigits As String = ""
                If CBTimeSeveranceIngredient.Checked Then
                    ReportTypeDigits &= "1"
                End If
                If CBDateSeveranceIngredient.Checked Then
                    ReportTypeDigits &= "2"
                End If
                If CBCustomers.Checked Then
                    ReportTypeDigits &= "3"
                End If
                Dim ReportType As Integer
                If ReportTypeDigits = "" Then
                    ReportType = 0
                Else
                    ReportType = ReportTypeDigits
                End If
                If DGVReport.Columns.Contains(OrderNumberCol_.Name) Then
                    DGVReport.Columns(OrderNumberCol_.Name).Visible = (CBOrderSeverance.Checked)
                End If
                If DGVReport.Columns.Contains(GoodIDPartnerCol_.Name) Then
                    DGVReport.Columns(GoodIDPartnerCol_.Name).Visible = (CBOrderSeverance.Checked)
                End If
                DGVReport.Columns(CustomerIDCol_.Name).Visible = False
                DGVReport.Visible = (True)
                Dim CompanyPartnerID As Integer
                Dim CompanyID As Integer
                If CBCompany.SelectedValue IsNot Nothing AndAlso CBCompany.Text <> "" Then

                    If MainConfig.TypeProg = ProgType.Office Then
                        CompanyID = CBCompany.SelectedValue
                    Else
                        CompanyPartnerID = CBCompany.SelectedValue
                    End If
                End If
                If CBCompanyPartner.Visible AndAlso CBCompanyPartner.SelectedValue IsNot Nothing AndAlso CBCompanyPartner.Text <> "" Then
                    CompanyID = CBCompanyPartner.SelectedValue
                End If

                Dim T1 As DataTable
                If PS1IsEnabled("حلواسازی") AndAlso RBBespoken.Checked Then
                    DGVReport.Columns(TopicCol_.Name).HeaderText = "کالای سفارشی"
                    DGVReport.Columns(CustomerNameCol_.Name).HeaderText = "مشتری"
                    DGVReport.Columns(CustomerNameCol_.Name).Visible = CBLedger.Checked
                    DGVReport.Columns(TopicCol_.Name).Visible = True
                    DGVReport.Columns(DiscountCol_.Name).Visible = False
                    DGVReport.Columns(DiscountCol_.Name).Visible = False
                    DGVReport.Columns(PriceCol_.Name).Visible = False
                    DGVReport.Columns(TaxCol_.Name).Visible = False
                    DGVReport.Columns(PercentCol_.Name).Visible = False
                    DGVReport.Columns(PrePriceCol_.Name).Visible = False
                    DGVReport.Columns(OrderTimeCol_.Name).Visible = False
                    DGVReport.Columns(AfterDiscountCol_.Name).Visible = False
                    DGVReport.Columns(CostCol_.Name).Visible = False
                    DGVReport.Columns(BenefitCol_.Name).Visible = False

                    T1 = New DataTable()
                    T1.Columns.Add(NumberCol_.Name, GetType(Long))
                    T1.Columns.Add(GoodsID_.Name, GetType(Long))
                    T1.Columns.Add(GoodTypeID_.Name, GetType(Long))
                    T1.Columns.Add(Cost_.Name, GetType(Long))
                    T1.Columns.Add(Price_.Name, GetType(Decimal))
                    T1.Columns.Add(SmallPrice_.Name, GetType(Long))
                    T1.Columns.Add(Abrisham_.Name, GetType(Long))
                    T1.Columns.Add(PrePriceCol_.Name, GetType(Long))
                    T1.Columns.Add(AfterDiscountCol_.Name, GetType(Long))
                    T1.Columns.Add(WeightCol_.Name, GetType(Long))
                    T1.Columns.Add(TotalPurchaseCol_.Name, GetType(Long))
                    T1.Columns.Add(PricePurchaseCol_.Name, GetType(Long))
                    T1.Columns.Add(TopicCol_.Name)
                    T1.Columns.Add(OrderDateCol_.Name, GetType(Integer))
                    T1.Columns.Add(DiscountCol_.Name, GetType(Integer))
                    T1.Columns.Add(InviteCodeCol_.Name, GetType(Integer))
                    T1.Columns.Add(MenuModeCol_.Name, GetType(Integer))
                    T1.Columns.Add(DoughModeCol_.Name)
                    T1.Columns.Add(PhotoCol_.Name, GetType(Integer))
                    T1.Columns.Add(BesMargin.Name, GetType(Decimal))

                    Dim CommandText As String = " Where Date >= " & S & " And Date <= " & F

                    If CB_IngredientType.Visible AndAlso CB_IngredientType.SelectedValue IsNot Nothing Then
                        CommandText &= " AND BespokeTypeOrder.IngredientType = " & CB_IngredientType.SelectedValue
                    End If

                    Dim DT As DataTable
                    DT = GetShortTable("SELECT * FROM ViewOrdersByBespokeType" & CommandText, True, True, True, 30, False, True)
                    If CBDateSeveranceIngredient.Checked Then DT.DefaultView.Sort = "Date"

                    Dim Count As Integer = 0
                    For i As Integer = 0 To DT.Rows.Count - 1
                        Dim Ingredients As Byte() = DT.Rows(i)("Ingredients")
                        For j As Integer = 0 To Ingredients.Length - 1
                            Try
                                If CBIngredient.Visible AndAlso CBIngredient.SelectedValue IsNot Nothing Then
                                    Dim SelectedIngredientIndex As Integer = GrindingS.ToList.FindIndex(Function(o) o.IngredientID = CBIngredient.SelectedValue)
                                    If SelectedIngredientIndex = -1 Then
                                        Continue For
                                    End If
                                End If
                                Dim SubTitle As String = "[" & GoodsID_.Name & "] = " & Ingredients(j)
                                If CBLedger.Checked Then
                                    SubTitle &= " AND [" & GoodTypeID_.Name & "] = '" & DT.Rows(i)(CustomerNameCol_.Name).ToString.Replace("'", "''") & "'"
                                End If
                                If CBDateSeveranceIngredient.Checked Then
                                    SubTitle &= " AND [" & OrderDateCol_.Name & "] = " & DT.Rows(i)("Date") \ 100 * 100
                                End If

                                Dim Rows = T1.Select(SubTitle)
                                If Rows.Count > 0 Then
                                    T1.Rows(T1.Rows.IndexOf(Rows(0)))(Price_.Name) += 1
                                Else
                                    Dim _NewRow = T1.NewRow
                                    Dim IngredientIndex As Integer = GrindingS.ToList.FindIndex(Function(o) o.IngredientID = Ingredients(j))
                                    If IngredientIndex > -1 Then
                                        Dim Thing As IngredientS = GrindingS(IngredientIndex)
                                        _NewRow(TopicCol_.Name) = Thing.IngredientName
                                        _NewRow(DoughModeCol_.Name) = DT.Rows(i)(TopicCol_.Name)
                                    End If
                                    _NewRow(GoodsID_.Name) = Ingredients(j)
                                    _NewRow(GoodTypeID_.Name) = DT.Rows(i)(CustomerNameCol_.Name)
                                    _NewRow(Price_.Name) = 1
                                    _NewRow(Cost_.Name) = 0
                                    _NewRow(TotalPurchaseCol_.Name) = 0
                                    _NewRow(WeightCol_.Name) = 0
                                    _NewRow(Abrisham_.Name) = 0
                                    _NewRow(SmallPrice_.Name) = 0
                                    If CBDateSeveranceIngredient.Checked Then
                                        _NewRow(OrderDateCol_.Name) = DT.Rows(i)("Date") \ 100 * 100
                                    End If
                                    T1.Rows.Add(_NewRow)
                                End If
                            Catch ex As Exception

                            End Try
                            Count += 1
                        Next
                    Next
                    For i As Integer = 0 To T1.Rows.Count - 1
                        T1.Rows(i)(BesMargin.Name) = Convert.ToInt64(10000 * T1.Rows(i)(Price_.Name) / Count) / 100
                    Next
                Else
                    T1 = GetDGVPurchaseByCriteria(RBIngredient.Checked, S, F, fromT, toT, OrderType, CB_Delivered.Checked, CBIngredientType.Checked, CBLedger.Checked, If(CBPersonalKioskTabletID.SelectedValue Is Nothing, DBNull.Value, CBPersonalKioskTabletID.SelectedValue), ReportType, CustomerCodeVal.Value, CompanyPartnerID, CompanyID, -1, -1, CB_Official.Checked, NUD_ContractNumber.Value, If(CB_IngredientType.SelectedValue Is Nothing, If(CBIngredient.SelectedValue Is Nothing, 0, CBIngredient.SelectedValue), CB_IngredientType.SelectedValue), If(CB_Ledger.SelectedValue Is Nothing, 0, CB_Ledger.SelectedValue), CB_Purchase.Checked)

                    If T1 IsNot Nothing Then
                        T1.Columns.Add(BesMargin.Name)
                    End If
                End If

                If T1 Is Nothing And ErrMsg <> "" Then
                    Cursor = Cursors.Default
                    Dim RS As MsgBoxResult = MsgBox(ErrMsg, ErrMsgStyle, ErrMsgTitle)
                    Return
                End If

                Dim GPrice As Long = 0
                Dim GCash As Long = 0
                Dim GBone As Long = 0
                Dim GCard As Long = 0
                Dim GTax As Long = 0
                Dim STot As Decimal = 0
                Dim T1Q = New DataTable()
                If Not T1.Columns.Contains(NumberCol_.Name) Then
                    T1Q.Columns.Add(NumberCol_.Name, GetType(Long))
                End If
                For Each C1 As DataColumn In T1.Columns
                    Dim C2 As New DataColumn(C1.ColumnName, C1.DataType)
                    T1Q.Columns.Add(C2)
                Next
                If Not T1.Columns.Contains(TotalPurchaseCol_.Name) Then
                    T1Q.Columns.Add(TotalPurchaseCol_.Name, GetType(Long))
                End If
                If Not T1.Columns.Contains(SerialNumberCol_.Name) Then
                    T1Q.Columns.Add(SerialNumberCol_.Name, GetType(Long))
                End If
                If Not T1.Columns.Contains(PricePurchaseCol_.Name) Then
                    T1Q.Columns.Add(PricePurchaseCol_.Name, GetType(Long))
                End If
                If Not T1.Columns.Contains(PrePriceCol_.Name) Then
                    T1Q.Columns.Add(PrePriceCol_.Name, GetType(Long))
                End If
                If Not T1.Columns.Contains(AfterDiscountCol_.Name) Then
                    T1Q.Columns.Add(AfterDiscountCol_.Name, GetType(Long))
                End If
                Dim Idx As Integer = 0
                For Each r As DataRow In T1.Rows
                    If r.RowState = DataRowState.Deleted = True Then Continue For
                    Dim Status As Boolean = False
                    If TypeOf CBIngredient.SelectedValue Is Integer AndAlso CBIngredient.SelectedValue > 0 AndAlso CBIngredient.Text <> "" Then
                        If CBIngredient.SelectedValue = r(GoodsID_.Name) Then
                            Status = True
                        End If
                    Else
                        Status = True
                    End If
                    If r(Price_.Name) Is DBNull.Value Then
                        r(Price_.Name) = 0
                    End If
                    Dim NewRow = T1Q.NewRow
                    NewRow(NumberCol_.Name) = Idx + 1
                    NewRow(GoodsID_.Name) = r(GoodsID_.Name)
                    If r.Table.Columns.Contains(GoodTypeID_.Name) Then
                        NewRow(GoodTypeID_.Name) = r(GoodTypeID_.Name)
                    End If
                    NewRow(Price_.Name) = Math.Round(r(Price_.Name))
                    NewRow(TopicCol_.Name) = r(TopicCol_.Name)
                    NewRow(OrderDateCol_.Name) = r(OrderDateCol_.Name)
                    NewRow(DiscountCol_.Name) = r(DiscountCol_.Name)
                    If r.Table.Columns.Contains(InviteCodeCol_.Name) Then
                        NewRow(InviteCodeCol_.Name) = r(InviteCodeCol_.Name)
                    End If
                    NewRow(SmallPrice_.Name) = Math.Round(r(SmallPrice_.Name) / IrReal_ToConvert)
                    NewRow(Cost_.Name) = If(r(Cost_.Name) IsNot DBNull.Value, r(Cost_.Name) / IrReal_ToConvert, 0)
                    NewRow(Abrisham_.Name) = If(r(Abrisham_.Name) IsNot DBNull.Value, r(Abrisham_.Name) / IrReal_ToConvert, 0)
                    If r.Table.Columns.Contains(WeightCol_.Name) Then
                        NewRow(WeightCol_.Name) = r(WeightCol_.Name) / IrReal_ToConvert
                    End If
                    If r.Table.Columns.Contains(TotalPurchaseCol_.Name) Then
                        NewRow(TotalPurchaseCol_.Name) = If(r(TotalPurchaseCol_.Name) Is DBNull.Value, 0, r(TotalPurchaseCol_.Name)) / IrReal_ToConvert
                        NewRow(SerialNumberCol_.Name) = NewRow(SmallPrice_.Name) - NewRow(Abrisham_.Name) - NewRow(TotalPurchaseCol_.Name)
                        If NewRow(Price_.Name) <> 0 AndAlso CB_Delivered.Checked Then
                            NewRow(PricePurchaseCol_.Name) = NewRow(TotalPurchaseCol_.Name) / NewRow(Price_.Name)
                        End If
                    End If
                    If r.Table.Columns.Contains(DoughModeCol_.Name) Then
                        NewRow(DoughModeCol_.Name) = r(DoughModeCol_.Name)
                    End If
                    If r.Table.Columns.Contains(PhotoCol_.Name) Then
                        NewRow(PhotoCol_.Name) = r(PhotoCol_.Name)
                    End If
                    NewRow(PrePriceCol_.Name) = NewRow(Price_.Name) * NewRow(Cost_.Name)
                    NewRow(AfterDiscountCol_.Name) = NewRow(Price_.Name) * NewRow(Cost_.Name) - NewRow(Abrisham_.Name)
                    NewRow(SmallPrice_.Name) = NewRow(AfterDiscountCol_.Name) + NewRow(WeightCol_.Name)
                    If MainConfig.TypeProg = ProgType.Office And NewRow(Cost_.Name) * NewRow(Price_.Name) <> If(NewRow(SmallPrice_.Name) Is DBNull.Value, 0, NewRow(SmallPrice_.Name)) Then
                        NewRow(Cost_.Name) = NewRow(SmallPrice_.Name) / NewRow(Price_.Name)
                    End If

                    If Status Then
                        T1Q.Rows.Add(NewRow)
                        Try
                            GBone += NewRow(Abrisham_.Name)
                            GPrice += NewRow(SmallPrice_.Name)
                            GCash += NewRow(Price_.Name)
                            GTax += If(NewRow(TotalPurchaseCol_.Name) Is DBNull.Value, 0, NewRow(TotalPurchaseCol_.Name))
                            GCard += NewRow(WeightCol_.Name)
                        Catch ex As Exception
                            ex.Source = "MenuReport.vb" & vbCrLf & "SearchButton_Click - Ingredient"
                            EasyErr(ex, True)
                        End Try
                    End If
                    Idx += 1
                Next

                If Not PS1IsEnabled("حلواسازی") OrElse Not RBBespoken.Checked Then
                    If lstDataGridViewColumnSetting IsNot Nothing AndAlso lstDataGridViewColumnSetting.Count > 0 Then
                        Dim FrozedCount As Integer = 0
                        For _Idx As Integer = 0 To DGVReport.Columns.Count - 1
                            If DGVReport.Columns(_Idx).Frozen = True Then
                                FrozedCount += 1
                            End If
                        Next
                        Dim DisplayIndex As Integer = 0
                        For _Idx As Integer = 0 To DGVReport.Columns.Count - 1
                            Dim Slot = MovedGoodColumnTitle.FindIndex(Function(o) o = DGVReport.Columns(_Idx).Name)
                            If Slot > -1 AndAlso DGVReport.Columns(_Idx).HeaderText.Contains("[چاپ شده]") = False Then
                                DGVReport.Columns(_Idx).Visible = lstDataGridViewColumnSetting(Slot)
                                If DGVReport.Columns(_Idx).Frozen Then
                                    DGVReport.Columns(_Idx).DisplayIndex = DisplayIndex
                                    DisplayIndex += 1
                                ElseIf lstColumnDisplayIndex(Slot) = 0 Then
                                    DGVReport.Columns(_Idx).DisplayIndex = FrozedCount
                                Else
                                    DGVReport.Columns(_Idx).DisplayIndex = lstColumnDisplayIndex(Slot)
                                End If
                            Else
                                DGVReport.Columns(_Idx).Visible = False
                            End If
                        Next
                    End If
                    If CBIngredientType.Checked AndAlso (CB_IngredientType.SelectedValue Is DBNull.Value Or CB_IngredientType.SelectedValue Is Nothing) Then
                        For i As Integer = 0 To T1Q.Rows.Count - 1
                            If GPrice = 0 Then
                                T1Q.Rows(i)(BesMargin.Name) = 0
                            Else
                                T1Q.Rows(i)(BesMargin.Name) = Convert.ToInt64(10000 * T1Q.Rows(i)(SmallPrice_.Name) / GPrice) / 100
                            End If
                            STot += T1Q.Rows(i)(BesMargin.Name)
                        Next
                        DGVReport.Columns(CustomerIDCol_.Name).Visible = False
                        DGVReport.Columns(GoodIDPartnerCol_.Name).Visible = False
                        DGVReport.Columns(OrderNumberCol_.Name).Visible = False
                        DGVReport.Columns(OrderTimeCol_.Name).Visible = False
                        DGVReport.Columns(OrderDateCol_.Name).Visible = False
                        DGVReport.Columns(CustomerNameCol_.Name).Visible = False
                        DGVReport.Columns(GoodTypeIDCol_.Name).Visible = False
                        DGVReport.Columns(PercentCol_.Name).Visible = True
                        DGVReport.Columns(GoodIDCol_.Name).Visible = True
                        DGVReport.Columns(TopicCol_.Name).Visible = True
                        Butt_ColSelect_C.Visible = False
                    Else
                        DGVReport.Columns(PercentCol_.Name).Visible = False
                        Butt_ColSelect_C.Visible = True
                    End If
                    DGVReport.Columns(CustomerNameCol_.Name).Visible = DGVReport.Columns(CustomerNameCol_.Name).Visible And (CBCustomers.Visible And CBCustomers.Checked)
                    DGVReport.Columns(OrderTimeCol_.Name).Visible = DGVReport.Columns(OrderTimeCol_.Name).Visible And CBTimeSeveranceIngredient.Checked
                    DGVReport.Columns(OrderDateCol_.Name).Visible = DGVReport.Columns(OrderDateCol_.Name).Visible And CBDateSeveranceIngredient.Checked
                End If

                Dim Last = T1Q.NewRow
                Last(WeightCol_.Name) = GCard
                Last(TotalPurchaseCol_.Name) = GTax
                Last(Abrisham_.Name) = GBone
                Last(Price_.Name) = GCash
                Last(TopicCol_.Name) = "جمع کل"
                Last(SmallPrice_.Name) = GPrice
                Last(BesMargin.Name) = CInt(STot)
                Last(PrePriceCol_.Name) = GPrice - GCard + GBone
                Last(AfterDiscountCol_.Name) = GPrice - GCard
                T1Q.Rows.Add(Last)
                DGVReport.ClearSelection()
                Application.DoEvents()
                Me.SuspendLayout()
                DGVReport.DataSource = T1Q
                If Sort(1) IsNot Nothing Then
                    DGVReport.Sort(DGVReport.Columns(Sort(1)), SortOrder(1))
                End If
                Me.ResumeLayout()
                Application.DoEvents()
                DGVReport.ClearSelection()
                MoneyItem.AllCash = GPrice
                MoneyItem.SerialNumberGoods = GCash
                MoneyItem.AllCostDiscount = GPrice - GTax

                TCash.Visible = (True)
                TCorierCost.Visible = (False)
                TDiscount.Visible = (False)
                TOrderNumber.Visible = (False)
                LbFactorCount.Visible = (False)
                LbCourier.Visible = (False)
                LbDiscount.Visible = (False)
                LbTCash_Unit.Visible = (True)
                LbTCash.Visible = (True)
                Lb_Courier_Unit.Visible = (False)
                Lb_Discount_Unit.Visible = (False)
                Label17.Visible = (True)
                If DGVReport.Rows(DGVReport.RowCount - 1).Cells(TopicCol_.Name).Value IsNot DBNull.Value Then
                    If DGVReport.Rows(DGVReport.RowCount - 1).Cells(TopicCol_.Name).Value = "جمع کل" Then
                        Me.DGVReport.Rows(DGVReport.RowCount - 1).DefaultCellStyle = DgvReportLastCellStyle
                    End If
                End If
                If DGVReport.Rows(0).Cells(TopicCol_.Name).Value IsNot DBNull.Value Then
                    If DGVReport.Rows(0).Cells(TopicCol_.Name).Value = "جمع کل" Then
                        Me.DGVReport.Rows(0).DefaultCellStyle = DgvReportLastCellStyle
                    End If
                End If
            ElseIf sender.Name = SearchOrder.Name Then
                DGVOrders.Columns(ReservedCol.Name).Visible = Not (CB_Purchase.Checked)
                DGVOrders.Visible = True
                If CB_Purchase.Checked Then
                    DGVOrders.Columns(Col_NetID.Name).HeaderText = "تعداد محصولات"
                    DGVOrders.Columns(Col_FatherName.Name).HeaderText = "نرخ خرد"
                    DGVOrders.Columns(NumberCol.Name).HeaderText = "درجلو"
                    DGVOrders.Columns(PriceCol.Name).HeaderText = "مبلغ(تومان)"
                    DGVOrders.Columns(GoodIDCol.Name).HeaderText = "كد محصول"
                    DGVOrders.Columns(Col_BesTopic.Name).HeaderText = "نام محصول"
                    DGVOrders.Columns(GoodTypeIDCol.Name).HeaderText = "كد محصول"
                    DGVOrders.Columns(TerminalIDCol.Name).HeaderText = "TerminalID"
                    DGVOrders.Columns(PANIDCol.Name).HeaderText = "PAN"
                    DGVOrders.Columns(AgeCol.Name).HeaderText = "ID"
                    DGVOrders.Columns(ReservedCol.Name).HeaderText = "پیشفاکتور"
                    CBWorkDate.Visible = (False)
                    LbTSell.Text = "جمع خرید"
                    LbTCash.Visible = (False)
                    LbTCash_Unit.Visible = (False)
                    TCash.Visible = (False)
                    GetDGVOrderByCriteria(S, F, fromT, toT, NumberOrderType <> 0, OrderType)
                Else
                    LbTCash.Visible = (True)
                    LbTCash_Unit.Visible = (True)
                    TCash.Visible = (True)
                    If MainConfig.TypeProg = ProgType.Office Then
                        LbTSell.Text = "جمع فاکتورها"
                    Else
                        LbTSell.Text = "جمع فروش"
                    End If
                    Dim WWorkTime As String
                    If CBWorkDate.Checked Then
                        WWorkTime = " AND (LastEvent.EventID=0 OR LastEvent.Date>= " & S & ") AND LastEvent.Date<= " & F
                    Else
                        WWorkTime = " AND LastEvent.Date>= " & S & " AND LastEvent.Date<= " & F
                    End If
                    If fromT > 0 Or toT < 2359 Then
                        WWorkTime &= " AND LastEvent.FirstTime>= " & fromT & " And LastEvent.FirstTime <= " & toT
                    End If
                    If Txt_RRN.Text IsNot Nothing AndAlso Txt_RRN.Text.Length > 2 Then
                        Dim RRN As String = Txt_RRN.Text.Replace("'", "''")
                        WWorkTime &= " AND ( Semat.TransactionID Like '%" & RRN & "%'" &
                            " OR Semat.TransactionID2 Like '%" & RRN & "%'" &
                            " OR Semat.ACC Like '%" & RRN & "%'" &
                            " OR Semat.Pin Like '%" & RRN & "%'" &
                            " OR Semat.PRC Like '%" & RRN & "%'" &
                            " OR Semat.TID Like '%" & RRN & "%'" &
                            " OR Semat.RRN Like '%" & RRN & "%'" & ")"
                    End If
                    If NUD_Account.Value > 0 Then WWorkTime &= " AND CurrentNumber = " & NUD_Account.Value + 1
                    If CB_Official.Checked Then WWorkTime &= " AND Official = 1"
                    If NUD_ContractNumber.Value > 0 Then WWorkTime &= " AND RPCode = " & NUD_ContractNumber.Value
                    If CBDeliver.Checked Then WWorkTime &= " AND Tahvil <> 0"
                    Dim WPrinting As String = ""
                    If CLPayBillType.Visible Then
                        For i As Integer = 0 To CLPayBillType.Items.Count - 1
                            If CLPayBillType.GetItemChecked(i) Then
                                If WPrinting = "" Then
                                    WPrinting &= "AND ("
                                Else
                                    WPrinting &= " OR"
                                End If
                                WPrinting &= " LastEvent.PayChoice Like '%" & CLPayBillType.Items(i)("Title") & ",%'"
                            End If
                        Next
                    End If
                    If CBCancel.Checked Then
                        If WPrinting = "" Then
                            WPrinting &= "AND ("
                        Else
                            WPrinting &= " OR"
                        End If
                        WPrinting &= " LastEvent.Date = 20000000"
                    End If
                    If WPrinting <> "" Then WPrinting &= ")"
                    WWorkTime &= WPrinting
                    WPrinting = ""
                    If CLDeliveryType.Visible Then
                        For i As Integer = 0 To CLDeliveryType.Items.Count - 1
                            If CLDeliveryType.GetItemChecked(i) Then
                                If WPrinting = "" Then
                                    WPrinting &= "AND ("
                                Else
                                    WPrinting &= ","
                                End If
                                WPrinting &= " Po.Pre Like '%" & CLDeliveryType.Items(i)("TypeID") & ",%'"
                            End If
                        Next
                    End If
                    If WPrinting <> "" Then WPrinting &= ")"
                    WWorkTime &= WPrinting

                    If TypeOf (CBGood.SelectedValue) Is Integer AndAlso CBGood.SelectedValue > 0 AndAlso CBGood.Text <> "" Then
                        WWorkTime &= vbCrLf & " AND (GoodsID = " & (CBGood.SelectedValue \ 10) & " OR GoodsID1 = " & (CBGood.SelectedValue \ 10) & " OR GoodsID1 = " & (CBGood.SelectedValue \ 10) & " OR Other LIKE '%," & (CBGood.SelectedValue \ 10) & ",%'"
                        WWorkTime &= " OR GoodsID = " & CBGood.SelectedValue & " OR GoodsID1 = " & CBGood.SelectedValue & " OR GoodsID1 = " & CBGood.SelectedValue & " OR Other LIKE '%," & CBGood.SelectedValue & ",%') "
                    ElseIf TypeOf (CBGood_Type.SelectedValue) Is Integer AndAlso CBGood_Type.SelectedValue > 0 AndAlso CBGood_Type.Text <> "" Then
                        WWorkTime &= vbCrLf & " AND (GoodTypeID = " & CBGood_Type.SelectedValue & " OR GoodTypeID1 = " & CBGood_Type.SelectedValue & " OR GoodTypeID1 = " & CBGood_Type.SelectedValue & " OR GoodTypeOther LIKE '%," & CBGood_Type.SelectedValue & ",%') "
                    End If

                    If CBCompanyPartner.Visible AndAlso CBCompanyPartner.Text <> "" Then
                        If CBCompanyPartner.SelectedValue IsNot Nothing Then
                            WWorkTime &= " AND CompanyPartnerID = " & CBCompanyPartner.SelectedValue
                        End If
                    End If
                    If CustomerCodeVal.Value <> 0 Then
                        WWorkTime &= " AND CustomerCode = " & CustomerCodeVal.Value
                    ElseIf (MainConfig.TypeProg = ProgType.Office) AndAlso CBCompany.Text <> "" AndAlso CBCompany.SelectedValue IsNot Nothing Then
                        WWorkTime &= " AND CompanyPartnerID = " & CBCompany.SelectedValue
                    ElseIf (CBCompany.Text <> "" AndAlso CBCompany.SelectedValue IsNot Nothing) Then
                        WWorkTime &= " AND CustomerCode = " & CBCompany.SelectedValue
                    ElseIf CBCustomer.Checked Then
                        WWorkTime &= " AND IsCustomer = 1"
                    End If
                    If CBPersonalKioskTabletID.Visible AndAlso CBPersonalKioskTabletID.Text <> "" AndAlso CBPersonalKioskTabletID.SelectedValue IsNot Nothing AndAlso CBPersonalKioskTabletID.SelectedValue IsNot DBNull.Value Then
                        WWorkTime &= " AND priPK = " & CBPersonalKioskTabletID.SelectedValue
                    End If
                    If NumberOrderType <> 0 Then
                        If CLOrderType.Visible Then
                            Dim OrderTypeClause As String = ""
                            For i As Integer = 0 To CLOrderType.Items.Count - 1
                                If CLOrderType.GetItemChecked(i) Then
                                    If OrderTypeClause = "" Then
                                        OrderTypeClause &= "AND ("
                                    Else
                                        OrderTypeClause &= " OR"
                                    End If
                                    OrderTypeClause &= " LastEvent.OrderType Like '%" & CLOrderType.Items(i)("DataCode") & ",%'"
                                End If
                            Next
                            If OrderTypeClause <> "" Then OrderTypeClause &= ")"
                            If OrderTypeClause <> "" Then WWorkTime &= OrderTypeClause
                        End If
                    Else
                        Dim OrderTypeClause As String = ""
                        For i As Integer = 0 To OrderType.ToString.Length - 1
                            If OrderTypeClause = "" Then
                                OrderTypeClause &= "AND ("
                            Else
                                OrderTypeClause &= " OR"
                            End If
                            OrderTypeClause &= " LastEvent.OrderType Like '%" & OrderType.ToString.Substring(i, 1) & ",%'"
                        Next
                        If OrderTypeClause <> "" Then OrderTypeClause &= ")"
                        If OrderTypeClause <> "" Then WWorkTime &= OrderTypeClause
                    End If

                    If CBOrderType.Visible AndAlso CBOrderType.SelectedValue IsNot Nothing AndAlso CBOrderType.SelectedValue IsNot DBNull.Value Then
                        WWorkTime &= " AND LastEvent.OrderType = " & CBOrderType.SelectedValue
                    End If
                    If CBPersonalKioskTabletID.Visible AndAlso CBPersonalKioskTabletID.SelectedValue IsNot Nothing AndAlso CBPersonalKioskTabletID.SelectedValue IsNot DBNull.Value Then
                        WWorkTime &= " AND priPK = " & CBPersonalKioskTabletID.SelectedValue
                    End If

                    If CBCancel.Checked Or CBPay.Checked Or CBNotPay.Checked Then
                        WWorkTime &= "AND ("
                        Dim StateSt As String = ""
                        If CBCancel.Checked Then
                            StateSt &= " LastEvent.Date = 20000000"
                        End If

                        If CBPay.Checked Then
                            If StateSt <> "" Then StateSt &= " OR"
                            StateSt &= " LastEvent.Balance <=0"
                        End If
                        If CBNotPay.Checked Then
                            If StateSt <> "" Then StateSt &= " OR"
                            StateSt &= " LastEvent.Balance>0 AND LastEvent.Date<>20000000"
                        End If

                        WWorkTime = WWorkTime & StateSt & " )"
                    End If
                    WWorkTime &= " Order By "
                    Dim ExtraOrderColumns As String = ""
                    If CBChangedOrder.Checked Then
                        WWorkTime &= " SelectedValue,"
                    End If

                    Dim IsFull As Boolean = CB_full.Checked
                    Dim IsFast As Boolean = CB_Fast.Checked
                    Dim SelectQuery As String = ""
                    If VariableYear >= 2017 Then
                        SelectQuery &= " Date, Omr as Omr, Mas as Mas, Ax1 as Ax1, Total as Ax0,"
                        SelectQuery &= " Vitamineh as Ax2, FirstEvent, FirstTime, CostumerOrder as CostumerOrder, 0 as CashedIn, ExpiredIn,"
                        SelectQuery &= " PackCount, LastState, PrID,CacheName, Sell, SoporshatPack, CustomerID, CustomerCode, TelephoneCode, FatherName, Address1, TelephoneNumberLandlinesCombine, GoodsID1, Discount, Pay, PackClose, CustomerIDName "
                        SelectQuery &= " ,Total, Credit, Coupon, Balance, DeliveryPayChoice, PaymentID, RPCode, BonID, comm, commPartner, priPK "
                    Else
                        If IsFull Then
                            SelectQuery &= " Date, Omr as Omr, Mas as Mas, Ax1 as Ax1, Total as Ax0,"
                            SelectQuery &= " Vitamineh as Ax2, FirstEvent, FirstTime, CostumerOrder as CostumerOrder, 0 as CashedIn, ExpiredIn,"
                            SelectQuery &= " PackCount, LastState, PrID,CacheName, Sell, SoporshatPack, CustomerID, CustomerCode, TelephoneCode, FatherName, Address1, GoodsID1, Discount, Pay, PackClose, CustomerIDName ,Total, Credit, Coupon, Balance, DeliveryPayChoice, PaymentID, RPCode, BonID, comm, commPartner, priPK "
                        Else
                            SelectQuery &= " PackCount, Sell, CustomerCode, CustomerID, Discount, CustomerIDName, FirstEvent,FirstTime, CacheName, GoodsID1, SoporshatPack,CustomerComment,Address1, FatherName"
                            SelectQuery &= " ,Total, Credit, Coupon, Pay, Balance, PackClose,DeliveryPayChoice, PaymentID"
                            SelectQuery &= ",GoodNum "
                            SelectQuery &= ", Num"
                        End If
                    End If
                    Dim SelectText As String = "SELECT " & SelectQuery
                    Dim OrderColumn As String = If(CB_OrderNumber.Checked, "OrderNumber", "ID")

                    Dim DT As DataTable
                    If CB_Fast.Checked Then
                        If CB_CustomerOrder.Checked Then
                            DT = GetShortTable("SET NOCOUNT ON; " & SelectText & " FROM ViewCustomerOrders LastEvent WHERE 1 = 1 " & WWorkTime & " LastEvent.Date, LastEvent.FirstTime" & ExtraOrderColumns & ";", True, True, True, 60, False, True)
                        Else
                            DT = GetShortTable("SET NOCOUNT ON; DECLARE @OrderColumn NVARCHAR(50) = '" & OrderColumn & "'; " & SelectText & " FROM ViewOrders LastEvent WHERE 1 = 1 " & WWorkTime & " LastEvent.Date, LastEvent.FirstTime" & ExtraOrderColumns & ";", True, True, True, 60, False, True)
                        End If
                    Else
                        If CB_CustomerOrder.Checked Then
                            DT = GetShortTable("SET NOCOUNT ON; SET ARITHABORT ON; " & SelectText & " FROM ViewCustomerOrders LastEvent WHERE 1 = 1 " & WWorkTime & " LastEvent.Date, LastEvent.FirstTime" & ExtraOrderColumns & ";", True, True, True, 60, False, True)
                        Else
                            DT = GetShortTable("SET NOCOUNT ON; DECLARE @OrderColumn NVARCHAR(50) = '" & OrderColumn & "'; SET ARITHABORT ON; " & SelectText & " FROM ViewOrders LastEvent WHERE 1 = 1 " & WWorkTime & " LastEvent.Date, LastEvent.FirstTime, LastEvent.ID" & ExtraOrderColumns & ";", True, True, True, 60, False, True)
                        End If
                    End If
                    If DT Is Nothing And ErrMsg <> "" Then
                        Cursor = Cursors.Default
                        MsgBox(vbCrLf & ErrMsg, ErrMsgStyle, ErrMsgTitle)
                        Dim RS As MsgBoxResult = MsgBox(WWorkTime)

                        Return
                    End If
                    Dim NewOrders As Integer
                    If IsFast = False Then
                        For i As Integer = 0 To DT.Rows.Count - 1
                            With DT.Rows(i)
                                If .Item("GoodsID1").ToString.Replace("گروه", "").Replace("کالا", "") = "" Then
                                    Continue For
                                End If
                                If (.Item("CourierCost") Is DBNull.Value) Then .Item("CourierCost") = 0
                                .Item("GoodNum") = .Item("GoodNum").ToString.Replace("کالا", "").Replace("گروه", "")
                                .Item("Num") = .Item("Num").ToString.Replace("کالا", "").Replace("گروه", "")
                                Dim _Nums = .Item("GoodNum").ToString.Split(",")
                                Dim _Fees = .Item("Num").ToString.Split(",")
                                If _Fees.Length = 1 Then
                                    .Item("Num") = Convert.ToInt64(_Fees(0)).ToString("N")
                                    .Item(Cost_.Name) = Convert.ToInt64(_Fees(0)).ToString("N")
                                End If
                                Dim ColNum As Integer = 0
                                For j As Integer = 0 To _Fees.Length - 1
                                    ColNum = ColNum + _Nums(j)
                                    MoneyItem.SerialNumberGoods += _Nums(j)
                                Next
                                If TPriceVal.Value <> 0 AndAlso TPriceVal.Value <> .Item("Total") / IrReal_ToConvert Then
                                    DT.Rows(i).Delete()
                                    MoneyItem.SerialNumberGoods -= ColNum
                                Else
                                    NewOrders += 1
                                    If .Item("IsCancel") IsNot DBNull.Value AndAlso .Item("IsCancel") Then
                                        MoneyItem.AllKasb_Cancel += .Item("Total") + .Item(Abrisham_.Name)
                                    Else
                                        MoneyItem.AllKasb += .Item("Total") + .Item(Abrisham_.Name)
                                        If .Item("IsPaid") Then
                                            MoneyItem.AllBone += If(.Item(Abrisham_.Name) Is DBNull.Value, 0, .Item(Abrisham_.Name))
                                            MoneyItem.CostAllFactor += If(.Item(TotalPurchaseCol_.Name) IsNot DBNull.Value, Math.Round(.Item(TotalPurchaseCol_.Name)), 0)
                                            MoneyItem.AllCostDiscount += If(.Item(SerialNumberCol_.Name) Is DBNull.Value, 0, .Item(SerialNumberCol_.Name))
                                            MoneyItem.ErsalPoule += .Item("CourierCost")
                                            MoneyItem.ErsalPouleKol += .Item("Total") + .Item(Abrisham_.Name)
                                            MoneyItem.AllTax += .Item(WeightCol_.Name)
                                        Else
                                            If .Item(Abrisham_.Name) IsNot DBNull.Value Then
                                                MoneyItem.Bazgasht += .Item(Abrisham_.Name)
                                            End If
                                        End If
                                    End If
                                    MoneyItem.AllCash += .Item("Total") + .Item(Abrisham_.Name)
                                    .Item("Total") = .Item("Total") / IrReal_ToConvert
                                    .Item(AfterDiscountCol_.Name) = (.Item(PrePriceCol_.Name) - .Item(Abrisham_.Name)) / IrReal_ToConvert
                                    .Item("CourierCost") = .Item("CourierCost") / IrReal_ToConvert
                                    .Item(Abrisham_.Name) = .Item(Abrisham_.Name) / IrReal_ToConvert
                                    .Item(WeightCol_.Name) = .Item(WeightCol_.Name) / IrReal_ToConvert
                                End If
                            End With
                        Next
                        Dim RowNew = DT.NewRow
                        RowNew(DoughModeCol_.Name) = "جمع کل"
                        RowNew(Abrisham_.Name) = MoneyItem.AllBone
                        RowNew(TotalPurchaseCol_.Name) = MoneyItem.CostAllFactor
                        RowNew(SerialNumberCol_.Name) = MoneyItem.AllCostDiscount
                        RowNew("CourierCost") = MoneyItem.ErsalPoule
                        RowNew(WeightCol_.Name) = MoneyItem.AllTax
                        RowNew(PrePriceCol_.Name) = MoneyItem.AllCash - MoneyItem.AllTax
                        RowNew(AfterDiscountCol_.Name) = MoneyItem.AllCash - MoneyItem.AllBone - MoneyItem.AllTax
                        RowNew("Total") = MoneyItem.AllCash - MoneyItem.AllBone
                        DT.Rows.Add(RowNew)
                    End If

                    Application.DoEvents()

                    Me.SuspendLayout()
                    DGVOrders.DataSource = DT
                    DGVOrders.Rows(DGVOrders.RowCount - 1).DefaultCellStyle = DgvReportLastCellStyle
                    If Sort(0) IsNot Nothing Then
                        DGVOrders.Sort(DGVOrders.Columns(Sort(0)), SortOrder(0))
                    End If
                    Me.ResumeLayout()

                    Application.DoEvents()

                    MoneyItem.NumInCash = NewOrders
                    TotalSum(WWorkTime, False)
                End If
            ElseIf sender.Name = SearchDate.Name Then
                LbGoodCount.Visible = False
                Label14.Visible = False
                TGoodNumber.Visible = False
                LbCancel.Visible = False
                TCancelTxt.Visible = False
                LbNotPay.Visible = False
                TnotPayTxt.Visible = False
                DGVReportByDay.Visible = True
                Dim Where As String = ""
                Dim DateWhere As String
                Dim GroupBy As String
                Dim DateColumn As String
                If CB_Purchase.Checked Then
                    DateWhere = " WHERE P.Date >= " & S & " AND P.Date <= " & F
                    If CB_DateType.SelectedItem = "ماهانه" Then
                        DateColumn = "P.Date / 100 * 100"
                        GroupBy = " GROUP BY P.Date / 100 * 100"
                    Else
                        DateColumn = "P.Date"
                        GroupBy = " GROUP BY P.Date"
                    End If
                ElseIf CBWorkDate.Checked Then
                    DateWhere = " WHERE WorkDate >= " & S & " AND WorkDate <= " & F
                    If CB_DateType.SelectedItem = "ماهانه" Then
                        DateColumn = "WorkDate / 100 * 100"
                        GroupBy = " GROUP BY WorkDate / 100 * 100"
                    Else
                        DateColumn = "WorkDate"
                        GroupBy = " GROUP BY WorkDate"
                    End If
                Else
                    DateWhere = " WHERE Date >= " & S & " AND Date <= " & F
                    If CB_DateType.SelectedItem = "ماهانه" Then
                        DateColumn = "Date / 100 * 100"
                        GroupBy = " GROUP BY Date / 100 * 100"
                    Else
                        DateColumn = "Date"
                        GroupBy = " GROUP BY Date"
                    End If
                End If
                If CB_Purchase.Checked Then
                    If fromT > 0 Or toT < 2359 Then Where = Where & " AND P.Time >= " & fromT & " AND P.Time <= " & toT
                    If NumberOrderType <> 0 Then
                        Dim OrderTypeClause As String = ""
                        For i As Integer = 0 To CLOrderType.Items.Count - 1
                            If CLOrderType.GetItemChecked(i) Then
                                If OrderTypeClause = "" Then
                                    OrderTypeClause &= ""
                                Else
                                    OrderTypeClause &= " OR"
                                End If
                                OrderTypeClause &= " P.OrderType Like '%" & CLOrderType.Items(i)("DataCode") & ",%'"
                            End If
                        Next
                        If OrderTypeClause <> "" Then Where = Where & "AND (" & OrderTypeClause & " )"
                    End If
                    If CBOrderType.Visible AndAlso CBOrderType.SelectedValue IsNot Nothing AndAlso CBOrderType.SelectedValue IsNot DBNull.Value Then
                        Where &= " AND P.OrderType = " & CBOrderType.SelectedValue
                    End If
                    If CB_Official.Checked Then Where &= " AND Official = 1"
                    If CustomerCodeVal.Value > 0 Then Where = Where & " AND (CustomerCode = " & CustomerCodeVal.Value & " )"
                    Dim PayWhere As String = ""
                    For i As Integer = 0 To CLPayBillType1.Items.Count - 1
                        If CLPayBillType1.GetItemChecked(i) Then
                            If PayWhere = "" Then
                                PayWhere &= "AND ("
                            Else
                                PayWhere &= " OR"
                            End If
                            PayWhere &= " PayChoice Like '%" & CLPayBillType1.Items(i)("Title") & ",%'"
                        End If
                    Next
                    If PayWhere <> "" Then PayWhere &= ")"
                    Where &= PayWhere
                Else
                    If fromT > 0 Or toT < 2359 Then Where = Where & " AND FirstTime >= " & fromT & " AND FirstTime <= " & toT
                    If NumberOrderType <> 0 Then
                        Dim OrderTypeClause As String = ""
                        For i As Integer = 0 To CLOrderType.Items.Count - 1
                            If CLOrderType.GetItemChecked(i) Then
                                If OrderTypeClause = "" Then
                                    OrderTypeClause &= ""
                                Else
                                    OrderTypeClause &= " OR"
                                End If
                                OrderTypeClause &= " OrderType Like '%" & CLOrderType.Items(i)("DataCode") & ",%'"
                            End If
                        Next
                        If OrderTypeClause <> "" Then Where = Where & "AND (" & OrderTypeClause & " )"
                    End If
                    If CBOrderType.Visible AndAlso CBOrderType.SelectedValue IsNot Nothing AndAlso CBOrderType.SelectedValue IsNot DBNull.Value Then
                        Where &= " AND OrderType = " & CBOrderType.SelectedValue
                    End If
                    If CBPersonalKioskTabletID.Visible AndAlso CBPersonalKioskTabletID.SelectedValue IsNot Nothing AndAlso CBPersonalKioskTabletID.SelectedValue IsNot DBNull.Value Then
                        Where &= " AND (priPK = " & CBPersonalKioskTabletID.SelectedValue & " OR PersonalID = " & CBPersonalKioskTabletID.SelectedValue & " )"
                    End If
                    If CB_Official.Checked Then Where &= " AND Official = 1"
                    If NUD_ContractNumber.Value > 0 Then Where = Where & " AND RPCode = " & NUD_ContractNumber.Value
                    If CBCompanyPartner.Visible AndAlso CBCompanyPartner.Text <> "" AndAlso CBCompanyPartner.SelectedValue IsNot Nothing Then
                        Where &= " AND CompanyPartnerID = " & CBCompanyPartner.SelectedValue
                    End If
                    If CustomerCodeVal.Value > 0 Then
                        Where = Where & " AND (CustomerCode = " & CustomerCodeVal.Value & " )"
                    ElseIf MainConfig.TypeProg = ProgType.Office AndAlso CBCompany.Text <> "" AndAlso CBCompany.SelectedValue IsNot Nothing Then
                        Where &= " AND CompanyPartnerID = " & CBCompany.SelectedValue
                    ElseIf CBCompany.Text <> "" AndAlso CBCompany.SelectedValue IsNot Nothing Then
                        Where &= " AND (CompanyID = " & CBCompany.SelectedValue & " )"
                    End If
                    Dim PayWhere As String = ""
                    For i As Integer = 0 To CLPayBillType1.Items.Count - 1
                        If CLPayBillType1.GetItemChecked(i) Then
                            If PayWhere = "" Then
                                PayWhere &= "AND ("
                            Else
                                PayWhere &= " OR"
                            End If
                            PayWhere &= " PayChoice Like '%" & CLPayBillType1.Items(i)("Title") & ",%'"
                        End If
                    Next
                    If PayWhere <> "" Then PayWhere &= ")"
                    Where &= PayWhere
                    PayWhere = ""
                    For i As Integer = 0 To CLDeliveryType1.Items.Count - 1
                        If CLDeliveryType1.GetItemChecked(i) Then
                            If PayWhere = "" Then
                                PayWhere &= "AND ("
                            Else
                                PayWhere &= ","
                            End If
                            PayWhere &= " DeliveryType Like '%" & CLDeliveryType1.Items(i)("TypeID") & ",%'"
                        End If
                    Next
                    If PayWhere <> "" Then PayWhere &= ")"
                    Where &= PayWhere
                End If
                Where &= " AND Date <> 20000000"
                Where &= " "
                Dim DT As DataTable
                If CB_Purchase.Checked Then
                    DT = GetShortTable("SELECT " & DateColumn & " AS Date, COUNT(*) AS Price_, SUM(Total) AS Total, SUM(Discount) AS Abrisham_, SUM(Tax) AS WeightCol_, SUM(CourierCost) AS CourierCost, SUM(Credit) AS Credit, SUM(Coupon) AS Coupon, SUM(Balance) AS Balance, IsCancel, IsPaid, 0 AS NumberCol_ FROM ViewPurchase P" & DateWhere & Where & GroupBy & ", IsCancel, IsPaid ORDER BY " & DateColumn, True, True, True, 60, False, True)
                Else
                    DT = GetShortTable("SELECT " & DateColumn & " AS Date, COUNT(*) AS Price_, SUM(Total) AS Total, SUM(Discount) AS Abrisham_, SUM(Tax) AS WeightCol_, SUM(CourierCost) AS CourierCost, SUM(Credit) AS Credit, SUM(Coupon) AS Coupon, SUM(Balance) AS Balance, IsCancel, IsPaid, 0 AS NumberCol_ FROM ViewOrders" & DateWhere & Where & GroupBy & ", IsCancel, IsPaid ORDER BY " & DateColumn, True, True, True, 60, False, True)
                End If
                If DT Is Nothing Then
                    Dim RS As MsgBoxResult = MsgBox(ErrMsg, MsgBoxStyle.Exclamation, "خطا")
                Else
                    For i As Integer = DT.Rows.Count - 1 To 0 Step -1
                        Try
                            Dim Row As DataRow = DT.Rows(i)
                            MoneyItem.AllCash += Row("Total") + Row(Abrisham_.Name)
                            MoneyItem.NumInCash += Row(Price_.Name)
                            MoneyItem.AllTax += Row(WeightCol_.Name)
                            If Not Row("IsCancel") Then
                                MoneyItem.AllKasb += Row("Total") + Row(Abrisham_.Name)
                            End If
                            If Row("IsPaid") And Not Row("IsCancel") Then
                                If Row(Abrisham_.Name) IsNot DBNull.Value Then
                                    MoneyItem.AllBone += Row(Abrisham_.Name)
                                End If
                                MoneyItem.ErsalPoule += Row("CourierCost")
                                MoneyItem.ErsalPouleKol += Row("Total") + Row(Abrisham_.Name)
                            ElseIf Not Row("IsCancel") Then
                                If Row(Abrisham_.Name) IsNot DBNull.Value Then
                                    MoneyItem.Bazgasht += Row(Abrisham_.Name)
                                End If
                            End If
                            Row("Total") = (Row("Total") + Row(Abrisham_.Name)) / IrReal_ToConvert
                            Row("Credit") = Row("Credit") / IrReal_ToConvert
                            Row(WeightCol_.Name) = Row(WeightCol_.Name) / IrReal_ToConvert
                            Row("Coupon") = Row("Coupon") / IrReal_ToConvert
                            Row(Abrisham_.Name) = Row(Abrisham_.Name) / IrReal_ToConvert
                            Row("Balance") = Row("Balance") / IrReal_ToConvert
                            Row("CourierCost") = Row("CourierCost") / IrReal_ToConvert
                            Row(NumberCol_.Name) = i + 1
                        Catch ex As Exception
                            ex.Source = "MenuReport.vb" & vbCrLf & "SearchButton_Click - Date"
                            EasyErr(ex, True)
                        End Try
                    Next
                    DGVReportByDay.DataSource = DT
                End If
                If CB_Purchase.Checked Then
                    DateWhere = " WHERE P.Date >= " & S & " AND P.Date <= " & F & " AND P.Time >= " & fromT & " AND P.Time <= " & toT
                ElseIf CBWorkDate.Checked Then
                    DateWhere = " WHERE WorkDate >= " & S & " AND WorkDate <= " & F & " AND FirstTime >= " & fromT & " AND FirstTime <= " & toT
                Else
                    DateWhere = " WHERE Date >= " & S & " AND Date <= " & F & " AND FirstTime >= " & fromT & " AND FirstTime <= " & toT
                End If
                TotalSum((DateWhere & Where).Replace("P.", "LastEvent.").Replace(" WHERE ", " AND "), CB_Purchase.Checked)
            End If

            Try
                MoneyItem.AllCash_Cancel = MoneyItem.AllKasb - MoneyItem.ErsalPouleKol - MoneyItem.Bazgasht
            Catch ex As Exception
                ex.Source = "MenuReport.vb" & vbCrLf & "SearchButton_Click - NotPay"
                EasyErr(ex, True)
            End Try

            TSell.Text = (CDbl(MoneyItem.AllCash) / IrReal_ToConvert).ToString("N0")

            AddedValueTax.Text = (MoneyItem.AllTax / IrReal_ToConvert).ToString("N0")
            If IsVersion2015 = True Then
                LbCourier.Text = "ارزش افزوده"
                LbTCash.Text = "سود حاشیه"
                TCash.Text = ((Convert.ToDouble(MoneyItem.ErsalPouleKol) - Convert.ToDouble(MoneyItem.AllBone)) / IrReal_ToConvert).ToString("N")
                TCorierCost.Text = Convert.ToDouble(-MoneyItem.ErsalPoule / IrReal_ToConvert).ToString("N0")
            Else
                TCash.Text = ((Convert.ToDouble(MoneyItem.ErsalPouleKol) - Convert.ToDouble(MoneyItem.Others) - Convert.ToDouble(MoneyItem.AllBone)) / IrReal_ToConvert).ToString("N")
                TCorierCost.Text = Convert.ToDouble(MoneyItem.ErsalPoule / IrReal_ToConvert).ToString("N0")
            End If
            TnotPayTxt.Text = Convert.ToDouble(MoneyItem.AllCash_Cancel / IrReal_ToConvert).ToString("N0")
            TDiscount.Text = Convert.ToDouble((MoneyItem.AllBone + MoneyItem.Bazgasht) / IrReal_ToConvert).ToString("N0")

            TCancelTxt.Text = Convert.ToDouble(MoneyItem.AllKasb_Cancel / IrReal_ToConvert).ToString("N0")
            Txt_Cost.Text = Convert.ToDouble(MoneyItem.CostAllFactor / IrReal_ToConvert).ToString("N0")
            Txt_Benefit.Text = Convert.ToDouble(MoneyItem.AllCostDiscount / IrReal_ToConvert).ToString("N0")

            TGoodNumber.Text = Convert.ToDouble(MoneyItem.SerialNumberGoods * 1).ToString("N0")
            TOrderNumber.Text = Convert.ToDouble(MoneyItem.NumInCash * 1).ToString("N0")
            Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            ex.Source = "MenuReport.vb" & vbCrLf & "SearchButton_Click"
            EasyErr(ex, True)
        End Try
    End Sub

#End Region

End Class
End Namespace
