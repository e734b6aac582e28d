' One-time setup for the customer menu form as it opens. It puts the currency name on labels and
' grid headers, fills the date boxes from today's packed date, and binds the company list to a
' grid column and a combo box. It then removes tabs and hides controls according to user access
' checks and feature flags, and finally runs the customer search so the grid is filled with every
' control already set.
Imports System.Data.OleDb
Imports Libraries
Imports System.Drawing
Imports System.Windows.Forms
Imports TaxCollectData.Library
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Namespace RenreNo
Partial Public Class MenuCustomers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clearing First at the very start makes a second Load do nothing; the appended header texts
    ''' below would otherwise repeat their suffix.
    ''' </summary>
    Private Sub MenuCustomers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If First = True Then

            First = False
            Label5.Text = ValtetecCurrencyName
            Label8.Text = ValtetecCurrencyName
            Label10.Text = ValtetecCurrencyName
            Label25.Text = ValtetecCurrencyName

            Label23.Text = "[541617]"
            Label19.Text = "[4110]"
            Label20.Text = "[4000]"
            Label21.Text = "[542559]" & ValtetecCurrencyName & "[3287]"
            Label24.Text = "[542580]" & ValtetecCurrencyName & "[3287]"


            If CurrentUser.UserName = "[136372]" Then
                ImportFileCustomerButt.Visible = True
                SaveImportFileButt.Visible = True
            End If

            ' The &= appends the currency suffix to the designer header text rather than replacing
            ' it.
            DGVBoneCode.Columns(BuyPriceCol3.Name).HeaderText &= "[120148]" & ValtetecCurrencyName & "[13310]"

            DGVCourierOrder.Columns(TPriceCol.Name).HeaderText &= "[120148]" & ValtetecCurrencyName & "[13310]"
            DGVCourierOrder.Columns(CourierCostCol.Name).HeaderText &= "[120148]" & ValtetecCurrencyName & "[13310]"

            DGVCustomer.Columns(CourierCostColCustomer.Name).HeaderText &= "[120148]" & ValtetecCurrencyName & "[13310]" 'هزینه ارسال 
            DGVCustomer.Columns(TotalBuyCol.Name).HeaderText &= "[120148]" & ValtetecCurrencyName & "[13310]" 'جمع خریدها

            CBIDay.Text = "[16580]"
            ' ValtetecToday is a packed integer: the last two digits are the day, the next two the
            ' month, the rest the year. For 12340506 this gives day 06, month 05, year 1234.
            CBDDay.Text = (ValtetecToday Mod 100).ToString("[11474]")
            ' Math.Floor on the floating division drops the day: 12340506 / 100 = 123405.06
            ' becomes 123405, and Mod 100 leaves 5 before formatting.
            CBIMonth.Text = (Math.Floor(ValtetecToday / 100) Mod 100).ToString("[11474]")
            CBDMonth.Text = (Math.Floor(ValtetecToday / 100) Mod 100).ToString("[11474]")
            ' Same packing: 12340506 / 10000 = 1234.0506 floors to 1234, assigned as text without
            ' a format string.
            CBIYear.Text = Math.Floor(ValtetecToday / 10000)
            CBDYear.Text = Math.Floor(ValtetecToday / 10000)

            Dim SQLcustomerC As String = "[542601]"

            ' One DataTable feeds both the grid column and the combo box below.
            Dim ACompanyname As DataTable = MyValtetec.SelectData(SQLcustomerC, True, True, True, 30, False, True)

            Me.CompanyCodeCol.DataSource = ACompanyname
            Me.CompanyCodeCol.ValueMember = "[538445]"
            Me.CompanyCodeCol.DisplayMember = "[4394]"

            ' A separate BindingContext gives the combo its own position in the shared table, so
            ' picking a company there does not move the current row seen by other bindings in the
            ' form's context.
            CBCompany1.BindingContext = New System.Windows.Forms.BindingContext
            Me.CBCompany1.DataSource = ACompanyname
            Me.CBCompany1.ValueMember = "[538445]"
            Me.CBCompany1.DisplayMember = "[4394]"
            ' Blank text so no company appears preselected.
            CBCompany1.Text = ""
            ' With no companies the column is hidden; the Name check avoids looking up a column by
            ' an empty key.
            If ACompanyname.Rows.Count = 0 Then
                If Me.CompanyCodeCol.Name <> "" Then
                    DGVCustomer.Columns(Me.CompanyCodeCol.Name).Visible = False
                End If
            End If

            If ValtetecFeatures.Noavar = False And ValtetecFeatures.NoReckoneh = False Then
                TabControl1.TabPages.Remove(TabCuriers)
                TabControl1.TabPages.Remove(TabCourierFinance)

                ' The last step of this handler sets this column's visibility again from
                ' UserOptions.ProfileCost, so that setting decides its final state.
                DGVCustomer.Columns(CourierCostColCustomer.Name).Visible = False
            End If
            ' Three access tiers: full access keeps customer tabs, and drops bones only when that
            ' feature is off. The second tier forces the staff filter on and locks it. Users with
            ' neither lose the customers, report and bones tabs.
            If CheckUserAccess("[2538]") Then

                If ValtetecFeatures.BoneSeld = False Then
                    TabControl1.TabPages.Remove(TabBones)
                End If
            ElseIf CheckUserAccess("[2598]") Then
                CB_Staff.Checked = True
                CB_Staff.Enabled = False
                TabControl1.TabPages.Remove(TabCustomerReport)
                TabControl1.TabPages.Remove(TabBones)
            Else
                TabControl1.TabPages.Remove(TabCustomers)
                TabControl1.TabPages.Remove(TabCustomerReport)
                TabControl1.TabPages.Remove(TabBones)
            End If

            ' Without either access the whole company tab goes; with one of them only the other's
            ' panel is hidden.
            If CheckUserAccess("[542706]") = False AndAlso CheckUserAccess("[542721]") = False Then
                TabControl1.TabPages.Remove(CompanyTab)
            ElseIf CheckUserAccess("[542721]") = False Then
                Lb_CompanyPartner.Visible = False
                DGVCompanyPartner.Visible = False
                SaveCompanyPartner.Visible = False
            ElseIf CheckUserAccess("[542706]") = False Then
                AddCompanyCustomerButt.Visible = False
                DGVCompanyCustomer.Visible = False
                Lb_CompanyCustomer.Visible = False
                SearchCompanyCustomerButt.Visible = False
                SaveCompanyCustomer.Visible = False

            End If
            ' With NoReckoneh set, payment controls are hidden and one text fragment is swapped in
            ' the courier labels and tab titles.
            If ValtetecFeatures.NoReckoneh = True Then

                Panel1.Visible = False
                CourierCostCol.Visible = False
                PayBillCol.Visible = False
                PayBillButt.Visible = False
                Me.Label3.Text = Label3.Text.Replace("[233056]", "[542750]")

                AddButtCourier.Text = AddButtCourier.Text.Replace("[233056]", "[542750]")
                TabCuriers.Text = TabCuriers.Text.Replace("[233056]", "[542750]")
                TabCourierFinance.Text = TabCourierFinance.Text.Replace("[233056]", "[542750]")
                NumberPlateCol1.HeaderText = "[135345]"
            End If
            ' Courier and neighbourhood tabs need this access unless NoReckoneh is set.
            If CheckUserAccess("[2569]") = False And ValtetecFeatures.NoReckoneh = False Then

                TabControl1.TabPages.Remove(TabCuriers)
                TabControl1.TabPages.Remove(TabCourierFinance)
                TabControl1.TabPages.Remove(NeighbourhoodTab)

            End If

            If CheckUserAccess("[542765]") Then
                ImportFileCustomerButt.Visible = True
            End If
            ' Without this access the SMS tab is removed whatever SMSEnabled holds.
            If CheckUserAccess("[542794]") Then
                SendSMSButt.Visible = True
                SendSMSButt2.Visible = True
            Else
                If ValtetecFeatures.SMSEnabled = False Then
                    TabControl1.TabPages.Remove(TabSMS)
                Else
                    TabControl1.TabPages.Remove(TabSMS)
                End If
            End If
            If ValtetecFeatures.Profile = False Then
                CB_InternetOrder.Visible = False
            Else
                ' Places CB_Staff directly to the left of CB_InternetOrder, one checkbox width
                ' over, on the same row.
                CB_Staff.Location = New Point(CB_InternetOrder.Location.X - CB_InternetOrder.Width, CB_InternetOrder.Location.Y)
            End If
            If ValtetecFeatures.Staff = False Then CB_Staff.Visible = False
            Label40.Text = ValtetecCurrencyName

            'هزینه ارسال 
            DGVCustomer.Columns(CourierCostColCustomer.Name).Visible = UserOptions.ProfileCost
            ' Calls the search handler directly with Nothing as its event arguments.
            SearchCustomerButt_Click(SearchCustomerButt, Nothing)
        End If
    End Sub
End Class
End Namespace
