' Loads one customer's stored record into the AddCustomer form so it can be viewed or edited.
' FillCustomerForm first binds the company, neighbourhood and province combo boxes to lookup
' tables, and each table gets an extra row with a null key. Only then does it read the customer
' row and set text boxes, check boxes, combo selections and numeric controls from its columns, so
' the bindings exist before any SelectedValue is assigned. Packed columns, such as month-day
' numbers, eight-character dates and a list of extra phone numbers, are split apart on the way in.
' An optional new number is appended to that list before it is shown in a grid.
Namespace A
  Partial Module GeneralMethods

#Region "Method"


    ''' <summary>
    ''' Fills FrmCustomer from the stored record for this customer's code. An empty newTel adds no
    ''' number. Any exception is tagged with a source and passed to LogError.
    ''' </summary>
    Public Sub FillCustomerForm(ByVal customerRow As DataRow, Optional ByVal newTel As String = "")
      ' Every step runs inside one Try, so the first failure stops filling at that point and
      ' leaves the controls already set as they are.
      Try

        Dim CustomDT As DataTable
        CustomDT = GetDataTable(StringTable.GetText(542601), True, True, True, 30UI, False, True)
        ' When the company lookup is empty, the company combo and its label are hidden, but the
        ' combo is still bound below with only the placeholder row.
        If CustomDT.Rows.Count = 0 Then
          My.Forms.AddCustomer.CBCompany.Visible = False
          My.Forms.AddCustomer.Label12.Visible = False
        End If

        ' The placeholder row has a null key and the display text Str_Language_Txt(104), so a
        ' customer whose key column is null has an entry in the list to stand for it.
        Dim CustomRow As DataRow
        CustomRow = CustomDT.NewRow
        CustomRow(StringTable.GetText(538445)) = DBNull.Value
        CustomRow(StringTable.GetText(4394)) = Str_Language_Txt(104)
        CustomDT.Rows.Add(CustomRow)

        My.Forms.AddCustomer.CBCompany.DataSource = CustomDT
        My.Forms.AddCustomer.CBCompany.ValueMember = StringTable.GetText(538445)
        My.Forms.AddCustomer.CBCompany.DisplayMember = StringTable.GetText(4394)

        ' This repeats the company pattern for neighbourhoods: the table is reused, a null-key
        ' placeholder row is added, and the table is bound by key and display columns.
        CustomDT = GetDataTable(StringTable.GetText(20586), True, True, True, 30UI, False, True)
        CustomRow = CustomDT.NewRow
        CustomRow(StringTable.GetText(20683)) = DBNull.Value
        CustomRow(StringTable.GetText(10565)) = Str_Language_Txt(104)
        CustomDT.Rows.Add(CustomRow)
        My.Forms.AddCustomer.CBNeighbourhood.DataSource = CustomDT
        My.Forms.AddCustomer.CBNeighbourhood.ValueMember = StringTable.GetText(20683)
        My.Forms.AddCustomer.CBNeighbourhood.DisplayMember = StringTable.GetText(10565)

        ' Provinces follow the same pattern and share the neighbourhood display column text
        ' GetText(10565), with their own key column.
        CustomDT = GetDataTable(StringTable.GetText(20387), True, True, True, 30UI, False, True)
        CustomRow = CustomDT.NewRow
        CustomRow(StringTable.GetText(20464)) = DBNull.Value
        CustomRow(StringTable.GetText(10565)) = Str_Language_Txt(104)
        CustomDT.Rows.Add(CustomRow)

        My.Forms.AddCustomer.CBProvince.DataSource = CustomDT
        My.Forms.AddCustomer.CBProvince.ValueMember = StringTable.GetText(20464)
        My.Forms.AddCustomer.CBProvince.DisplayMember = StringTable.GetText(10565)

        Dim CustomDR As DataRow
        ' The record query is built by appending the code from the passed row to the
        ' GetText(28505) text. Rows(0) needs at least one matching row, or it throws into the
        ' Catch.
        CustomDT = GetDataTable(StringTable.GetText(28505) & customerRow(StringTable.GetText(21675)), True, True, True, 30UI, False, True)
        CustomDR = CustomDT.Rows(0)

        ' RB_Legal is set only when the flag is non-null and true, and RB_Natural is checked in
        ' every other case, so one of the two radio buttons always ends up selected.
        If CustomDR(StringTable.GetText(857807)) IsNot DBNull.Value AndAlso CustomDR(StringTable.GetText(857807)) Then
          My.Forms.AddCustomer.RB_Legal.Checked = CustomDR(StringTable.GetText(857807))
        Else
          My.Forms.AddCustomer.RB_Natural.Checked = True
        End If
        ' CB_PSP is only ever set to true here, so a null or false flag leaves whatever state the
        ' check box already had.
        If CustomDR(StringTable.GetText(194128)) IsNot DBNull.Value AndAlso CustomDR(StringTable.GetText(194128)) Then
          My.Forms.AddCustomer.CB_PSP.Checked = CustomDR(StringTable.GetText(194128))
        End If
        My.Forms.AddCustomer.CustomerCodeTxt.Text = CustomDR(StringTable.GetText(21675))
        ' Nullable text columns map to an empty string, so the text boxes never receive DBNull.
        My.Forms.AddCustomer.NationalIDTxt.Text = If(CustomDR(StringTable.GetText(185116)) Is DBNull.Value, "", CustomDR(StringTable.GetText(185116)))
        My.Forms.AddCustomer.FullNameTxt.Text = If(CustomDR(StringTable.GetText(15464)) Is DBNull.Value, "", CustomDR(StringTable.GetText(15464)))
        My.Forms.AddCustomer.MobileTxt.Text = If(CustomDR(StringTable.GetText(406)) Is DBNull.Value, "", CustomDR(StringTable.GetText(406)))
        My.Forms.AddCustomer.PhoneTxt.Text = If(CustomDR(StringTable.GetText(21794)) Is DBNull.Value, "", CustomDR(StringTable.GetText(21794)))
        My.Forms.AddCustomer.PostalCodeTxt.Text = If(CustomDR(StringTable.GetText(185700)) Is DBNull.Value, "", CustomDR(StringTable.GetText(185700)))
        ' The courier cost is stored scaled and is shown divided by Common.CurrencyDivisor.
        My.Forms.AddCustomer.CourierCostTxt.Text = If(CustomDR(StringTable.GetText(21740)) Is DBNull.Value, "", CustomDR(StringTable.GetText(21740)) / Common.CurrencyDivisor)
        My.Forms.AddCustomer.AddressTxt.Text = If(CustomDR(StringTable.GetText(21700)) Is DBNull.Value, "", CustomDR(StringTable.GetText(21700)))
        My.Forms.AddCustomer.DescriptionTxt.Text = If(CustomDR(StringTable.GetText(8896)) Is DBNull.Value, "", CustomDR(StringTable.GetText(8896)))
        My.Forms.AddCustomer.FavoriteFoodTxt.Text = If(CustomDR(StringTable.GetText(21715)) Is DBNull.Value, "", CustomDR(StringTable.GetText(21715)))
        My.Forms.AddCustomer.CharacterTypeTxt.Text = If(CustomDR(StringTable.GetText(185231)) Is DBNull.Value, "", CustomDR(StringTable.GetText(185231)))
        My.Forms.AddCustomer.EconomicBrigadeTxt.Text = If(CustomDR(StringTable.GetText(185359)) Is DBNull.Value, "", CustomDR(StringTable.GetText(185359)))
        My.Forms.AddCustomer.CulturalBrigadeTxt.Text = If(CustomDR(StringTable.GetText(185291)) Is DBNull.Value, "", CustomDR(StringTable.GetText(185291)))
        My.Forms.AddCustomer.CBSex.Checked = If(CustomDR(StringTable.GetText(185464)) Is DBNull.Value, False, CustomDR(StringTable.GetText(185464)))
        My.Forms.AddCustomer.CBMarried.Checked = If(CustomDR(StringTable.GetText(185484)) Is DBNull.Value, False, CustomDR(StringTable.GetText(185484)))
        My.Forms.AddCustomer.CBInfant.Checked = If(CustomDR(StringTable.GetText(185520)) Is DBNull.Value, False, CustomDR(StringTable.GetText(185520)))
        My.Forms.AddCustomer.CBChild.Checked = If(CustomDR(StringTable.GetText(185552)) Is DBNull.Value, False, CustomDR(StringTable.GetText(185552)))


        My.Forms.AddCustomer.CBCompany.SelectedValue = CustomDR(StringTable.GetText(538445))
        My.Forms.AddCustomer.CBNeighbourhood.SelectedValue = CustomDR(StringTable.GetText(20683))
        ' The column packs month*100+day, and each part becomes a zero-based index. For example,
        ' 1207 gives 1207\100-1 = 11 for the month and 1207 Mod 100-1 = 6 for the day. A null
        ' value gives -1, which clears the selection.
        My.Forms.AddCustomer.CBBirthdateMonth.SelectedIndex = If(CustomDR(StringTable.GetText(185580)) Is DBNull.Value, -1, CustomDR(StringTable.GetText(185580)) \ 100 - 1)
        My.Forms.AddCustomer.CBBirthdateDay.SelectedIndex = If(CustomDR(StringTable.GetText(185580)) Is DBNull.Value, -1, CustomDR(StringTable.GetText(185580)) Mod 100 - 1)
        My.Forms.AddCustomer.CBMarriedDateMonth.SelectedIndex = If(CustomDR(StringTable.GetText(185624)) Is DBNull.Value, -1, CustomDR(StringTable.GetText(185624)) \ 100 - 1)
        My.Forms.AddCustomer.CBMarriedDateDay.SelectedIndex = If(CustomDR(StringTable.GetText(185624)) Is DBNull.Value, -1, CustomDR(StringTable.GetText(185624)) Mod 100 - 1)

        ' A null discount becomes -1 and a null age becomes 0. If a value falls outside the
        ' NumericUpDown's range, the control raises an exception, which ends the fill in the
        ' Catch.
        My.Forms.AddCustomer.DiscountPer.Value = If(CustomDR(StringTable.GetText(21763)) Is DBNull.Value, -1, CustomDR(StringTable.GetText(21763)))
        My.Forms.AddCustomer.NUDAge.Value = If(CustomDR(StringTable.GetText(185680)) Is DBNull.Value, 0, CustomDR(StringTable.GetText(185680)))
        My.Forms.AddCustomer.Txt_SSN.Text = If(CustomDR(StringTable.GetText(195689)) Is DBNull.Value, "", CustomDR(StringTable.GetText(195689)))
        My.Forms.AddCustomer.Txt_SSN_SN.Text = If(CustomDR(StringTable.GetText(538110)) Is DBNull.Value, "", CustomDR(StringTable.GetText(538110)))
        My.Forms.AddCustomer.Txt_InsuranceCode.Text = If(CustomDR(StringTable.GetText(195726)) Is DBNull.Value, "", CustomDR(StringTable.GetText(195726)))
        My.Forms.AddCustomer.FatherNameTxt.Text = If(CustomDR(StringTable.GetText(537975)) Is DBNull.Value, "", CustomDR(StringTable.GetText(537975)))
        My.Forms.AddCustomer.Txt_BirthCertificateIssuePlace.Text = If(CustomDR(StringTable.GetText(538235)) Is DBNull.Value, "", CustomDR(StringTable.GetText(538235)))

        ' The date column is read as text and cut into characters 0-3, 4-5 and 6-7. For example,
        ' "12345678" selects the items "1234", "56" and "78". A string shorter than eight
        ' characters makes Substring throw.
        My.Forms.AddCustomer.CB_I_Insurance_Year.SelectedItem = If(CustomDR(StringTable.GetText(537876)) Is DBNull.Value, Nothing, CustomDR(StringTable.GetText(537876)).ToString.Substring(0, 4))
        My.Forms.AddCustomer.CB_I_Insurance_Month.SelectedItem = If(CustomDR(StringTable.GetText(537876)) Is DBNull.Value, Nothing, CustomDR(StringTable.GetText(537876)).ToString.Substring(4, 2))
        My.Forms.AddCustomer.CB_I_Insurance_Day.SelectedItem = If(CustomDR(StringTable.GetText(537876)) Is DBNull.Value, Nothing, CustomDR(StringTable.GetText(537876)).ToString.Substring(6, 2))
        My.Forms.AddCustomer.CB_I_Word_Year.SelectedItem = If(CustomDR(StringTable.GetText(537795)) Is DBNull.Value, Nothing, CustomDR(StringTable.GetText(537795)).ToString.Substring(0, 4))
        My.Forms.AddCustomer.CB_I_Word_Month.SelectedItem = If(CustomDR(StringTable.GetText(537795)) Is DBNull.Value, Nothing, CustomDR(StringTable.GetText(537795)).ToString.Substring(4, 2))
        My.Forms.AddCustomer.CB_I_Word_Day.SelectedItem = If(CustomDR(StringTable.GetText(537795)) Is DBNull.Value, Nothing, CustomDR(StringTable.GetText(537795)).ToString.Substring(6, 2))

        My.Forms.AddCustomer.Txt_Email.Text = If(CustomDR(StringTable.GetText(195760)) Is DBNull.Value, "", CustomDR(StringTable.GetText(195760)))

        ' Province is read only when the result table has that column. Otherwise DBNull is
        ' assigned, matching the placeholder row's null key.
        My.Forms.AddCustomer.CBProvince.SelectedValue = If(CustomDR.Table.Columns.Contains(StringTable.GetText(20464)), CustomDR(StringTable.GetText(20464)), DBNull.Value)

        ' The new number is added only when it is not empty and differs from both the phone and
        ' mobile text boxes, so those two are not repeated in the list.
        If newTel <> "" AndAlso My.Forms.AddCustomer.PhoneTxt.Text <> newTel AndAlso My.Forms.AddCustomer.MobileTxt.Text <> newTel Then
          ' A null or empty list takes the number alone. Otherwise the number follows the
          ' GetText(3485) text. Only the in-memory row is changed; nothing here writes it back.
          CustomDR(StringTable.GetText(185160)) &= If(CustomDR(StringTable.GetText(185160)) Is DBNull.Value Or CustomDR(StringTable.GetText(185160)) = "", newTel, StringTable.GetText(3485) & newTel)
        End If
        ' ElseTels receives the list after any append above, so it includes newTel.
        My.Forms.AddCustomer.ElseTels = If(CustomDR(StringTable.GetText(185160)) Is DBNull.Value, Nothing, CustomDR(StringTable.GetText(185160)))

        ' A fresh single-column table holds one row per extra number for the DGVTels grid.
        CustomDT = New DataTable
        Dim cc As DataColumn = CustomDT.Columns.Add(StringTable.GetText(18235))
        ' The list is split only when it is non-null and something remains after the
        ' GetText(22929) member, called by name, replaces the GetText(3402) text with "".
        If CustomDR(StringTable.GetText(185160)) IsNot Nothing AndAlso CustomDR(StringTable.GetText(185160)) IsNot DBNull.Value AndAlso CallByName(CustomDR(StringTable.GetText(185160)), StringTable.GetText(22929), CallType.Get, StringTable.GetText(3402), "") <> "" Then
          ' The split is called by name with the same GetText(3485) text that the append step uses
          ' between numbers.
          Dim Tels() As String = CallByName(CustomDR(StringTable.GetText(185160)), StringTable.GetText(199318), CallType.Get, StringTable.GetText(3485))
          For i As Integer = 0 To Tels.Length - 1
            ' Entries that become empty once the GetText(3402) text is removed are skipped, so
            ' blank pieces from doubled or trailing separators add no grid rows.
            If Tels(i).Replace(StringTable.GetText(3402), "") = "" Then Continue For
            CustomRow = CustomDT.NewRow
            CustomRow(StringTable.GetText(18235)) = Tels(i)
            CustomDT.Rows.Add(CustomRow)
          Next
        End If
        My.Forms.AddCustomer.DGVTels.DataSource = CustomDT

      Catch ex As Exception
        ' Source is set to a fixed text before logging, so entries from this routine can be told
        ' apart in the error log.
        ex.Source = StringTable.GetText(857818)
        LogError(ex, True)
      End Try
    End Sub


#End Region


  End Module
End Namespace
