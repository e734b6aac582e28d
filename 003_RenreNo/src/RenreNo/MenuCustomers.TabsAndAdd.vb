' Drives the customer menu form's tab switching and add buttons. When the selected tab changes,
' the tab handler loads lookup tables into that tab's combos and grid columns, often adding a
' placeholder "none" row. It fills the date combos from FinalDate. For some tabs it calls
' AddButtCustomer_Click with a throwaway button whose Name picks the refresh. AddButt_Click either
' runs two dialogs in turn to pick a customer and record it as a courier, or opens NewCustomer and
' then refreshes the same way.
Namespace RenreNo
Partial Public Class MenuCustomers
    Inherits System.Windows.Forms.Form

    Private Sub Exit_But_Click(sender As Object, e As EventArgs) Handles Exit_But.Click
        ' With the property flag set, leaving returns to Mesa; otherwise it returns to
        ' MenuPrimary.
        If OtherSettings.HasRestProperty Then
            MainForm.OpenForm(Mesa)
        Else
            MainForm.OpenForm(MenuPrimary)
        End If
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.TabIndexChanged, TabControl1.SelectedIndexChanged
        Try
            ' An empty tab name takes this branch too.
            If TabControl1.SelectedTab.Name = TabCustomers.Name Or TabControl1.SelectedTab.Name = "" Then
                Dim cmpTabl As DataTable = GetDataTab(DataBase.Company, True, True, True)

                ' The placeholder row has a DBNull code, so a grid cell with no company can show
                ' the none selector.
                Dim rw As DataRow = cmpTabl.NewRow
                rw(Company.Code) = DBNull.Value
                rw(Company.CompName) = DA_Language.NoneSelector
                cmpTabl.Rows.Add(rw)

                CompanyCodeCol.DataSource = cmpTabl
                CompanyCodeCol.ValueMember = Company.Code
                CompanyCodeCol.DisplayMember = Company.CompName

                Dim Tabl As DataTable = GetDataTab(DataBase.Neighbourhood, True, True, True)
                Dim rw3 As DataRow = Tabl.NewRow
                rw3(Neighbourhood.Code) = DBNull.Value
                rw3(Neighbourhood.NabName) = DA_Language.NoneSelector
                Tabl.Rows.Add(rw3)

                NeighbourhoodIDCol.DataSource = Tabl
                NeighbourhoodIDCol.ValueMember = Neighbourhood.Code
                NeighbourhoodIDCol.DisplayMember = Neighbourhood.NabName

                ' This is a second fetch for CBCompany1 with no placeholder row, and setting
                ' SelectedValue to DBNull leaves nothing selected.
                Dim Tab As DataTable = GetDataTab(DataBase.Company, True, True, True)
                CBCompany1.DataSource = Tab
                CBCompany1.ValueMember = Company.Code
                CBCompany1.DisplayMember = Company.CompName
                CBCompany1.SelectedValue = DBNull.Value

                ' The range starts on day 1, while the end day and both month and year combos come
                ' from FinalDate.
                CBIDay.Text = 1

                ' FinalDate is read as a packed number: 12340506 gives day 6 (Mod 100), month 5
                ' (Floor of 123405 Mod 100) and year 1234 (Floor of /10000).
                CBDDay.Text = (FinalDate Mod 100).ToString(myFormatD)
                CBIMonth.Text = (Math.Floor(FinalDate / 100) Mod 100).ToString(myFormatD)
                CBDMonth.Text = (Math.Floor(FinalDate / 100) Mod 100).ToString(myFormatD)
                CBIYear.Text = Math.Floor(FinalDate / 10000)
                CBDYear.Text = Math.Floor(FinalDate / 10000)


                ' Runs AddButtCustomer_Click as if a control named ANS_Customer had been clicked,
                ' with no event args.
                Dim B As Button = New Button()
                B.Name = ANS_Customer
                AddButtCustomer_Click(B, Nothing)
            ElseIf TabControl1.SelectedTab.Name = TabCuriers.Name Then
                ' Stores the courier query in LastCommand before loading the grid with it.
                LastCommand = DataBase.Curier
                Dim CuriersTab As DataTable = GetDataTab(DataBase.Curier, True, True, True)
                DGVCourier.DataSource = CuriersTab


            ElseIf TabControl1.SelectedTab.Name = TabCourierFinance.Name Then

                ' Hour and minute bounds of 0–23 and 0–59 cover the whole selected day.
                HourI.Value = 0
                HourF.Value = 23
                MinI.Value = 0
                MinF.Value = 59
                DAYCOMBOS.Text = (FinalDate Mod 100).ToString(myFormatD)
                MONTHCOMBOS.Text = (Math.Floor(FinalDate / 100) Mod 100).ToString(myFormatD)
                YEARCOMBOS.Text = Math.Floor(FinalDate / 10000)
                ' Courier choices come from the document table, keyed by CourierID and shown by
                ' Courier name.
                Dim Tabl As DataTable = GetDataTab(DataBase.Document, True, True, True)
                CBCourier.DataSource = Tabl
                CBCourier.ValueMember = Document.CourierID
                CBCourier.DisplayMember = Document.Courier
                CBCourier.SelectedValue = DBNull.Value

                ' CBPony is set to its first item only when the document query returned rows.
                If Tabl.Rows.Count > 0 Then
                    CBPony.SelectedIndex = 0
                End If

            ElseIf TabControl1.SelectedTab.Name = TabBones.Name Then
                ' One table feeds both the filter combo and the grid column, both keyed by
                ' Company.ID.
                Dim TabC As DataTable = GetDataTab(DataBase.CompanyList, True, True, True)
                CBCompany.DataSource = TabC
                CBCompany.DisplayMember = Company.CompName
                CBCompany.ValueMember = Company.ID
                CBCompany.SelectedValue = DBNull.Value

                CompanyIDCol3.DataSource = TabC
                CompanyIDCol3.DisplayMember = Company.CompName
                CompanyIDCol3.ValueMember = Company.ID

            ElseIf TabControl1.SelectedTab.Name = TabSMS.Name Then
                LoadCustomers()
            ElseIf TabControl1.SelectedTab.Name = CompanyTab.Name Then
                ' Runs the same refresh path with the ANS_Company name before the partner grid is
                ' loaded.
                Dim B As Button = New Button()
                B.Name = ANS_Company
                AddButtCustomer_Click(B, Nothing)
                Dim TabC As DataTable = GetDataTab(DataBase.CompanyPartner, True, True, True)
                DGVCompanyPartner.DataSource = TabC
                LoadCustomers()
            ElseIf TabControl1.SelectedTab.Name = NeighbourhoodTab.Name Then
                ' The cost header joins the cost label, the currency detail and the no-VAT label.
                DGVNeighbourhood.Columns(CostCol5.Name).HeaderText = DA_Language.Cost & myAppInfo.CurrDetail & DA_Language.NoVAT

                Dim Tabl As DataTable = GetDataTab(DataBase.DeliveryTypes, True, True, True)
                ' The placeholder is always appended, so a count of 1 means the query returned no
                ' delivery types.
                Dim rw As DataRow = Tabl.NewRow
                rw(Retail2.DeliveryTID) = DBNull.Value
                rw(CATEGORClmn) = DA_Language.DeliveryDetail
                Tabl.Rows.Add(rw)

                ' With no delivery types, the selector is hidden and neighbourhood costs load
                ' straight into the grid.
                If Tabl.Rows.Count = 1 Then
                    CBDeliveryType.Visible = False
                    LabCBDeliveryType.Visible = False

                    Dim Tab As DataTable = GetDataTab(DataBase.NeighbourhoodCosts, True, True, True)
                    DGVNeighbourhood.DataSource = Tab

                    If DGVNeighbourhood.RowCount > 0 Then
                        For i = 0 To DGVNeighbourhood.RowCount - 1
                            ' The new-entry row and rows with a null topic or cost are skipped.
                            If Not DGVNeighbourhood.Rows(i).IsNewRow AndAlso DGVNeighbourhood.Rows(i).Cells(TopicCol5.Name).Value IsNot DBNull.Value AndAlso DGVNeighbourhood.Rows(i).Cells(CostCol5.Name).Value IsNot DBNull.Value Then
                                ' The stored cost is divided by CurrInt for display; a stored 1500
                                ' with CurrInt 100 shows 15.
                                DGVNeighbourhood.Rows(i).Cells(CostCol5.Name).Value = DGVNeighbourhood.Rows(i).Cells(CostCol5.Name).Value / myAppInfo.CurrInt
                            End If
                        Next
                    End If
                ElseIf Tabl.Rows.Count > 1 Then
                    ' With several types, the combo appears with nothing selected and the cost
                    ' grid is not loaded here.
                    CBDeliveryType.Visible = True
                    LabCBDeliveryType.Visible = True
                    CBDeliveryType.DataSource = Tabl
                    CBDeliveryType.DisplayMember = CATEGORClmn
                    CBDeliveryType.ValueMember = Retail2.DeliveryTID
                    CBDeliveryType.SelectedValue = DBNull.Value
                End If
                LoadCustomers()
            End If
        Catch ex As Exception
            ' Any failure while loading a tab is reported through ShowError.
            ShowError(ex, True)
        End Try
    End Sub

    Private Sub AddButt_Click(sender As Button, e As EventArgs) Handles AddButtCourier.Click, AddButtCustomer.Click

        ' One handler serves both buttons, and the sender's Name picks the branch.
        If sender.Name = AddButtCourier.Name Then
            ' The dialog is closed before it is set up and shown again modally.
            Select_Customer.Close()
            Select_Customer.Text = DA_Language.SearchBy & DA_Language.Key
            Select_Customer.InputLb.Text = DA_Language.SearchKey
            Select_Customer.InputTxt.MaxLength = 9
            Select_Customer.EnterActive = True
            Select_Customer.InputTxt.TextAlign = HorizontalAlignment.Center
            If Select_Customer.ShowDialog() = Windows.Forms.DialogResult.OK Then
                SelectCustomer.Close()

                ' A NUD_MaxNumber of 0 lists every customer; 5 adds "WHERE Code1 = 5". Either way
                ' the list is ordered by code.
                Dim AllC As DataTable = GetDataTab(DataBase.Customer & If(NUD_MaxNumber.Value = 0, "", " WHERE " & Code1 & " = " & NUD_MaxNumber.Value) & " ORDER BY " & Customer.Code & " ASC", True, True, True)
                SelectCustomer.DGVCustomer.DataSource = AllC

                SelectCustomer.theTypeID = SelectCustomer.TypeID.Customer
                SelectCustomer.AddButt.Visible = True
                If SelectCustomer.ShowDialog() = DialogResult.OK Then
                    ' ro holds the row picked in SelectCustomer, and a null CourierID counts as
                    ' nothing chosen.
                    If SelectCustomer.ro(Customer.CourierID) Is DBNull.Value Then
                        Dim result As MsgBoxResult = MsgBox(DA_Language.NothingWasChoosen, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Exclamation, DA_Language.Error)
                    Else
                        ' Builds the update by joining the selected row's fields and the key typed
                        ' in Select_Customer with the OG_ separators. Single quotes are doubled,
                        ' and the call's result is the success test.
                        If GetDataTab(Command.Update & DataBase.Document & Command.Set & Document.Courier & " = '" & SelectCustomer.ro(Customer.CourierID).ToString.Replace("'", "''") & OG_Char & SelectCustomer.ro(Customer.CompName).ToString.Replace("'", "''") & OG_Char &
                                     SelectCustomer.ro(Customer.Address).ToString.Replace("'", "''") & OG_NumChar & Select_Customer.InputTxt.Text.Replace("'", "''") & OG_NumChar & SelectCustomer.ro(Customer.Area).ToString.Replace("'", "''") & OG_Char & SelectCustomer.ro(Customer.Phone1).ToString.Replace("'", "''") & OG_EndChar, False, True, True) Then

                            ' After a successful write, the document customer data is written and
                            ' the courier grid reloaded.
                            WriteToDocumentCustomer(True, True)
                            Dim TabC As DataTable = GetDataTab(DataBase.Curier, True, True, True)

                            DGVCourier.DataSource = TabC
                            Dim result As MsgBoxResult = MsgBox(DA_Language.CourierAdded, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, DA_Language.Done)
                        Else
                            ' A failed update shows LastSqlError.
                            Dim result As MsgBoxResult = MsgBox(LastSqlError, MsgBoxStyle.Exclamation, DA_Language.Error)
                        End If
                    End If
                End If
            End If

        ElseIf sender.Name = AddButtCustomer.Name Then
            ' The customer list is refreshed the same way whatever the dialog returns.
            NewCustomer.Close()
            Dim res As DialogResult = NewCustomer.ShowDialog()
            Dim B As Button = New Button()
            B.Name = ANS_Customer
            AddButtCustomer_Click(B, Nothing)
        End If
    End Sub
End Class
End Namespace
