' Prepares the accounting form before it is shown by filling many combo boxes, grid combo columns
' and lookup tables from database queries and in-memory collections. It also derives the fiscal
' period selections from SelectedDate, Initial_YearMonth and Final_YearMonth. Most lookups are
' loaded only when the user has accounting access and ReadCoding succeeds; the rest are loaded for
' every user. It ends by setting the default month filter, running the coding search and stacking
' the visible side buttons, then opens the page of the first visible button.
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits Form

#Region "Setting_On_ShowPage"
    ''' <summary>
    ''' Order matters: period fields are set before the combos that read them, and IsFormReady is
    ''' raised only after the bindings exist. Event handlers are then invoked directly so the first
    ''' view is populated.
    ''' </summary>
    Private Sub Setting_On_ShowPage()
        LB_Search.DisplayMember = Col_Name.Name
        LB_Search.ValueMember = Col_ID.Name
        ' ComboIndex is reset before Set_Comboes_Value runs, and PreviousComboIndex then copies
        ' whatever value that call leaves behind.
        ComboIndex = -1
        Set_Comboes_Value()
        ' Selects the last day entry for the end date and day "1" for the start date.
        CB_Day_Inventory.SelectedItem = CB_Day_Inventory.Items(CB_Day_Inventory.Items.Count - 1)
        CB_Day_Inventory_I.SelectedItem = "1"
        PreviousComboIndex = ComboIndex
        DGV_MainInventory.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
        DGV_Inventory.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
        DGV_Stuff.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
        DGV_Report.CellBorderStyle = DataGridViewCellBorderStyle.SingleVertical
        ' The report grid takes the stuff grid's width and location so the two occupy the same
        ' spot on the form.
        DGV_Report.Width = DGV_Stuff.Width
        DGV_Report.Location = DGV_Stuff.Location
        Dim dtPers As New DataTable
        Dim dcPer1 As DataColumn = dtPers.Columns.Add(Col_Name.Name)
        dtPers.Columns.Add(Col_ID.Name)
        Dim FindedRows() As AccountChargeItem = Nothing
        Dim inW As Integer = 0, nwRow As DataRow
        ' Builds a twelve-row month table: MonthNames(0..11) become the display text and IDs 1..12
        ' are the values, so a month number selects its row directly.
        While inW < 12
            nwRow = dtPers.NewRow
            nwRow(Col_Name.Name) = MonthNames(inW)
            nwRow(Col_ID.Name) = inW + 1
            dtPers.Rows.Add(nwRow)
            inW += 1
        End While
        CB_FiscalYear.DisplayMember = Col_Name.Name
        CB_FiscalYear.ValueMember = Col_ID.Name
        CB_FiscalYear.DataSource = dtPers
        ' Runs before Initial_YearMonth and Final_YearMonth are read below.
        Set_Fiscial_Year(SelectedDate)
        ' Year-month values are packed as year*100+month, so Mod 100 gives the month ID; a value
        ' ending in 07 selects the row with ID 7.
        CB_FiscalYear.SelectedValue = Initial_YearMonth Mod 100
        ' When SelectedDate's last four digits are 1229, it is rebuilt from Final_YearMonth with
        ' day 31 for months 1–6, 30 for months 7–11 and 29 for month 12; e.g. Final_YearMonth
        ' 120707 has month 7, giving 12070730.
        If SelectedDate Mod 10000 = 1229 Then SelectedDate = (Final_YearMonth * 100) + (If(Final_YearMonth Mod 100 < 12, If(Final_YearMonth Mod 100 < 7, 31, 30), 29))
        ' \ 100 keeps the year and Mod 100 keeps the month; 123407 gives year "1234" and month 7,
        ' shown through TwoDigitFormat.
        CB_Month_Inventory_I.SelectedItem = (Initial_YearMonth Mod 100).ToString(TwoDigitFormat)
        CB_Month_Inventory.SelectedItem = (Final_YearMonth Mod 100).ToString(TwoDigitFormat)
        CB_Year_Inventory_I.SelectedItem = (Initial_YearMonth \ 100).ToString
        CB_Year_Inventory.SelectedItem = (Final_YearMonth \ 100).ToString
        ' FiscalYear is compared as year-month after \ 100. Because \ binds tighter than Mod,
        ' FiscalYear \ 100 Mod 100 is its month and FiscalYear Mod 100 is its day.
        If Final_YearMonth > FiscalYear \ 100 Then
            CB_Month_Inventory.SelectedItem = (FiscalYear \ 100 Mod 100).ToString(TwoDigitFormat)
            CB_Day_Inventory.SelectedItem = (FiscalYear Mod 100).ToString(TwoDigitFormat)
        End If
        ' SelectedDate \ 10000 drops month and day, so 12340715 selects year "1234" in both year
        ' combos.
        YEARCOMBOS.SelectedItem = (SelectedDate \ 10000).ToString
        YEARCOMBOF.SelectedItem = (SelectedDate \ 10000).ToString
        Load_Ledger_Kinds()
        Load_Ledger_Accounts()
        ' Both access checks are evaluated because the operator is Or, and either one passing is
        ' enough. Everything up to the matching End If is skipped unless ReadCoding also returns
        ' True.
        If (Check_Access(AccountingFormKey) Or Check_Access("F100")) AndAlso ReadCoding() = True Then
            Update_My_Project(Coding_Update_Query, False, True, True, 30UI, False, True)
            ReadDetailAccount()
            ReadBank()
            ReadAccount()
            ReadPrimaryCoding()
            ReadPrimaryCodingDetail()
            Dim nn As Integer = 0
            ' Maps paper kinds 2, 1, 22, 21 and 23 to the order, purchase, returned-order,
            ' returned-purchase and cost IDs. If several entries share a kind, the last one in
            ' TBFactorType wins.
            While nn <= TBFactorType.Length - 1
                If TBFactorType(nn).PapperKindID = 2 Then
                    LID_Order = TBFactorType(nn).ID
                ElseIf TBFactorType(nn).PapperKindID = 1 Then
                    LID_Purchase = TBFactorType(nn).ID
                ElseIf TBFactorType(nn).PapperKindID = 22 Then
                    LID_R_Order = TBFactorType(nn).ID
                ElseIf TBFactorType(nn).PapperKindID = 21 Then
                    LID_R_Purchase = TBFactorType(nn).ID
                ElseIf TBFactorType(nn).PapperKindID = 23 Then
                    LID_Cost = TBFactorType(nn).ID
                End If
                nn += 1
            End While
            NowMonthRButt.Checked = True
            ' A "-" row whose recorder ID is DBNull is appended so grid cells holding no recorder
            ' still match an item. Col_RecorderID_ uses full code as its value, while the other
            ' two recorder columns use the recorder ID.
            dtPers = Update_My_Project(Recorder_Query, True, False, False, 30UI, False, True)
            Dim dr As DataRow = dtPers.NewRow
            dr(Coldescription.Name) = "-"
            dr(Col_RecorderID_.Name) = DBNull.Value
            dtPers.Rows.Add(dr)
            RecorderIDColTreasury.DataSource = dtPers
            RecorderIDColTreasury.DisplayMember = Coldescription.Name
            RecorderIDColTreasury.ValueMember = Col_RecorderID_.Name
            Col_RecorderID_.DataSource = dtPers
            Col_RecorderID_.DisplayMember = Coldescription.Name
            Col_RecorderID_.ValueMember = ColFullCode.Name
            RecorderIDCol_Doc.DataSource = dtPers
            RecorderIDCol_Doc.DisplayMember = Coldescription.Name
            RecorderIDCol_Doc.ValueMember = Col_RecorderID_.Name
            ' Loads detail accounts of paper kinds 2001, 2002, 3003 and 4004, plus those whose
            ' kind appears in the Customers, Companies or Staff lists.
            dtPers = Update_My_Project("Select ID, Name, FullCode from DetailAccount where (PapperKindID = 2001 or PapperKindID = 2002 or PapperKindID = 3003 or PapperKindID = 4004 or PapperKindID in (" & Customers & "," & Companies & "," & Staff & "))", True, False, False, 30UI, False, True)
            CBDetailAccountFacture_Treasury.DisplayMember = Col_Name.Name
            CBDetailAccountFacture_Treasury.ValueMember = Col_ID.Name
            ' The sort is applied to DefaultView before binding, which is what the combo displays,
            ' so items appear in full-code order.
            dtPers.DefaultView.Sort = ColFullCode.Name
            CBDetailAccountFacture_Treasury.DataSource = dtPers
            CBDetailAccountFacture_Treasury.SelectedValue = DBNull.Value
            '----------------------------
            dtPers = Update_My_Project("Select ID, Name, PapperKindID from DetailAccount where InterKindID = " & InterKind1 & " or InterKindID = " & InterKind2 & " or InterKindID = " & InterKind3 & " or InterKindID = " & InterKind4 & " or InterKindID = " & InterKind5 & " or InterKindID = " & InterKind6 & " or (InterKindID = 10030001 and Name <> N'شکسته' and Name <> N'پاداش') or InterKindID = " & InterKind8 & " or InterKindID = " & InterKind9, True, False, False, 30UI, False, True)
            dtPers.Merge(Update_My_Project("Select ID, Name, PapperKindID from DetailAccount where InterKindID = " & InterKind10 & " or InterKindID = " & InterKind11, True, False, False, 30UI, False, True))
            dtPers.Merge(Update_My_Project("Select ID, Name, PapperKindID from DetailAccount where InterKindID = " & InterKind12, True, False, False, 30UI, False, True))
            CBRecorder.DisplayMember = Col_Name.Name
            CBRecorder.ValueMember = Col_ID.Name
            CBRecorder.DataSource = dtPers
            ' When the facture-type table exists but has no row for the normal facture ID, the
            ' recorder is fixed to PapperKindID*10+1 (kind 3 gives 31) and locked. Otherwise the
            ' selection is cleared.
            If DT_FactureTypes IsNot Nothing AndAlso DT_FactureTypes.Select("ID = " & StuffFactorrepNormal.ID).Length = 0 Then
                CBRecorder.SelectedValue = StuffFactorrepNormal.PapperKindID * 10 + 1
                CBRecorder.Enabled = False
            Else
                CBRecorder.SelectedValue = DBNull.Value
            End If
            ' The predicate is true when InterKindID equals any of twelve salary, prize or damage
            ' interaction kinds, and false otherwise.
            Dim xSearch As Predicate(Of AccountChargeItem) = Function(sItem As AccountChargeItem) As Boolean
                                                                 Return If(sItem.InterKindID = PaySalaryInteracKind, True, If(sItem.InterKindID = PaySalaryDetailInteracKind, True, If(sItem.InterKindID = PaySalaryMarketingInteracKind, True, If(sItem.InterKindID = PaySalarySellingInteracKind, True, If(sItem.InterKindID = PaySalaryDetailMarketingInteracKind, True, If(sItem.InterKindID = PaySalaryDetailSellingInteracKind, True, If(sItem.InterKindID = PrizeInteracKind, True, If(sItem.InterKindID = PaySalaryDamageInteracKind, True, If(sItem.InterKindID = PaySalaryDetaildamageInteracKind, True, If(sItem.InterKindID = PaySalaryDetailPrizeInteracKind, True, If(sItem.InterKindID = PaySalaryDetailDamage_MarketingInteracKind, True, If(sItem.InterKindID = PaySalaryDetailPrize_MarketingInteracKind, True, False))))))))))))
                                                             End Function
            FindedRows = StuffAccountChargeBank.ToList.FindAll(xSearch).ToArray
            IsClosedTreasury = False
            DT_TreasuryStatus = Update_My_Project("Select ID, Name from TreasuryStatus", True, False, False, 30UI, False, True)
            ' The combo gets its own DataView over DT_TreasuryStatus, while the grid column below
            ' binds to the table itself.
            Dim view As New DataView(DT_TreasuryStatus)
            CB_TreasuryStatus.DataSource = view
            CB_TreasuryStatus.ValueMember = Col_StatusID.Name
            CB_TreasuryStatus.DisplayMember = Col_Status.Name
            CB_TreasuryStatus.SelectedValue = DBNull.Value
            ' The display member is set only when the treasury grid has a column with that name,
            ' which avoids a null reference on grids built without it.
            If DGV_Treasury.Columns(TreasuryStatusIDCol.Name) IsNot Nothing Then CType(DGV_Treasury.Columns(DGV_Treasury.Columns(TreasuryStatusIDCol.Name).Index), DataGridViewComboBoxColumn).DisplayMember = Col_Status.Name
            '--------------------------------------------------------------------------------------------------------
            DT_Accounts = Update_My_Project("Select ID, Notation, Name from DetailAccount where InterFaceID = " & IfThereIsFaceID & " and InterKindID = " & BankAccountInterKind & " and IsFactorAccount = 0", True, False, False, 30UI, False, True)
            CB_Account.DataSource = DT_Accounts
            CB_Account.ValueMember = Col_AccountID.Name
            CB_Account.DisplayMember = Col_Name.Name
            CB_Account.SelectedValue = DBNull.Value
            '----
            BankIDColTraesury.DataSource = DTBank
            BankIDColTraesury.ValueMember = ColBankName.Name
            BankIDColTraesury.DisplayMember = Col_Name.Name
            '
            AccountIDCol.DataSource = DT_Accounts
            AccountIDCol.ValueMember = Col_AccountID.Name
            AccountIDCol.DisplayMember = Col_Name.Name
            AccountIDCol_.DataSource = DT_Accounts
            AccountIDCol_.ValueMember = Col_AccountID.Name
            AccountIDCol_.DisplayMember = Col_Name.Name
            '
            TreasuryStatusIDCol.DataSource = DT_TreasuryStatus
            TreasuryStatusIDCol.ValueMember = Col_StatusID.Name
            TreasuryStatusIDCol.DisplayMember = Col_Status.Name
            '
            dtPers = Update_My_Project("Select ID, Name from TreasuryTypes", True, False, False, 30UI, False, True)
            Col_TreasuryTypeID.DataSource = dtPers
            Col_TreasuryTypeID.ValueMember = Col_AccountID.Name
            Col_TreasuryTypeID.DisplayMember = Col_Name.Name
            '
            dtPers = Update_My_Project("Select ID, Name from SaleSaloons", True, False, False, 30UI, False, True)
            Col_SaloonID.DataSource = dtPers
            Col_SaloonID.DisplayMember = Col_Name.Name
            Col_SaloonID.ValueMember = Col_Serial.Name
            Col_SupportStatus.DataSource = dtPers
            Col_SupportStatus.DisplayMember = Col_Name.Name
            Col_SupportStatus.ValueMember = ColID.Name
            ' A separate BindingContext gives CB_Status its own position in the saloon table. It
            ' is bound to the same table as the two grid columns above.
            CB_Status.BindingContext = New BindingContext
            CB_Status.DataSource = dtPers
            CB_Status.DisplayMember = Col_Name.Name
            CB_Status.ValueMember = Col_Serial.Name
            CB_Status.SelectedValue = DBNull.Value
            '----------------------------------------------------------------------------------
            dtPers = Update_My_Project("Select ID, PersianFullCode from Ledger where Level = 3 or Level = 4", True, False, False, 30UI, False, True)
            LedgerIDColTreasury.DataSource = dtPers
            LedgerIDColTreasury.ValueMember = Col_LedgerID_.Name
            LedgerIDColTreasury.DisplayMember = Col_Name.Name
            LedgerID_ColTreasury.DataSource = dtPers
            LedgerID_ColTreasury.ValueMember = Col_LedgerID_.Name
            LedgerID_ColTreasury.DisplayMember = Col_Name.Name
            '----------------------------------------------------------------------------------
            dtPers = Update_My_Project("Select 0 as ID, N'" & FayestParent & "' as Name ,N'" & CurrentUnits.Symbol & "' as UnitSymbole", True, False, False, 30UI, False, True)
            Dim nRow As DataRow = dtPers.NewRow
            nRow(Col_Name.Name) = "-"
            nRow(Col_UnitSymbole.Name) = CurrentUnits.Symbol
            dtPers.Rows.Add(nRow)
            PayBillTypeIDCol.DataSource = dtPers
            PayBillTypeIDCol.ValueMember = Col_UnitSymbole.Name
            PayBillTypeIDCol.DisplayMember = Col_Name.Name
            '
            TabControl1.ItemSize = New Drawing.Size((120 - ((TabControl1.TabCount - 1) * 3)) / TabControl1.TabCount, 1)
            If CBFactoreType.Items.Count > 0 Then CBFactoreType.SelectedIndex = 0
            IsFormReady = True
            ' Takes the ID of the first TBFactorType entry with Type 1, 2 and 6 respectively.
            Me.OpeningAccountCode = TBFactorType.ToList.Find(Function(xItem) xItem.Type = 1).ID
            Me.ClosingAccountCode = TBFactorType.ToList.Find(Function(xItem) xItem.Type = 2).ID
            Me.Cost_BenefitAccountCode = TBFactorType.ToList.Find(Function(xItem) xItem.Type = 6).ID
            dtPers = Update_My_Project("", True, False, False, 30UI, False, True)
            dtPers.DefaultView.Sort = ColFullCode.Name
            CB_MyCustomer.DataSource = dtPers
            CB_MyCustomer.DisplayMember = Col_Name.Name
            CB_MyCustomer.ValueMember = ""
            If CompanyInfo.MyCustomer IsNot Nothing Then CB_MyCustomer.SelectedValue = CompanyInfo.MyCustomer.ID
            ' A new BindingContext keeps CB_MyOfficialCustomer's selection independent of
            ' CB_MyCustomer, even though both are bound to the same table.
            CB_MyOfficialCustomer.BindingContext = New BindingContext
            CB_MyOfficialCustomer.DataSource = dtPers
            CB_MyOfficialCustomer.DisplayMember = Col_Name.Name
            CB_MyOfficialCustomer.ValueMember = ""
            If CompanyInfo.MyOfficialCustomer IsNot Nothing Then CB_MyOfficialCustomer.SelectedValue = CompanyInfo.MyOfficialCustomer.ID
            CBDetailAccountFacture.DisplayMember = Col_Name.Name
            CBDetailAccountFacture.ValueMember = Col_ID.Name
            CBDetailAccountFacture.DataSource = dtPers
            CBDetailAccountFacture.SelectedValue = DBNull.Value
            dtPers = New DataTable
            dtPers.Columns.Add(Col_Name.Name)
            Dim dcMarketer1 As DataColumn = dtPers.Columns.Add(Col_ID.Name, GetType(Integer))
            Dim dcMarketer2 As DataColumn = dtPers.Columns.Add("", GetType(Integer))
            ' Marketer accounts are matched by IsMarketerAccount, and each one's FullCode is
            ' stored both in the ID column and in the extra integer column.
            FindedRows = StuffAccountChargeBank.ToList.FindAll(AddressOf IsMarketerAccount).ToArray
            For iMarketer As Integer = 0 To FindedRows.Length - 1
                Dim marketerRow As DataRow = dtPers.NewRow
                marketerRow(Col_Name.Name) = FindedRows(iMarketer).Name
                marketerRow(Col_ID.Name) = FindedRows(iMarketer).FullCode
                marketerRow(dcMarketer2) = FindedRows(iMarketer).FullCode
                dtPers.Rows.Add(marketerRow)
            Next
            CB_Marketer.DisplayMember = Col_Name.Name
            CB_Marketer.ValueMember = Col_ID.Name
            CB_Marketer.DataSource = dtPers
            CB_Marketer.SelectedValue = DBNull.Value
        End If
        ' Customers (ForSale 0) and MyCustomers (ForSale 1) are unioned and ordered by ID. Merging
        ' the Companies query adds its differing columns to the table rather than failing.
        dtPers = Update_My_Project("Select ID, Company, 0 as ForSale from Customers UnIOn ALL Select ID, Company, 1 as ForSale from MyCustomers order by 1", True, True, True, 30UI, False, True)
        dtPers.Merge(Update_My_Project("Select ID, Name, Null as DetailAccountID from Companies", True, True, True, 30UI, False, True))
        StoreIDCol__.DataSource = dtPers
        StoreIDCol__.ValueMember = Col_NoteID.Name
        StoreIDCol__.DisplayMember = Col_Name.Name
        ' Category 1 topics are flagged 0; category 2 subtopics, joined to their parent topic, are
        ' flagged 1.
        Dim dtTopic As DataTable = Update_My_Project("Select ID, Content_, 0 as myCustomerID from Content_s WHEre Cat = 1 order by 3 ", True, True, True, 30UI, False, True)
        dtTopic.Merge(Update_My_Project("Select C.ID, SubContent_, 1 as myCustomerID from Content_s as C JOIN Content_s as S ON S.ID = C.Content_ WHERE C.Cat = 2", True, True, True, 30UI, False, True))
        Topic_Col_Stuff.DataSource = dtTopic
        Topic_Col_Stuff.ValueMember = Col_MainCodingID.Name
        Topic_Col_Stuff.DisplayMember = Col_Name.Name
        '
        Dim DTCODINGACCOUNT As New DataTable, dclCoding1 As DataColumn = DTCODINGACCOUNT.Columns.Add(Col_Name.Name), dclCoding2 As DataColumn = DTCODINGACCOUNT.Columns.Add(Col_ID.Name, GetType(Integer))
        ' The Select is checked first because CopyToDataTable throws on an empty row set. With no
        ' coding rows, the coding table stays empty.
        If DT_DetailAccount.Select("PapperKindID = " & PapperKindCoding).Length > 0 Then
            dtPers = DT_DetailAccount.Select("PapperKindID = " & PapperKindCoding).CopyToDataTable
            For iDetail As Integer = 0 To dtPers.Rows.Count - 1
                nwRow = DTCODINGACCOUNT.NewRow
                nwRow(Col_Name.Name) = dtPers.Rows(iDetail)(Col_Name.Name)
                nwRow(Col_ID.Name) = dtPers.Rows(iDetail)(Col_Accountable.Name)
                DTCODINGACCOUNT.Rows.Add(nwRow)
            Next
        End If
        If dtPers IsNot Nothing Then
            CBParentDetail_Doc.BindingContext = New BindingContext
            CBParentDetail_Doc.DataSource = DTCODINGACCOUNT
            CBParentDetail_Doc.DisplayMember = Col_Name.Name
            CBParentDetail_Doc.ValueMember = Col_ID.Name
            CBParentDetail_Doc.SelectedValue = DBNull.Value
            CBParentDetail_Doc.Text = ""
        End If
        CB_Final_Year_Doc.SelectedItem = (SelectedDate \ 10000).ToString
        '
        Dim savedCodingRows() As DataRow = DT_Codding.Select("IsForSave = True")
        dtPers = If(savedCodingRows.Length > 0, savedCodingRows.CopyToDataTable, DT_Codding.Clone)
        DTCODINGACCOUNT = New DataTable
        DTCODINGACCOUNT.Columns.Add(Col_Name.Name)
        Dim dclCoding2_ As DataColumn = DTCODINGACCOUNT.Columns.Add(Col_ID.Name, GetType(Integer))
        ' Each saved coding row becomes a name with its ledger ID.
        For iCoding As Integer = 0 To dtPers.Rows.Count - 1
            nwRow = DTCODINGACCOUNT.NewRow
            nwRow(Col_Name.Name) = dtPers.Rows(iCoding)(Col_Name.Name)
            nwRow(Col_ID.Name) = dtPers.Rows(iCoding)(Col_LedgerID_.Name)
            DTCODINGACCOUNT.Rows.Add(nwRow)
        Next
        '
        Treeview1Databinding()
        Treeview2Databinding()
        RBParentLedger1.Checked = True
        Set_Start_End_Date()
        IsFormReady = True
        '
        SearchButt_Click(SearchCodingsButt, Nothing)
        theCellStyle.BackColor = Drawing.Color.BlueViolet
        theCellStyle.ForeColor = Drawing.Color.White
        ' The shared highlight style uses the inventory grid's font family at 12 points, bold, in
        ' white on blue-violet.
        theCellStyle.Font = New Font(DGV_Inventory.DefaultCellStyle.Font.FontFamily.Name, 12, FontStyle.Bold)
        dtPers = Update_My_Project("Select * from StoreType", True, True, True, 30UI, False, True)
        CBStoreType.DisplayMember = Col_Name.Name
        CBStoreType.ValueMember = StoreTypeIDColumn
        ' An extra store-type entry with ID 255 is appended, showing AccountDocCol's name as its
        ' text.
        Dim storeRow As DataRow = dtPers.NewRow
        storeRow(Col_Name.Name) = AccountDocCol.Name
        storeRow(StoreTypeIDColumn) = 255
        dtPers.Rows.Add(storeRow)
        CBStoreType.DataSource = dtPers
        CBStoreType.SelectedValue = DBNull.Value
        '
        dtPers = Update_My_Project("Select D.ID, D.Name, D.KindID, K.Name as KindName, D.DetailAccountID from ProductsDetailAccount as D join Kinds as K on K.ID = D.KindID where K.Name in (N'" & IsFullIngred & "', N'" & NormalProducts & "')", True, True, True, 30UI, False, True)
        CBIngredientType.DisplayMember = Col_Name.Name
        CBIngredientType.ValueMember = Col_ProduceID.Name
        CBIngredientType.DataSource = dtPers
        CBIngredientType.SelectedValue = DBNull.Value
        '
        FindedRows = StuffAccountChargeBank.ToList.FindAll(Function(sItem As AccountChargeItem) As Boolean
                                                               Return If(sItem.InterKindID = PayInteracKind1, True, If(sItem.InterKindID = PayInteracKind2, True, If(sItem.InterKindID = PayInteracKind3, True, If(sItem.InterKindID = PayInteracKind4, True, If(sItem.InterKindID = PayInteracKind5, True, If(sItem.InterKindID = PayInteracKind6, True, False))))))
                                                           End Function).ToArray
        dtPers = New DataTable
        Dim dcAccountGroup1 As DataColumn = dtPers.Columns.Add(Col_Name.Name)
        dtPers.Columns.Add(Col_LogesticCode.Name, GetType(Integer))
        Dim iGroup As Integer = 0
        If FindedRows.Length > 0 Then
            Dim CountW As Integer = FindedRows.Length - 1
            While iGroup <= CountW
                nwRow = dtPers.NewRow
                nwRow(Col_Name.Name) = FindedRows(iGroup).Name
                nwRow(Col_LogesticCode.Name) = FindedRows(iGroup).FullCode
                dtPers.Rows.Add(nwRow)
                iGroup += 1
            End While
        End If
        ' A "-" row with code 0 is always appended, so the column has a placeholder even when no
        ' pay kinds are found. Rows are displayed sorted by name.
        nwRow = dtPers.NewRow
        nwRow(Col_Name.Name) = "-"
        nwRow(Col_LogesticCode.Name) = 0
        dtPers.Rows.Add(nwRow)
        dtPers.DefaultView.Sort = Col_Name.Name
        Col_LogesticCode.DisplayMember = Col_Name.Name
        Col_LogesticCode.ValueMember = Col_LogesticCode.Name
        Col_LogesticCode.DataSource = dtPers
        '----------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        dtPers = Update_My_Project("Select * from Kinds where PartID = 18025", True, True, True, 30UI, False, True)
        DGV_Signs.DataSource = dtPers
        '
        CBL_PayTypes.DataSource = DTPayType
        CBL_PayTypes.DisplayMember = Col_Name.Name
        CBL_PayTypes.ValueMember = Col_Finance_Status.Name
        '
        IsDateChangeEnabled = False
        NowMonthRButt.Checked = True
        PB_Facture_Ima.Image = CompanyInfo.FactureImage
        PB_Facture_Ima_Off.Image = CompanyInfo.FactureImageOff
        PB_Sign_Ima.Image = CompanyInfo.SignImage
        PB_Sign_Ima.BackColor = Color.Gray
        PB_Sign_Ima_Off.Image = CompanyInfo.SignImageOff
        PB_Sign_Ima_Off.BackColor = Color.Gray
        PB_Sign_Ima_CEO.Image = CompanyInfo.CeoSignImage
        PB_Sign_Ima_CEO.BackColor = Color.Gray
        CB_MyCustomer.SelectedValue = If(CompanyInfo.MyCustomer Is Nothing OrElse CompanyInfo.MyCustomer.ID = Guid.Empty, DBNull.Value, CObj(CompanyInfo.MyCustomer.ID))
        LB_Search.Visible = False
        NowMonthRButt_CheckedChanged(NowMonthRButt, Nothing)
        '
        Dim Butts() As Button = {CodingsButt, BalanceButt, ProfitandLossButt, Butt_Doc, FactureButt, ChequeButt, Butt_Warehousing, ConvertButt, PrimarySettingButt}, nwButt As Button = Nothing
        For Each xButt As Button In Butts
            If xButt.Visible = True Then
                xButt.Location = New Point(TabControl1.Width - xButt.Width - 15, xButt.Location.Y)
                ' Each later visible button goes directly below the previous visible one. The
                ' first visible button is aligned with CodingsButt's Y, and its click handler runs
                ' to open its page.
                If nwButt IsNot Nothing Then
                    xButt.Location = New Point(TabControl1.Width - xButt.Width - 15, nwButt.Location.Y + nwButt.Height)
                Else
                    xButt.Location = New Point(TabControl1.Width - xButt.Width - 15, CodingsButt.Location.Y)
                    Butt_Click(xButt, Nothing)
                End If
                nwButt = xButt
            End If
        Next
    End Sub

#End Region ' Setting_On_ShowPage

End Class
End Namespace
