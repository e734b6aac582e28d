' Loads and lays out one stored record for display. The record is an order, purchase, waste,
' invoice, official invoice or contract, chosen by theFacture_Type and identified by OrderID. The
' Load handler first binds lookup lists to the combo columns. It then relabels and rebinds the
' DGVOrderArchive columns for the record kind and runs a first query whose rows decide whether
' anything is shown. When that query finds data, a header query feeds the pay text, customer label
' and DGVOrderArchive_CellValueChanged under the blnFormLoading flag. A final detail query is then
' bound to the grid, numbered and used to size the form. OrderType is read from the first query
' for orders and steers every later order branch through the threshold 5.
Imports System.Drawing.Printing
Imports SergeUtils.EasySQL
Namespace RenreNo
Partial Public Class SelectedOrder
    Inherits Form


    ''' <summary>
    ''' Every query below filters on OrderID, and every branch is picked by theFacture_Type (and,
    ''' for orders, OrderType), so these have to hold the wanted record before the form loads. The
    ''' steps run in a fixed order: lookups, column layout, first query as a gate, header query,
    ''' forced change event, detail query, then sizing.
    ''' </summary>
    Private Sub SelectedOrder_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' KeyPreview lets the form's own key events see keystrokes before the focused control
        ' does.
        KeyPreview = True

        ' The extra row with id 0 and DefinedName_All gives a grid value of 0 a matching entry in
        ' Col_SaloonID. Without it, a combo column whose value is missing from its list raises a
        ' DataError instead of showing text.
        Dim dt As DataTable = table_read(DefinedSaloonIDx, True, True, True, 30, False, True)
        Dim dr As DataRow = dt.NewRow
        dr(colx_SaloonID) = 0 : dr(colx_TaxName) = DefinedName_All : dt.Rows.Add(dr)
        Col_SaloonID.DataSource = dt : Col_SaloonID.DisplayMember = colx_TaxName : Col_SaloonID.ValueMember = colx_SaloonID

        ' Kiosk rows are merged into the third-party rows so Col_StoreID can resolve an id from
        ' either source through one list, again with an id 0 row for DefinedName_All.
        dt = table_read(DefinedThirdPartyIDx, True, True, True, 30, False, True)
        dt.Merge(table_read(KioskIDx, True, True, True, 30, False, True))
        dr = dt.NewRow
        dr(colx_StoreID) = 0 : dr(colx_TaxName) = DefinedName_All : dt.Rows.Add(dr)
        Col_StoreID.DataSource = dt : Col_StoreID.DisplayMember = colx_TaxName : Col_StoreID.ValueMember = colx_StoreID


        ' The three summary labels start at DefinedZero so they show a value even when no record
        ' is found and nothing below sets them.
        DiscountLb.Text = DefinedZero
        TotalPriceLb.Text = DefinedZero
        CourierCostLb.Text = DefinedZero


        Dim MyStr As String
        Dim mydt As DataTable
        ' The first four param columns and the delivery column start hidden. The Order branch with
        ' OrderType 5 or more, the Invoice branch (delivery only) and the OfficialInvoice branch
        ' are the places below that show them again.
        DGVOrderArchive.Columns(Col_Param1.Name).Visible = False
        DGVOrderArchive.Columns(Col_Param2.Name).Visible = False
        DGVOrderArchive.Columns(Col_Param3.Name).Visible = False
        DGVOrderArchive.Columns(Col_Param4.Name).Visible = False
        DGVOrderArchive.Columns(Col_Deliver.Name).Visible = False
        ' For an order, the TouristAffairs row for OrderID supplies OrderType, and the same table
        ' is the gate query checked at the Rows.Count test further down.
        If theFacture_Type = Facture_Type.Order Then
            MyStr = "SELECT * FROM " & clsScriptGenerator.UserTables.T_TouristAffairs.ToString & " where " & clsScriptGenerator.TouristAffairs.OrderMainID.ToString & "=" & OrderID.ToString & ";"
            ' The result of this query, not of the header query, is what the pay text, customer
            ' label and courier lookup later read from row 0.
            mydt = table_readMain(MyStr, True)
            If mydt.Rows.Count > 0 Then
                ' The OrderType column is preferred and BuyFrom is the fallback, whichever one the
                ' returned table actually contains. If the query returns no row or has neither
                ' column, OrderType keeps whatever value it held before Load.
                If mydt.Columns.Contains(clsScriptGenerator.TouristAffairs.OrderType.ToString) Then
                    OrderType = mydt.Rows(0)(clsScriptGenerator.TouristAffairs.OrderType.ToString)
                ElseIf mydt.Columns.Contains(clsScriptGenerator.TouristAffairs.BuyFrom.ToString) Then
                    OrderType = mydt.Rows(0)(clsScriptGenerator.TouristAffairs.BuyFrom.ToString)
                End If
            End If
            ' OrderType 5 or above uses the generic Msg/param layout; below 5 the columns keep
            ' their designer labels and the later order queries join OrderMain instead. For
            ' example, OrderType 7 takes this branch and OrderType 3 does not.
            If OrderType >= 5 Then
                ' Two columns, Col_Param10 and Col_Param11, receive the same header text. They
                ' stay distinct through their bindings to Param6 and Param7.
                DGVOrderArchive.Columns(Col_Param1.Name).HeaderText = "شماره سفارش"
                DGVOrderArchive.Columns(Col_Param2.Name).HeaderText = "مقدار خرید"
                DGVOrderArchive.Columns(Col_Param3.Name).HeaderText = "کالای خریداری شده"
                DGVOrderArchive.Columns(Col_Param4.Name).HeaderText = "شماره کالا"

                DGVOrderArchive.Columns(Col_Param6.Name).HeaderText = "بارکد کالا"
                DGVOrderArchive.Columns(Col_Param7.Name).HeaderText = "درصد"
                DGVOrderArchive.Columns(Col_Param8.Name).HeaderText = "مدت نگهداری"
                DGVOrderArchive.Columns(Col_Param9.Name).HeaderText = "فی کالا"
                DGVOrderArchive.Columns(Col_Param10.Name).HeaderText = "قیمت کالا"
                DGVOrderArchive.Columns(Col_Param11.Name).HeaderText = "قیمت کالا"
                DGVOrderArchive.Columns(Col_Param12.Name).HeaderText = "تاریخ نگهداری"
                DGVOrderArchive.Columns(Col_Param13.Name).HeaderText = "کاربر فروشنده"
                DGVOrderArchive.Columns(Col_Param20.Name).HeaderText = "المثنی"
                DGVOrderArchive.Columns(Col_Param21.Name).HeaderText = "وضعیت عیار"
                DGVOrderArchive.Columns(Col_Param22.Name).HeaderText = "عیار"
                DGVOrderArchive.Columns(Col_Param23.Name).HeaderText = "سرسید"
                DGVOrderArchive.Columns(Col_Param24.Name).HeaderText = "ریال"

                DGVOrderArchive.Columns(Col_Official.Name).HeaderText = "فاکتور رسمی"
                DGVOrderArchive.Columns(CancelCol.Name).HeaderText = "لغو شده"
                DGVOrderArchive.Columns(Col_Deliver.Name).HeaderText = "وضعیت تحویل"

                ' DataPropertyName only matters once DGVOrderArchive.DataSource is set further
                ' down. At that point each column shows the field of the bound table with this
                ' name.
                DGVOrderArchive.Columns(Col_Param1.Name).DataPropertyName = "Msg1"              'شماره سفارش
                DGVOrderArchive.Columns(Col_Param2.Name).DataPropertyName = "Msg2"              'مقدار خرید
                DGVOrderArchive.Columns(Col_Param3.Name).DataPropertyName = "Msg3"              'کالای خریداری شده
                DGVOrderArchive.Columns(Col_Param4.Name).DataPropertyName = "Msg4"              'شماره کالا
                ' Col_Param5 is bound to param1 and has no header text set here. It is switched
                ' visible at 95 and hidden again at 116, so it ends up hidden in this layout.
                DGVOrderArchive.Columns(Col_Param5.Name).DataPropertyName = "param1"

                DGVOrderArchive.Columns(Col_Param6.Name).DataPropertyName = "Msg5"              'بارکد کالا
                DGVOrderArchive.Columns(Col_Param7.Name).DataPropertyName = "param2"            'درصد
                DGVOrderArchive.Columns(Col_Param8.Name).DataPropertyName = "param3"            'مدت نگهداری
                DGVOrderArchive.Columns(Col_Param9.Name).DataPropertyName = "Param5"            'فی کالا
                DGVOrderArchive.Columns(Col_Param10.Name).DataPropertyName = "Param6"           'قیمت کالا
                DGVOrderArchive.Columns(Col_Param11.Name).DataPropertyName = "Param7"           'قیمت کالا
                DGVOrderArchive.Columns(Col_Param12.Name).DataPropertyName = "Param8"           'تاریخ نگهداری
                ' This column shows the stored seller profile id value as it comes from the table.
                ' No lookup list is attached to it here.
                DGVOrderArchive.Columns(Col_Param13.Name).DataPropertyName = "User_SellerProfileID"     'کاربر فروشنده
                DGVOrderArchive.Columns(Col_Official.Name).DataPropertyName = "OfficialFacture"         'فاکتور رسمی
                DGVOrderArchive.Columns(Col_Param20.Name).DataPropertyName = "param9"           'المثنی
                DGVOrderArchive.Columns(Col_Param21.Name).DataPropertyName = "param10"          'وضعیت عیار
                DGVOrderArchive.Columns(Col_Param22.Name).DataPropertyName = "param11"          'عیار
                DGVOrderArchive.Columns(Col_Param23.Name).DataPropertyName = "param12"          'سرسید
                DGVOrderArchive.Columns(Col_Param24.Name).DataPropertyName = "param13"          'ریال

                ' This block fixes the final visibility for the OrderType 5 or above layout. The
                ' later assignments win, so Col_Ready and Col_Param5 end hidden while the tax,
                ' saloon and courier cost columns are shown.
                DGVOrderArchive.Columns(Col_Param1.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param2.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param3.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param4.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param5.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param6.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param7.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param8.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param9.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param10.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param11.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param12.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param13.Name).Visible = True
                DGVOrderArchive.Columns(Col_Deliver.Name).Visible = True
                DGVOrderArchive.Columns(Col_Official.Name).Visible = True
                DGVOrderArchive.Columns(CancelCol.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param20.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param21.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param22.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param23.Name).Visible = True
                DGVOrderArchive.Columns(Col_Param24.Name).Visible = True
                DGVOrderArchive.Columns(TaxCol.Name).Visible = True
                DGVOrderArchive.Columns(Col_SaloonID.Name).Visible = True
                DGVOrderArchive.Columns(CourierCostCol.Name).Visible = True
                DGVOrderArchive.Columns(Col_Ready.Name).Visible = False
                DGVOrderArchive.Columns(Col_Param5.Name).Visible = False
            End If
        ElseIf theFacture_Type = Facture_Type.Purchase Then
            ' Purchases read their detail rows through table_readOldApps rather than table_read.
            ' They filter SellTable on ReceiptZoneID, and only Label1's caption changes in this
            ' branch.
            MyStr = "SELECT * FROM " & clsScriptGenerator.UserTables.T_SellTable.ToString & " where " & clsScriptGenerator.SellTable.ReceiptZoneID.ToString & "=" & OrderID.ToString & ";"
            mydt = table_readOldApps(MyStr)
            Label1.Text = "شماره برگه"
        ElseIf theFacture_Type = Facture_Type.Waste Then
            ' Waste records use the same ReceiptZoneID filter on WasteTable and leave the column
            ' layout as set above.
            mydt = table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_WasteTable.ToString & " where " & clsScriptGenerator.WasteTable.ReceiptZoneID.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
        ElseIf theFacture_Type = Facture_Type.Invoice Then
            ' For invoices, the delivery column is bound to the Delivery OrderID field and made
            ' visible. Then FactureTable rows with ReceiptNo equal to OrderID form the gate query.
            DGVOrderArchive.Columns(Col_Deliver.Name).DataPropertyName = clsScriptGenerator.Delivery.OrderID.ToString
            DGVOrderArchive.Columns(Col_Deliver.Name).Visible = True
            mydt = table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_FactureTable.ToString & " where " & clsScriptGenerator.FactureTable.ReceiptNo.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
        ElseIf theFacture_Type = Facture_Type.OfficialInvoice Then

            ' The official invoice layout relabels the first eight param columns and binds them to
            ' OfficialFacture fields. Col_Official and TaxCol are rebound as well, and the saloon
            ' and courier cost columns are hidden.
            DGVOrderArchive.Columns(Col_Param1.Name).HeaderText = "وزن خرید"
            DGVOrderArchive.Columns(Col_Param2.Name).HeaderText = "کالای خریداری شده"
            DGVOrderArchive.Columns(Col_Param3.Name).HeaderText = "مقدار خرید"
            DGVOrderArchive.Columns(Col_Param4.Name).HeaderText = "شماره کالا"

            DGVOrderArchive.Columns(Col_Param5.Name).HeaderText = "شماره کالا"
            DGVOrderArchive.Columns(Col_Param6.Name).HeaderText = "قیمت کالا"
            DGVOrderArchive.Columns(Col_Param7.Name).HeaderText = "ناخالصی"
            DGVOrderArchive.Columns(Col_Param8.Name).HeaderText = "عیار خالص"

            DGVOrderArchive.Columns(Col_Official.Name).HeaderText = "ناخالصی"
            DGVOrderArchive.Columns(CancelCol.Name).HeaderText = "لغو شده"

            DGVOrderArchive.Columns(Col_Param1.Name).DataPropertyName = clsScriptGenerator.OfficialFacture.Weight.ToString
            DGVOrderArchive.Columns(Col_Param2.Name).DataPropertyName = clsScriptGenerator.OfficialFacture.ProductName.ToString
            DGVOrderArchive.Columns(Col_Param3.Name).DataPropertyName = clsScriptGenerator.OfficialFacture.Quantity.ToString
            DGVOrderArchive.Columns(Col_Param4.Name).DataPropertyName = clsScriptGenerator.OfficialFacture.CodeNumber.ToString

            ' Col_Param5 and Col_Param6 keep literal field names, Msg4 and param1, instead of
            ' OfficialFacture member names. The header query used for this type selects neither,
            ' so they fill only if the detail table bound later carries those columns.
            DGVOrderArchive.Columns(Col_Param5.Name).DataPropertyName = "Msg4"
            DGVOrderArchive.Columns(Col_Param6.Name).DataPropertyName = "param1"
            DGVOrderArchive.Columns(Col_Param7.Name).DataPropertyName = clsScriptGenerator.OfficialFacture.MonthCount.ToString
            DGVOrderArchive.Columns(Col_Param8.Name).DataPropertyName = clsScriptGenerator.OfficialFacture.Deliver.ToString

            DGVOrderArchive.Columns(Col_Official.Name).DataPropertyName = clsScriptGenerator.OfficialFacture.Consignee.ToString
            DGVOrderArchive.Columns(TaxCol.Name).DataPropertyName = clsScriptGenerator.OfficialFacture.TaxCost.ToString
            DGVOrderArchive.Columns(Col_Param1.Name).Visible = True
            DGVOrderArchive.Columns(Col_Param2.Name).Visible = True
            DGVOrderArchive.Columns(Col_Param3.Name).Visible = True
            DGVOrderArchive.Columns(Col_Param4.Name).Visible = True
            DGVOrderArchive.Columns(Col_Param5.Name).Visible = True
            DGVOrderArchive.Columns(Col_Param6.Name).Visible = True
            DGVOrderArchive.Columns(Col_Param7.Name).Visible = True
            DGVOrderArchive.Columns(Col_Deliver.Name).Visible = True
            DGVOrderArchive.Columns(Col_Official.Name).Visible = True
            DGVOrderArchive.Columns(TaxCol.Name).Visible = True
            DGVOrderArchive.Columns(Col_SaloonID.Name).Visible = False
            DGVOrderArchive.Columns(CourierCostCol.Name).Visible = False

            ' The width is applied after the visibility changes. It only narrows Col_Param1 in
            ' this layout.
            DGVOrderArchive.Columns(Col_Param1.Name).Width = 40
            ' The Quality rows linked through Factur_ID are both the gate here and, further down,
            ' the detail rows bound to the grid.
            mydt = table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_Quality.ToString & " where " & clsScriptGenerator.Quality.Factur_ID.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
        ElseIf theFacture_Type = Facture_Type.Contract Then
            ' For contracts, the same CustomerCardContract query serves as the gate and is
            ' repeated later as the detail table.
            mydt = table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_CustomerCardContract.ToString & " where " & clsScriptGenerator.CustomerCardContract.ContractID.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
        End If
        ' Everything up to the Else runs only when the gate query returned at least one row. An
        ' empty result skips all lookups and sizing and just shows the message at the end.
        If mydt.Rows.Count > 0 Then

            ' dataIdx is a fresh form that is not shown here. It hosts myDGV, which mirrors the
            ' columns of OrdersForm.DGVOrders and is bound to the gate rows, so that grid holds
            ' them for other members of this class.
            dataIdx = New Form
            myDGV = New DataGridView
            myDGVRC = New DataGridView
            dataIdx.Controls.Add(myDGV)
            ' myDGVRC ends up referring to the grid on OrdersForm, so the loop below copies that
            ' grid's live column set.
            myDGVRC = OrdersForm.DGVOrders
            Dim myDGVRC_Idx As Integer = 0
            ' The counter equals the index of the column just added because myDGV starts with no
            ' columns. It is used to copy DataPropertyName onto that new column by position.
            For Each clmx As DataGridViewColumn In myDGVRC.Columns
                myDGV.Columns.Add(clmx.Name, clmx.HeaderText)
                myDGV.Columns(myDGVRC_Idx).DataPropertyName = clmx.DataPropertyName
                myDGVRC_Idx += 1
            Next
            myDGV.DataSource = mydt

            ' PayHA is False when the column is missing or the value is DBNull. Any value
            ' containing ":" gives True. Without ":", Split returns the whole string, so the
            ' result is True only if it contains the PayAmount member name. For example, "A:100"
            ' is True, "" is False, and text holding the PayAmount name is True.
            Dim PayHA As Boolean
            If mydt.Columns.Contains(clsScriptGenerator.OrderMain.PayType.ToString) Then
                PayHA = If(mydt.Rows(0)(clsScriptGenerator.OrderMain.PayType.ToString) Is DBNull.Value, False, If(mydt.Rows(0)(clsScriptGenerator.OrderMain.PayType.ToString).ToString.Contains(":"), True, mydt.Rows(0)(clsScriptGenerator.OrderMain.PayType.ToString).ToString.Split(":")(0).Contains(clsScriptGenerator.PayType.PayAmount.ToString)))
            Else
                PayHA = False
            End If

            If PayHA Then
                PayButt.Visible = True
                ' PayType is read as comma-separated entries of colon-separated fields. Field 0
                ' goes to PayNamex, field 1 is the amount, field 3 is compared with
                ' DefinedID_Credit, and field 5 is an optional eight-digit number. Each entry
                ' needs at least two fields for the amount test, and at least four once it passes
                ' that test. Otherwise indexing the Split result throws.
                Dim PayAll() As String = mydt.Rows(0)(clsScriptGenerator.OrderMain.PayType.ToString).ToString.Split(",")
                For k As Integer = 0 To PayAll.Length - 1
                    ' A negative amount shows an error box for that entry and adds nothing to the
                    ' text. The loop still continues with the next entry, so several boxes can
                    ' appear for one record.
                    If Convert.ToInt64(PayAll(k).Split(":")(1)) < 0 Then
                        MsgBox("لطفا نوع پرداخت را انتخاب کنید", MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
                    Else
                        ' Entries whose field 3 equals DefinedID_Credit are left out of the pay
                        ' text entirely, even though their amount passed the check above.
                        If Convert.ToInt64(PayAll(k).Split(":")(3)) = DefinedID_Credit Then Continue For
                        ' ToUInt64 is reached only after the amount was found non-negative. The
                        ' "n0" format adds group separators with no decimals, so 2500000 appears
                        ' as 2,500,000 with the current culture's separator.
                        PayTypeTxt.Text &= PayNamex(PayAll(k).Split(":")(0)) & " به مبلغ " & Convert.ToUInt64(PayAll(k).Split(":")(1)).ToString("n0") & " ریال "
                        ' Field 5 is appended only when it exists, is exactly eight characters and
                        ' passes IsNumeric. The custom format then splits the digits 4/2/2, so
                        ' 12345678 is shown as 1234/56/78.
                        If PayAll(k).Split(":").Length > 5 AndAlso PayAll(k).Split(":")(5) <> "" AndAlso PayAll(k).Split(":")(5).Length = 8 AndAlso IsNumeric(PayAll(k).Split(":")(5)) Then
                            '1402/12/29
                            PayTypeTxt.Text &= Convert.ToUInt64(PayAll(k).Split(":")(5)).ToString("####/##/##")
                        End If
                        ' Every listed entry ends with "<br>", including the last one.
                        PayTypeTxt.Text &= "<br>"
                    End If
                Next
            End If
            ' The label is built as: full name, or empty when that column is absent or null, then
            ' a fixed code caption, then the partner block. The partner block appears only when
            ' PartnerCompanyNationalCode is present and non-null. It holds the partner code, a
            ' line break, and the buyer's national code if that one is also present. Each column
            ' is checked with Contains before it is read, so missing columns just drop their part.
            CustomerFullNameTxt.Text = CStr(If(mydt.Columns.Contains(clsScriptGenerator.UserTables.T_CustomerCardMainInformation_1.ToString & "FullName") AndAlso mydt.Rows(0)(clsScriptGenerator.UserTables.T_CustomerCardMainInformation_1.ToString & "FullName") IsNot DBNull.Value, mydt.Rows(0)(clsScriptGenerator.UserTables.T_CustomerCardMainInformation_1.ToString & "FullName"), "") & " کد " & If(mydt.Columns.Contains(clsScriptGenerator.OrderMain.PartnerCompanyNationalCode.ToString) AndAlso mydt.Rows(0)(clsScriptGenerator.OrderMain.PartnerCompanyNationalCode.ToString) IsNot DBNull.Value, "شرکت همکار کد ملی " & mydt.Rows(0)(clsScriptGenerator.OrderMain.PartnerCompanyNationalCode.ToString) & vbCrLf & If(mydt.Columns.Contains(clsScriptGenerator.OrderMain.PersonalIDorKioskNationalCode.ToString) AndAlso mydt.Rows(0)(clsScriptGenerator.OrderMain.PersonalIDorKioskNationalCode.ToString) IsNot DBNull.Value, "کد ملی خریدار " & mydt.Rows(0)(clsScriptGenerator.OrderMain.PersonalIDorKioskNationalCode.ToString), ""), ""))
            ' Orders with OrderType below 5, which includes orders whose OrderType was never
            ' raised to 5, show the courier person and use a BasicData person list. Every other
            ' case uses the full Personels list.
            If theFacture_Type = SelectedOrder.Facture_Type.Order AndAlso OrderType < 5 Then
                ' A null PersonalIDorKioskID becomes 0, so the query still runs and simply finds
                ' no row unless a person with id 0 exists. When no row comes back, the courier
                ' name controls keep their designer visibility.
                dt = table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_Personels.ToString & " where " & clsScriptGenerator.Personels.PersonID.ToString & "=" & If(mydt.Rows(0)(clsScriptGenerator.OrderMain.PersonalIDorKioskID.ToString) Is DBNull.Value, 0, mydt.Rows(0)(clsScriptGenerator.OrderMain.PersonalIDorKioskID.ToString)), True, True, True, 30, False, True)
                If dt.Rows.Count > 0 Then
                    CourierName.Visible = True : Lb_CourierName.Visible = True
                    CourierName.Text = If(dt.Rows(0)(clsScriptGenerator.Personels.PersonName.ToString) Is DBNull.Value, "", dt.Rows(0)(clsScriptGenerator.Personels.PersonName.ToString))
                End If
                ' The person column's list is built from BasicData children of parents 1, 3, 2 and
                ' 4, merged into one table in that order.
                dt = table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_BasicData.ToString & " where " & clsScriptGenerator.BasicData.ParentID.ToString & "='" & 1 & "';", True, True, True, 30, False, True)
                dt.Merge(table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_BasicData.ToString & " where " & clsScriptGenerator.BasicData.ParentID.ToString & "='" & 3 & "';", True, True, True, 30, False, True))
                dt.Merge(table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_BasicData.ToString & " where " & clsScriptGenerator.BasicData.ParentID.ToString & "='" & 2 & "';", True, True, True, 30, False, True))
                dt.Merge(table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_BasicData.ToString & " where " & clsScriptGenerator.BasicData.ParentID.ToString & "='" & 4 & "';", True, True, True, 30, False, True))
                ' Nine DefinedName_All rows with ids 0 through 8 are appended. Any of those small
                ' ids in the grid then resolve to a display text instead of raising a combo
                ' DataError.
                For k As Integer = 0 To 8
                    Dim drAll As DataRow = dt.NewRow
                    drAll(clsScriptGenerator.BasicData.Title.ToString) = DefinedName_All
                    drAll(clsScriptGenerator.BasicData.ID.ToString) = k
                    dt.Rows.Add(drAll)
                Next
            Else
                ' This list takes rows from Personels but fills them through the BasicData Title
                ' and ID member names. The Personels table therefore has to expose columns with
                ' those names, or the assignments throw and the column binding below cannot find
                ' its display and value members.
                dt = table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_Personels.ToString & " ;", True, True, True, 30, False, True)
                Dim drAll As DataRow = dt.NewRow
                drAll(clsScriptGenerator.BasicData.Title.ToString) = DefinedName_All
                drAll(clsScriptGenerator.BasicData.ID.ToString) = 0
                dt.Rows.Add(drAll)
            End If
            ' The person column's value member is the ID column, so grid values are matched
            ' against the ids gathered above.
            PersonalID_KioskIDCol.DataSource = dt
            PersonalID_KioskIDCol.DisplayMember = clsScriptGenerator.BasicData.Title.ToString
            PersonalID_KioskIDCol.ValueMember = clsScriptGenerator.BasicData.ID.ToString

            ' Order type titles come from BasicData children of parent 104, with an id 0 row for
            ' DefinedName_All added the same way as the other lists.
            dt = table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_BasicData.ToString & " where " & clsScriptGenerator.BasicData.ParentID.ToString & "='" & 104 & "';", True, True, True, 30, False, True)
            Dim dr1 As DataRow = dt.NewRow
            dr1(clsScriptGenerator.BasicData.Title.ToString) = DefinedName_All
            dr1(clsScriptGenerator.BasicData.ID.ToString) = 0
            dt.Rows.Add(dr1)
            OrderTypeIDCol.DataSource = dt
            OrderTypeIDCol.DisplayMember = clsScriptGenerator.BasicData.Title.ToString
            OrderTypeIDCol.ValueMember = clsScriptGenerator.BasicData.ID.ToString

            ' The header query depends on the record kind. Each variant left-joins BasicData
            ' aliases so stored ids come back with their titles. Only the order query for
            ' OrderType below 5 also selects CourierName. Invoices have no branch here, so for
            ' them mydt still holds the FactureTable rows from the gate query.
            If theFacture_Type = Facture_Type.Order AndAlso OrderType < 5 Then
                mydt = table_read("SELECT " & clsScriptGenerator.Param8.ToString & "," & clsScriptGenerator.OrderMain.ReceiptCreationDate.ToString & "," & clsScriptGenerator.UserTables.T_BasicData.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.UserTables.T_BasicData_1.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.UserTables.T_BasicData_2.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.PayID.ToString & "," & clsScriptGenerator.OrderMain.StartDate.ToString & "," & clsScriptGenerator.OrderMain.Currency_9.ToString & "," & clsScriptGenerator.OrderMain.Date_8.ToString & "," & clsScriptGenerator.OrderMain.Comment.ToString & "," & clsScriptGenerator.OrderMain.TotalPrice.ToString & "," & clsScriptGenerator.OrderMain.TotalPriceCash.ToString & "," & clsScriptGenerator.OrderMain.TotalPriceCredit.ToString & "," & clsScriptGenerator.OrderMain.TaxCost.ToString & "," & clsScriptGenerator.OrderMain.OrderTypeID.ToString & "," & clsScriptGenerator.OrderMain.Param19.ToString & "," & clsScriptGenerator.OrderMain.Profit.ToString & "," & clsScriptGenerator.OrderMain.CourierName.ToString & " FROM " & clsScriptGenerator.UserTables.T_OrderMain.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData2.ToString & " on " & clsScriptGenerator.UserTables.T_BasicData2.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & "=" & clsScriptGenerator.OrderMain.CustomerReceiptStatusID.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData.ToString & " on " & clsScriptGenerator.UserTables.T_OrderMain.ToString & "." & clsScriptGenerator.OrderMain.PersonalIDorKioskID.ToString & "=" & clsScriptGenerator.UserTables.T_BasicData.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData1.ToString & " on " & clsScriptGenerator.UserTables.T_OrderMain.ToString & "." & clsScriptGenerator.OrderMain.SellFactureNoReg.ToString & "=" & clsScriptGenerator.UserTables.T_BasicData1.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & " where " & clsScriptGenerator.OrderMain.ID.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
            ElseIf theFacture_Type = Facture_Type.Order Then
                mydt = table_read("SELECT " & clsScriptGenerator.Param8.ToString & "," & clsScriptGenerator.OrderMain.ReceiptCreationDate.ToString & "," & clsScriptGenerator.UserTables.T_BasicData.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.UserTables.T_BasicData_1.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.UserTables.T_BasicData_2.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.PayID.ToString & "," & clsScriptGenerator.OrderMain.StartDate.ToString & "," & clsScriptGenerator.OrderMain.Currency_9.ToString & "," & clsScriptGenerator.OrderMain.Date_8.ToString & "," & clsScriptGenerator.OrderMain.Comment.ToString & "," & clsScriptGenerator.OrderMain.TotalPrice.ToString & "," & clsScriptGenerator.OrderMain.TotalPriceCash.ToString & "," & clsScriptGenerator.OrderMain.TotalPriceCredit.ToString & "," & clsScriptGenerator.OrderMain.TaxCost.ToString & "," & clsScriptGenerator.OrderMain.OrderTypeID.ToString & "," & clsScriptGenerator.OrderMain.Param19.ToString & "," & clsScriptGenerator.OrderMain.Profit.ToString & " FROM " & clsScriptGenerator.UserTables.T_OrderMain.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData2.ToString & " on " & clsScriptGenerator.UserTables.T_BasicData2.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & "=" & clsScriptGenerator.OrderMain.CustomerReceiptStatusID.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData.ToString & " on " & clsScriptGenerator.UserTables.T_OrderMain.ToString & "." & clsScriptGenerator.OrderMain.PersonalIDorKioskID.ToString & "=" & clsScriptGenerator.UserTables.T_BasicData.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData1.ToString & " on " & clsScriptGenerator.UserTables.T_OrderMain.ToString & "." & clsScriptGenerator.OrderMain.SellFactureNoReg.ToString & "=" & clsScriptGenerator.UserTables.T_BasicData1.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & " where " & clsScriptGenerator.OrderMain.ID.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
            ElseIf theFacture_Type = Facture_Type.Purchase Then
                ' Purchase columns that exist in several joined tables are prefixed with the
                ' SelltableMain name so the select list stays unambiguous. The filter uses
                ' ReceiptZoneID like the gate query.
                mydt = table_read("SELECT " & clsScriptGenerator.UserTables.T_SelltableMain.ToString & "." & clsScriptGenerator.SelltableMain.ReceiptType.ToString & "," & clsScriptGenerator.UserTables.T_SelltableMain.ToString & "." & clsScriptGenerator.SelltableMain.ReceiptID.ToString & "," & clsScriptGenerator.SelltableMain.ReceiptCreationDate.ToString & "," & clsScriptGenerator.UserTables.T_BasicData.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.UserTables.T_BasicData_1.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.UserTables.T_BasicData_2.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.PayID.ToString & "," & clsScriptGenerator.SelltableMain.StartDate.ToString & "," & clsScriptGenerator.SelltableMain.Currency_9.ToString & "," & clsScriptGenerator.SelltableMain.Date_8.ToString & "," & clsScriptGenerator.SelltableMain.Comment.ToString & "," & clsScriptGenerator.UserTables.T_SelltableMain.ToString & "." & clsScriptGenerator.SelltableMain.TotalPrice.ToString & "," & clsScriptGenerator.SelltableMain.TotalPriceCash.ToString & "," & clsScriptGenerator.SelltableMain.TotalPriceCredit.ToString & "," & clsScriptGenerator.UserTables.T_SelltableMain.ToString & "." & clsScriptGenerator.SelltableMain.TaxCost.ToString & "," & clsScriptGenerator.UserTables.T_SelltableMain.ToString & "." & clsScriptGenerator.SelltableMain.OrderTypeID.ToString & "," & clsScriptGenerator.SelltableMain.Param19.ToString & "," & clsScriptGenerator.SelltableMain.Profit.ToString & " FROM " & clsScriptGenerator.UserTables.T_SelltableMain.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData2.ToString & " on " & clsScriptGenerator.UserTables.T_BasicData2.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & "=" & clsScriptGenerator.UserTables.T_SelltableMain.ToString & "." & clsScriptGenerator.SelltableMain.CustomerReceiptStatusID.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData.ToString & " on " & clsScriptGenerator.UserTables.T_SelltableMain.ToString & "." & clsScriptGenerator.SelltableMain.PersonalIDorKioskID.ToString & "=" & clsScriptGenerator.UserTables.T_BasicData.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData1.ToString & " on " & clsScriptGenerator.UserTables.T_SelltableMain.ToString & "." & clsScriptGenerator.SelltableMain.PartnerCompanyTypeLevelID.ToString & "=" & clsScriptGenerator.UserTables.T_BasicData1.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & " where " & clsScriptGenerator.SelltableMain.ReceiptZoneID.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
            ElseIf theFacture_Type = Facture_Type.Waste Then
                mydt = table_read("SELECT " & clsScriptGenerator.Param8.ToString & "," & clsScriptGenerator.WasteTable.ReceiptCreationDate.ToString & "," & clsScriptGenerator.UserTables.T_BasicData.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.UserTables.T_BasicData_1.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.UserTables.T_BasicData_2.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.PayID.ToString & "," & clsScriptGenerator.WasteTable.StartDate.ToString & "," & clsScriptGenerator.WasteTable.Currency_9.ToString & "," & clsScriptGenerator.WasteTable.Date_8.ToString & "," & clsScriptGenerator.WasteTable.Comment.ToString & "," & clsScriptGenerator.WasteTable.TotalPrice.ToString & "," & clsScriptGenerator.WasteTable.TotalPriceCash.ToString & "," & clsScriptGenerator.WasteTable.TotalPriceCredit.ToString & "," & clsScriptGenerator.WasteTable.TaxCost.ToString & "," & clsScriptGenerator.WasteTable.OrderTypeID.ToString & "," & clsScriptGenerator.WasteTable.Param19.ToString & " FROM " & clsScriptGenerator.UserTables.T_WasteTable.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData2.ToString & " on " & clsScriptGenerator.UserTables.T_BasicData2.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & "=" & clsScriptGenerator.WasteTable.CustomerReceiptStatusID.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData.ToString & " on " & clsScriptGenerator.UserTables.T_WasteTable.ToString & "." & clsScriptGenerator.WasteTable.PersonalIDorKioskID.ToString & "=" & clsScriptGenerator.UserTables.T_BasicData.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData1.ToString & " on " & clsScriptGenerator.UserTables.T_WasteTable.ToString & "." & clsScriptGenerator.WasteTable.PartnerCompanyTypeLevelID.ToString & "=" & clsScriptGenerator.UserTables.T_BasicData1.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & " where " & clsScriptGenerator.WasteTable.ReceiptZoneID.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
            ElseIf theFacture_Type = Facture_Type.OfficialInvoice Then
                ' Official invoices are filtered on OfficialFacture.Param1 equal to OrderID rather
                ' than on the Factur_ID used by the gate query. They also join Delivery and four
                ' BasicData aliases for payment, person, partner and tax status.
                mydt = table_read("SELECT " & clsScriptGenerator.OfficialFacture.Deliver.ToString & "," & clsScriptGenerator.OfficialFacture.Date_10.ToString & "," & clsScriptGenerator.UserTables.T_BasicData1.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.UserTables.T_BasicData.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.UserTables.T_BasicData2.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.PayID.ToString & "," & clsScriptGenerator.OfficialFacture.Date_11.ToString & "," & clsScriptGenerator.OfficialFacture.param14.ToString & "," & clsScriptGenerator.OfficialFacture.Expire.ToString & "," & clsScriptGenerator.OfficialFacture.MalekType.ToString & "," & clsScriptGenerator.OfficialFacture.SellerNationalCode.ToString & "," & clsScriptGenerator.OfficialFacture.Param19.ToString & "," & clsScriptGenerator.OfficialFacture.Version.ToString & " FROM " & clsScriptGenerator.UserTables.T_OfficialFacture.ToString & " left join " & clsScriptGenerator.UserTables.T_Delivery.ToString & " on " & clsScriptGenerator.UserTables.T_Delivery.ToString & "." & clsScriptGenerator.Delivery.PaymentCustomerID.ToString & "=" & clsScriptGenerator.UserTables.T_OfficialFacture.ToString & "." & clsScriptGenerator.OfficialFacture.ID.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData3.ToString & " on " & clsScriptGenerator.UserTables.T_BasicData3.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & "=" & clsScriptGenerator.OfficialFacture.PaymentStatus.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData.ToString & " on " & clsScriptGenerator.UserTables.T_OfficialFacture.ToString & "." & clsScriptGenerator.OfficialFacture.PersonalIDorKioskID.ToString & "=" & clsScriptGenerator.UserTables.T_BasicData.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData1.ToString & " on " & clsScriptGenerator.UserTables.T_OfficialFacture.ToString & "." & clsScriptGenerator.OfficialFacture.PartnerCompanyTypeLevelID.ToString & "=" & clsScriptGenerator.UserTables.T_BasicData1.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData2.ToString & " on " & clsScriptGenerator.UserTables.T_BasicData2.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & "=" & clsScriptGenerator.OfficialFacture.TaxStatus.ToString & " where " & clsScriptGenerator.OfficialFacture.Param1.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
            ElseIf theFacture_Type = Facture_Type.Contract Then
                ' Contracts join BasicData aliases on receipt status, person, juridical type and
                ' bonafide requirement. They select the contract's phone fields and filter on
                ' ContractID.
                mydt = table_read("SELECT " & clsScriptGenerator.CustomerCardContract.ID.ToString & "," & clsScriptGenerator.CustomerCardContract.ReceiptCreationDate.ToString & "," & clsScriptGenerator.UserTables.T_BasicData1.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.UserTables.T_BasicData.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.UserTables.T_BasicData2.ToString & "." & clsScriptGenerator.BasicData.Title.ToString & "," & clsScriptGenerator.PayID.ToString & "," & clsScriptGenerator.CustomerCardContract.StartDate.ToString & "," & clsScriptGenerator.CustomerCardContract.param14.ToString & "," & clsScriptGenerator.CustomerCardContract.Date_10.ToString & "," & clsScriptGenerator.CustomerCardContract.Comment.ToString & "," & clsScriptGenerator.CustomerCardContract.tel1.ToString & "," & clsScriptGenerator.CustomerCardContract.tel2.ToString & "," & clsScriptGenerator.CustomerCardContract.tel3.ToString & "," & clsScriptGenerator.CustomerCardContract.tel4.ToString & "," & clsScriptGenerator.CustomerCardContract.Param19.ToString & " FROM " & clsScriptGenerator.UserTables.T_CustomerCardContract.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData3.ToString & " on " & clsScriptGenerator.UserTables.T_BasicData3.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & "=" & clsScriptGenerator.CustomerCardContract.ContractFromReceiptStatus.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData.ToString & " on " & clsScriptGenerator.UserTables.T_CustomerCardContract.ToString & "." & clsScriptGenerator.CustomerCardContract.PersonalIDorKioskIDx.ToString & "=" & clsScriptGenerator.UserTables.T_BasicData.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData1.ToString & " on " & clsScriptGenerator.UserTables.T_CustomerCardContract.ToString & "." & clsScriptGenerator.CustomerCardContract.ForWhomJuridicalType.ToString & "=" & clsScriptGenerator.UserTables.T_BasicData1.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & " left join " & clsScriptGenerator.UserTables.T_BasicData2.ToString & " on " & clsScriptGenerator.UserTables.T_BasicData2.ToString & "." & clsScriptGenerator.BasicData.ID.ToString & "=" & clsScriptGenerator.CustomerCardContract.BonafideRequired.ToString & " where " & clsScriptGenerator.CustomerCardContract.ContractID.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
            End If

            ' This header binding is short-lived: the detail table replaces it a few steps later.
            ' So only the forced change call below ever works on these header rows.
            DGVOrderArchive.DataSource = mydt

            ' blnFormLoading is True only for the duration of this one direct call with row 0,
            ' column 0. Cell edits made after Load therefore reach the handler with the flag
            ' False.
            blnFormLoading = True
            DGVOrderArchive_CellValueChanged(DGVOrderArchive, New DataGridViewCellEventArgs(0, 0))
            blnFormLoading = False
            Dim myidx As Integer
            ' The detail query also depends on the record kind. Orders with OrderType below 5 get
            ' their CourierTae rows, other orders get ExitOrderTable rows, and the remaining kinds
            ' reread their item tables.
            If theFacture_Type = Facture_Type.Order AndAlso OrderType < 5 Then
                mydt = table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_CourierTae.ToString & " where " & clsScriptGenerator.CourierTae.order_id.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)

                ' The partner lookup runs only when the fromname column exists, has a first row
                ' with a non-null name, and Data_Full has been loaded. If any of these fails,
                ' PartnerCompanyNameTxt is left unchanged.
                If mydt.Columns.Contains(clsScriptGenerator.CourierTae.fromname.ToString) AndAlso mydt.Rows.Count > 0 AndAlso mydt.Rows(0)(clsScriptGenerator.CourierTae.fromname.ToString) IsNot DBNull.Value AndAlso Data_Full IsNot Nothing Then
                    ' A clsTae entry matches when its courier_cs or courier_Name contains the
                    ' stored sender name and the stored sender phone text contains its
                    ' courier_mob. For example, name "AB" with phone "x123y" matches an entry
                    ' named "AB Co" with courier_mob "123". An entry with an empty courier_mob
                    ' passes the phone test for any phone, and a null phone reads as empty text.
                    myidx = Data_Full.ToList.FindIndex(Function(rw As clsTae) (rw.courier_cs.Contains(mydt.Rows(0)(clsScriptGenerator.CourierTae.fromname.ToString)) OrElse rw.courier_Name.Contains(mydt.Rows(0)(clsScriptGenerator.CourierTae.fromname.ToString))) AndAlso mydt.Rows(0)(clsScriptGenerator.CourierTae.fromtel.ToString).ToString.Contains(rw.courier_mob))
                    ' FindIndex returns -1 when nothing matches, and in that case the partner name
                    ' box is not touched.
                    If myidx > -1 Then
                        Me.PartnerCompanyNameTxt.Text = Data_Full(myidx).entity_full_name
                    End If
                End If
            ElseIf theFacture_Type = Facture_Type.Order Then
                mydt = table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_ExitOrderTable.ToString & " where " & clsScriptGenerator.ExitOrderTable.OrderID.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
            ElseIf theFacture_Type = Facture_Type.Purchase Then
                mydt = table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_SellTable.ToString & " where " & clsScriptGenerator.SellTable.ReceiptZoneID.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
            ElseIf theFacture_Type = Facture_Type.Waste Then
                mydt = table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_WasteTable.ToString & " where " & clsScriptGenerator.WasteTable.ReceiptZoneID.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
            ElseIf theFacture_Type = Facture_Type.Invoice Then
                ' Invoices reread their main row from FactureMain by ReceiptNo here, which is a
                ' different table from the FactureTable gate query.
                mydt = table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_FactureMain.ToString & " where " & clsScriptGenerator.FactureMain.ReceiptNo.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
            ElseIf theFacture_Type = Facture_Type.OfficialInvoice Then
                mydt = table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_Quality.ToString & " where " & clsScriptGenerator.Quality.Factur_ID.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
            ElseIf theFacture_Type = Facture_Type.Contract Then
                mydt = table_read("SELECT * FROM " & clsScriptGenerator.UserTables.T_CustomerCardContract.ToString & " where " & clsScriptGenerator.CustomerCardContract.ContractID.ToString & "=" & OrderID.ToString & ";", True, True, True, 30, False, True)
            End If

            ' The flag is cleared again before rebinding so any events raised by the new binding
            ' see it False.
            blnFormLoading = False
            ' From here on the grid shows the detail rows, and their count drives the layout
            ' decision below. For OrderType below 5 orders, these rows come from CourierTae.
            DGVOrderArchive.DataSource = mydt
            ' Row numbers are written after binding and start at 1, so three detail rows get 1, 2
            ' and 3. Clearing the flag inside the loop has no further effect, since it is already
            ' False.
            For k As Integer = 0 To DGVOrderArchive.RowCount - 1
                blnFormLoading = False
                DGVOrderArchive.Rows(k).Cells(Col_Radif.Name).Value = k + 1
            Next
            ' With zero or one detail row, the grid and address box are hidden and the form
            ' shrinks to Panel1's width. Width is set to 1500 first, but the Size assignment then
            ' overrides it, so a Panel1 width of 900 gives a 900 wide form. Panel1 is then moved
            ' to the top left corner.
            If mydt.Rows.Count < 2 Then
                DGVOrderArchive.Visible = False
                AutoSize = False
                FormBorderStyle = FormBorderStyle.Sizable
                Width = 1500
                Size = New System.Drawing.Size(Panel1.Width, Height)
                Refresh()
                Txt_Address.Visible = False
                Panel1.Location = New System.Drawing.Point(0, 0)
            End If
            ' A form wider than the primary screen is moved to (0, 50) and narrowed to the screen
            ' width minus 20. For example, a 1366 screen and a 1500 form give width 1346. Narrower
            ' forms keep their size and position.
            If Screen.PrimaryScreen.Bounds.Width < Width Then
                Location = New Point(0, 50)
                Width = Screen.PrimaryScreen.Bounds.Width - (20)
            End If
            ' DoEvents processes pending window messages so the resized layout and bound grid are
            ' painted before Load returns.
            Application.DoEvents()
        Else
            ' Reached only when the gate query returned no rows. The form then opens with its
            ' lookup lists bound, totals at DefinedZero, and no record data.
            MsgBox("اطلاعاتی برای نمایش یافت نشد", MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا")
        End If
    End Sub



End Class
End Namespace
