Imports System.Reflection

Namespace RenreNo
    ' The layout of MenuWarehousing: its controls, the tabs that hold them (each tab's controls flow in a
    ' panel), the columns of its grids with the fields they show, and the days, months and years of its
    ' date lists (Persian).
    Partial Public Class MenuWarehousing
        ''' <summary>The fields of the grids' columns that are not the column's name without Col (PriceCol_: Price).</summary>
        Private Const ColumnFields As String = "RealQuantityCol=RealQuantity,Col_ShelfCode=Col_ShelfCode,StoreIDIDCol_=StoreID,BarcodeCol_=Col_Barcode,TopicCol_=Col_Name,GoodIDCol_=Col_StuffID,MinValCol=Col_Min_Quantity,UnitIDsCol=Col_Unit,Col_Quantity_Request=Quantity,Col_PurchaseOrderID_=PurchaseOrderID,Col_FromStoreID_Request_=FromStoreID,Col_ToStoreID_Request_=ToStoreID,Col_IngredientID_Request=IngredientID,Col_Register_Request=Register,Col_ReceiveID_Request=ReceiveID,Col_toTopic=Topic"

        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            ' Each declared control, of its declared type, named after it; buttons, labels and pages show their
            ' name, and each grid column shows the field of its name before Col (PriceCol_: Price).
            For Each f As FieldInfo In GetType(MenuWarehousing).GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
                Dim through = f.GetCustomAttribute(Of Runtime.CompilerServices.AccessedThroughPropertyAttribute)()
                If through Is Nothing Then Continue For
                Dim name As String = through.PropertyName
                Dim item As Object = If(f.FieldType Is GetType(Timer), New Timer(components), Activator.CreateInstance(f.FieldType))
                Dim c = TryCast(item, Control)
                Dim column = TryCast(item, DataGridViewColumn)
                If c IsNot Nothing Then
                    c.Name = name
                    If TypeOf c Is ButtonBase OrElse TypeOf c Is Label OrElse TypeOf c Is TabPage OrElse TypeOf c Is GroupBox Then c.Text = name
                    If TypeOf c Is ButtonBase OrElse TypeOf c Is Label Then c.AutoSize = True
                    If TypeOf c Is TextBox OrElse TypeOf c Is ComboBox Then c.Width = 120
                    If TypeOf c Is ListBox Then c.Size = New Size(250, 150)
                    If TypeOf c Is DataGridView Then c.Size = New Size(950, 300)
                ElseIf column IsNot Nothing Then
                    column.Name = name
                    column.HeaderText = name
                    Dim given As String = ColumnFields.Split(","c).FirstOrDefault(Function(s) s.StartsWith(name & "="))
                    column.DataPropertyName = If(given IsNot Nothing, given.Substring(name.Length + 1), System.Text.RegularExpressions.Regex.Replace(name, "^Col_|_Col$|Col_?\d?$|_SN$", ""))
                    ' A button that only acts shows its name; those of ids (users, bespoke items) hold the ids they pick.
                    If TypeOf column Is DataGridViewButtonColumn Then CType(column, DataGridViewButtonColumn).UseColumnTextForButtonValue = Not name.Contains("IDs") : CType(column, DataGridViewButtonColumn).Text = name
                End If
                GetType(MenuWarehousing).GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).SetValue(Me, item)
            Next
            ' Building DGV_SN removes its rows: no prompt while it is built.
            UpdatingSNS = True
            DGVStoreGood.Columns.AddRange({ActiveCol1, IngredientStoreIDCol1, RepairCol, ShowCol, StoreIDCol, StoreIDCol1, StoreTopicCol, TopicCol, TopicCol1, UserIDsCol, toUserIDsCol})
            DGVStoreIngredient.Columns.AddRange({ActiveCol3, Col_Inventory, Col_LayoutIndex, RepairCol3, StoreIDCol3, StoreTypeIDCol, TopicCol3, UserIDsCol3, toUserIDsCol3})
            DGV_Inventory.Columns.AddRange({BarImageCol_, BarcodeCol_, Col_Delivery, Col_NominalPrice, Col_OrderPoint, Col_SN_Inventory, Col_ShelfCode, DesCol_, DescriptionCol_, ExpDatesCol, GoodIDCol_, InventoryCol, MinValCol, PriceCol_, QuantityCol_, RealQuantityCol, StoreIDCol_, StoreIDIDCol_, TopicCol_, UnitIDsCol})
            DGVPurchase.Columns.AddRange({BarcodeCol2, Col_Param2, Col_Topic_Request, DataGridViewButtonColumn2, DataGridViewCheckBoxColumn2, IngredientIDCol2, PriceCol2, QuantityCol2, UnitIDCol2})
            DGVFacture_.Columns.AddRange({BuyerCodeCol_, Col_Address, Col_ConsumerCode, Col_ConsumerName, Col_CustomerName, Col_DeliveryDate, Col_Des_Facture, Col_EstablishmentDate, Col_EstablishmentDatePredection, Col_InvoiceNumber, Col_POS, Col_PSP, Col_Param1, Col_Reserved, Col_Status, Col_Status_Facture, Col_SupportDes, Col_SupportStatus, ConvertCol, CostCenterCol_, CostCol, CourierCostCol_, CustomerNameCol, DataGridViewCheckBoxColumn3, DeliveryDateCol_Facture, DiscountCol_, DiscountPersCol_, DocCol, DocRegCol, EditCol_, FactureDateCol_, FactureIDCol_, FactureID_Col, FactureNumberCol_, FactureNumberInMonthCol, FactureNumberInYearCol, FactureTimeCol_, LedgerIDCol_, MarketerCodeCol_, MarketerShareCol_, OverHeadCol, PayBillCol_, PayBillTypeIDCol_, PayCostCol_, PaymentsCol_, PersonalIDCol_Factore, RecordTimeCol, TTaxCol_, TaxCol_, TaxesCol_, WagesCol})
            DGVRecieveGood.Columns.AddRange({Col_ChildSNs, Col_Des, Col_Guarantee, Col_LastID, Col_LastStoreID, Col_LastUpdate, Col_Priority_, Col_Return, Col_SelectedBespokenIDs, Col_SendPredictionDate, Col_StatusID, Col_TypeID, Col_UserID, DataGridViewTextBoxColumn1, DataGridViewTextBoxColumn15, DataGridViewTextBoxColumn16, DataGridViewTextBoxColumn17, DataGridViewTextBoxColumn18, DataGridViewTextBoxColumn19, DataGridViewTextBoxColumn20, DataGridViewTextBoxColumn4, DataGridViewTextBoxColumn5, DateCol, DelCol, DesCol, FromStoreIDCol, IDCol, IngredientIDCol, NewPriceCol, PersonalIDCol, PriceCol, QuantityCol, RadifCol, SNCol, StoreCol, StoreTopic_Col, TPriceCol_, TimeCol, ToStoreIDCol, fromStoreTopic_Col, toStoreTopic_Col})
            DGVPurchaseOrder.Columns.AddRange({Col_DueDate_Request, Col_FullName_Request, Col_PurchaseOrderID, Col_Radif, Col_RecorderID_Request, Col_fromStoreID_Request, Col_toStoreID, Date_Col, Time_Col})
            DGV_PurchaseOrder.Columns.AddRange({Col_FromStoreID_Request_, Col_IngredientID_Request, Col_PurchaseOrderID_, Col_Quantity_Request, Col_ReceiveID_Request, Col_Register_Request, Col_ToStoreID_Request_, Col_Transfer, Col_toTopic})
            DGV_SN.Columns.AddRange({SNCol_SN, StuffID_SN})
            UpdatingSNS = False
            TabRecieveGood.Controls.Add(New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True})
            TabRecieveGood.Controls(0).Controls.AddRange({Add_Butt, AddedQuantityTxt, BarcodeText, BarcodeText1, Butt_Export_Excel_Recieve, CBDetailAccountFacture_, CBSN, CBSerialize, CBSpecificStuff, CBStore, CBStoreReport, CBStoreTo, CBStuffID_AddPage, CB_Customer, CB_Enter, CB_Exit, CB_Repairable, CB_Status, CB_Teammate, CB_WithoutSN, CL_Status, DAYCOMBOF, DAYCOMBOS, DGVRecieveGood, GoodGroup, GoodNameTxt, MONTHCOMBOF, MONTHCOMBOS, NowDayRButt, NowMonthRButt, NumBack, NumButt0, NumButt00, NumButt000, NumButt1, NumButt2, NumButt3, NumButt4, NumButt5, NumButt6, NumButt7, NumButt8, NumButt9, Panel2, PriceTxt, Print1, QuantityTxt, RBGood, RBIngredient, RB_Return, RB_Transfer, Save, Search, SerialTxt, SpecificGood, UnitLb, UnitLb1, YEARCOMBOF, YEARCOMBOS})
            TabReport.Controls.Add(New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True})
            TabReport.Controls(0).Controls.AddRange({Butt_Excel_Facture, Butt_SetInitialValue, CBDetailAccountFacture, CBFactoreType, CBRegistered, CBToday, CB_Status_Facture, CB_Status_Facture_, CL_Status_Facture, DAYCOMBOF_, DAYCOMBOS_, DGVFacture_, FactureNumberTxt, Lb_Status, MONTHCOMBOF_, MONTHCOMBOS_, NowDayRButt_, NowMonthRButt_, RBFacture, SearchFactureButt, YEARCOMBOF_, YEARCOMBOS_})
            TabStore.Controls.Add(New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True})
            TabStore.Controls(0).Controls.AddRange({Butt_ColumnSelect, Butt_Export_Excel, Butt_ImportInventory, Butt_Reg_Zero, Butt_Search_Inventory, CBSpecificStuffInventory, CBStoreInventory, CB_Active, CB_Aggregate, CB_Predict, CB_SN_Inventory, CB_SNable, CB_Unzero, DGVInventory, DGV_Inventory, DGV_SN, GroupBox1, Lab1, Lab2, Lab3, Lab4, Lab5, Label1, Label10, Label11, Label12, Label13, Label14, Label15, Label16, Label17, Label18, Label19, Label2, Label20, Label21, Label22, Label23, Label24, Label25, Label26, Label27, Label28, Label29, Label3, Label30, Label31, Label4, Label5, Label6, Label7, Label8, Label9, Panel1, Panel3, Panel4, Panel5, Panel6, PrintButt, RBGood2, RBIngredient2, RadioAlarmVal, RadioGoods, RadioMinVal, ResetStore, SaveStoreButt, SearchTxtIngredient, TextBox1, TextBox2, TextBox3, TextBox4, TextBox5})
            TabPurchase.Controls.Add(New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True})
            TabPurchase.Controls(0).Controls.AddRange({Butt_Export_Excel_Purchase, Butt_Reset_Request, CBDayF, CBDayI, CBMonthF, CBMonthI, CBYearF, CBYearI, CB_NotRegister, CB_Register, CB_fromStore_Request, CB_toStore_Request, DGVPurchase, DGVPurchaseOrder, DGV_PurchaseOrder, GBPurchase, PrintPurchase, RBDaily, RBMonthly, SavePurchase, SearchPurchase, SearchTxtIngredient_Purchase})
            TabStores.Controls.Add(New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True})
            TabStores.Controls(0).Controls.AddRange({DGVStoreGood, DGVStoreIngredient, RBGood1, RBIngredient1, SaveStoreGood, SaveStoreIngredient})
            TabControl1.TabPages.AddRange({TabRecieveGood, TabReport, TabStore, TabPurchase, TabStores})
            TabControl1.Location = New Point(0, 40)
            TabControl1.Size = New Size(1000, 600)
            Controls.AddRange({TabControl1, LB_Search, Exit_But})
            LB_Search.Visible = False
            TabControl1.DrawMode = TabDrawMode.OwnerDrawFixed
            CopiedComboBox = New ComboBox
            ' The stock list and the request lines are filled by the code (the stock list's
            ' DataBindingComplete reads every row's barcode): no blank row for typing.
            DGV_PurchaseOrder.AllowUserToAddRows = False
            DGV_Inventory.AllowUserToAddRows = False
            For Each box As ComboBox In {YEARCOMBOS, YEARCOMBOF, YEARCOMBOS_, YEARCOMBOF_, CBYearI, CBYearF}
                box.Items.AddRange(Enumerable.Range(1390, 31).Select(Function(y) CObj(y.ToString())).ToArray())
            Next
            For Each box As ComboBox In {MONTHCOMBOS, MONTHCOMBOF, MONTHCOMBOS_, MONTHCOMBOF_, CBMonthI, CBMonthF}
                box.Items.AddRange(Enumerable.Range(1, 12).Select(Function(m) CObj(m.ToString("00"))).ToArray())
            Next
            For Each box As ComboBox In {DAYCOMBOS, DAYCOMBOF, DAYCOMBOS_, DAYCOMBOF_, CBDayI, CBDayF}
                box.Items.AddRange(Enumerable.Range(1, 31).Select(Function(d) CObj(d.ToString("00"))).ToArray())
            Next
            Name = "MenuWarehousing"
            Text = "MenuWarehousing"
            ClientSize = New Size(1010, 650)
        End Sub
    End Class
End Namespace
