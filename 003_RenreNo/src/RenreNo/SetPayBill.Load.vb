' Lays out and fills the bill-payment dialog when it loads, using values from
' SetPayBill_Component, Customer, General, BaseInfo and DeliveryTypeSession. Control runs top to
' bottom through one Load handler. It copies the order values into form fields, decides which
' payment buttons and input rows appear, and moves controls so hidden rows leave no gap. Rows, the
' save and card buttons and the form height shift in steps of 40 pixels, or 120 when the price and
' discount fields go, so each block depends on the positions the earlier blocks left. The
' delivery, saloon and company lists are bound inside their own error handler, then discounts are
' filled and the caption labels are matched to their controls.
Imports RenreNo.ClassTypes
Imports RenreNo.NSS
Imports RenreNo.ValtetecData
Imports RenreNo.ValtetecDevice
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports GSPN.CryptographyAPI
Imports Newtonsoft.Json
Imports System.Net.Mail
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Math
Imports OnBarcode.Barcode
Imports System.Drawing
Imports System.Drawing.Imaging
Imports RenreNo.SetPayBill.PosInfos
Imports RenreNo.SetPayBill.SepasPayReqData

Namespace RenreNo
Partial Public Class SetPayBill
    Inherits Form


    ''' <summary>
    ''' Runs once when the form loads, before it is first shown. Every Location change below is
    ''' relative to the position left by the step before it, so reordering blocks changes the final
    ''' layout.
    ''' </summary>
    Private Sub SetPayBill_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Set only when the saloon list is bound. Further down, a True value stops the customer's
        ' stored delivery type from being applied automatically.
        Dim BindingOK As Boolean
        ' Names a delivery type ID to leave out of the delivery list. It stays 0, meaning none,
        ' unless the no-saloon case below sets it.
        Dim HiddenDelTypeID As Integer
        Try
            LoadCustomerFullName()
            ' With KeyPreview on, the form receives key events before the focused control does.
            Me.KeyPreview = True
            Me.StartPosition = FormStartPosition.Manual
            Me.Location = New Point(500, 300)
            ' 415 is the base height; every optional row shown or hidden below adds or removes 40.
            ' For example, a hidden PayCard (375) plus a shown pager row (415) ends back at 415.
            Me.Height = 415
            ' For Valtetec, the partner-company label gets its own caption. Its right edge is
            ' aligned with the right edge of Lb_FullName.
            If General.POSType = BaseInfo.Enum_POS_TYPE.Valtetec Then
                Dim Xpos As Integer
                Dim Yposit As Point
                Dim ssize As Size

                Lb_PartnerCompany.Text = "شركت همكار"
                Xpos = Lb_FullName.Location.X + Lb_FullName.Size.Width
                Lb_FullName.Location = New Point(Xpos - Lb_FullName.Size.Width, Lb_FullName.Location.Y)
                Lb_PartnerCompany.Location = New Point(Xpos - Lb_PartnerCompany.Size.Width, Lb_PartnerCompany.Location.Y)

            End If
            ' Every colon in each caption is replaced by the MoneyUnit text, so the unit appears
            ' where the colon was.
            Lb_TPrice.Text = Lb_TPrice.Text.Replace(":", MoneyUnit)
            Lb_Discount.Text = Lb_Discount.Text.Replace(":", MoneyUnit)
            Lb_PayablePrice.Text = Lb_PayablePrice.Text.Replace(":", MoneyUnit)
            Lb_CourierCost.Text = Lb_CourierCost.Text.Replace(":", MoneyUnit)
            Lb_Tax.Text = Lb_Tax.Text.Replace(":", MoneyUnit)

            ' These values are copied into form fields first because the visibility rules below
            ' read DeliveryTypeID, CustomerCode and OnlyCourier-related state from here. CInt
            ' rounds to the nearest integer, with halves going to even, and throws if the value
            ' exceeds Int32.
            TotalPrice = CInt(SetPayBill_Component.TPrice)
            AddedValueTax = CInt(SetPayBill_Component.AddedValueTax)
            DeliveryTypeID = SetPayBill_Component.DeliveryTypeID
            PagerNumber = SetPayBill_Component.PagerNumber
            MelliCode = SetPayBill_Component.PaymentPhrase
            Mobile = SetPayBill_Component.Mobile
            CustomerCode = Customer.CustomerCode
            CourierCost = SetPayBill_Component.CourierCost
            ' The card button shows only when card payment is enabled, no Bon or __Credit payment
            ' is already selected, the dialog is not courier-only, and the delivery type is not 3.
            ' A Nothing SelectedPayments counts as no selected payments.
            PayCard.Visible = If(General.IsCardPayment, If(SetPayBill_Component.SelectedPayments IsNot Nothing AndAlso SetPayBill_Component.SelectedPayments.ToList().FindIndex(Function(n) (n.PaymentTypeID = DataBases.MainDatabases.EnumPayType.Bon) OrElse (n.PaymentTypeID = DataBases.MainDatabases.EnumPayType.__Credit)) <> -1, False, If(OnlyCourier, False, Not DeliveryTypeID = 3)), False)
            ' The Bon button is hidden when disabled, when a NewCreditCustomer payment is already
            ' selected, or when the dialog is courier-only.
            PayBon.Visible = If(General.IsBonPayment, If(SetPayBill_Component.SelectedPayments IsNot Nothing AndAlso SetPayBill_Component.SelectedPayments.ToList().FindIndex(Function(n) n.PaymentTypeID = DataBases.MainDatabases.EnumPayType.NewCreditCustomer) <> -1, False, If(OnlyCourier, False, True)), False)
            ' Unlike the other buttons, credit ignores OnlyCourier. It is hidden only when credit
            ' sale is off or a Credit payment is already selected.
            PayCredit.Visible = If(General.IsCreditSale, If(SetPayBill_Component.SelectedPayments IsNot Nothing, If(SetPayBill_Component.SelectedPayments.ToList().FindIndex(Function(n) n.PaymentTypeID = DataBases.MainDatabases.EnumPayType.Credit) <> -1, False, True), True), False)
            PayComplex.Visible = If(General.IsComplexPayment, If(SetPayBill_Component.SelectedPayments IsNot Nothing AndAlso SetPayBill_Component.SelectedPayments.ToList().FindIndex(Function(n) n.PaymentTypeID = DataBases.MainDatabases.EnumPayType.ComplexPayment) <> -1, False, If(OnlyCourier, False, True)), False)
            ' The save button takes over the slot of the first hidden button among PayCard and
            ' PayCredit. Only one row is reclaimed, even when both are hidden.
            If PayCard.Visible = False Then
                SaveButt.Location = PayCard.Location
                Me.Height = Me.Height - 40
            ElseIf PayCredit.Visible = False Then
                SaveButt.Location = PayCredit.Location
                Me.Height = Me.Height - 40
            End If
            If OnlyCourier Then
                SaveButt.Text = "چاپ صورت حساب"
            End If

            ' FindIndex returning -1 means every selected payment already carries a nonzero
            ' PayBillTypeID. In that case the pay-type list is shown fixed to the first payment's
            ' type and cannot be changed.
            If SetPayBill_Component.SelectedPayments IsNot Nothing AndAlso SetPayBill_Component.SelectedPayments.ToList.FindIndex(Function(x) (x.PayBillTypeID Is Nothing) OrElse (x.PayBillTypeID IsNot Nothing AndAlso x.PayBillTypeID = 0)) = -1 Then

                Dim PayTypeDT As New DataTable
                PayTypeDT.Columns.Add("Title")
                PayTypeDT.Columns.Add("Value", Type.GetType("System.Int64"))
                For X = 0 To BaseInfo.PayTypArr.Length - 1
                    Dim myrow As DataRow = PayTypeDT.NewRow
                    myrow.Item("Title") = BaseInfo.PayTypArr(X).PayTypName
                    myrow.Item("Value") = BaseInfo.PayTypArr(X).PayTypeID
                    PayTypeDT.Rows.Add(myrow)
                Next
                CBPayType.DataSource = PayTypeDT
                CBPayType.DisplayMember = "Title"
                CBPayType.ValueMember = "Value"
                CBPayType.SelectedValue = SetPayBill_Component.SelectedPayments(0).PayBillTypeID
                CBPayType.Enabled = False

                ' With several selected payments the title gets the combined-payment caption;
                ' otherwise the pay type's display text is appended to the caption.
                If SetPayBill_Component.SelectedPayments.Length > 1 Then
                    Me.Text = "پرداخت ترکیبی"
                Else
                    Me.Text = "پرداخت" & CBPayType.Text
                End If

            End If

            ' When delivery type is not controlled, or a NewCreditCustomer payment is selected,
            ' the total, discount and percent fields are hidden. Every control below them moves up
            ' three 40-pixel rows, and the form shrinks by the same 120.
            If Not DeliveryTypeSession.ControllDeliveryType OrElse (SetPayBill_Component.SelectedPayments IsNot Nothing AndAlso SetPayBill_Component.SelectedPayments.ToList.FindIndex(Function(x) x.PaymentTypeID = DataBases.MainDatabases.EnumPayType.NewCreditCustomer) > -1) Then

                TPriceTxt.Visible = False
                DiscountTxt.Visible = False
                DiscountPer.Visible = False
                CBDeliveryType.Location = New Point(CBDeliveryType.Location.X, CBDeliveryType.Location.Y - 120)
                CourierCostTxt.Location = New Point(CourierCostTxt.Location.X, CourierCostTxt.Location.Y - 120)
                CBSaloon.Location = New Point(CBSaloon.Location.X, CBSaloon.Location.Y - 120)
                PayPriceTxt.Location = New Point(PayPriceTxt.Location.X, PayPriceTxt.Location.Y - 120)
                CBCompany.Location = New Point(CBCompany.Location.X, CBCompany.Location.Y - 120)
                CBPagerNumber.Location = New Point(CBPagerNumber.Location.X, CBPagerNumber.Location.Y - 120)
                MelliCodeTxt.Location = New Point(MelliCodeTxt.Location.X, MelliCodeTxt.Location.Y - 120)
                MobileTxt.Location = New Point(MobileTxt.Location.X, MobileTxt.Location.Y - 120)
                FullNameTxt.Location = New Point(FullNameTxt.Location.X, FullNameTxt.Location.Y - 120)
                FatherNameTxt.Location = New Point(FatherNameTxt.Location.X, FatherNameTxt.Location.Y - 120)
                NUD_Age.Location = New Point(NUD_Age.Location.X, NUD_Age.Location.Y - 120)
                SaveButt.Location = New Point(SaveButt.Location.X, SaveButt.Location.Y - 120)
                PayCard.Location = New Point(PayCard.Location.X, PayCard.Location.Y - 120)
                Me.Height = Me.Height - 120
            End If

            ' The pager row appears only when the invoice prints after save, the delivery type is
            ' not 3, and a pager print setting exists. The same pattern holds for each optional
            ' row that follows. When hidden, only the rows beneath move up. When shown, the save
            ' and card buttons and the form grow by one row.
            If Not (DeliveryTypeSession.PrintInvoiceAfterSave AndAlso DeliveryTypeID <> 3) OrElse BaseInfo.PagerNoPrintSetting Is Nothing Then
                CBPagerNumber.Visible = False
                MelliCodeTxt.Location = New Point(MelliCodeTxt.Location.X, MelliCodeTxt.Location.Y - 40)
                MobileTxt.Location = New Point(MobileTxt.Location.X, MobileTxt.Location.Y - 40)
                FullNameTxt.Location = New Point(FullNameTxt.Location.X, FullNameTxt.Location.Y - 40)
                FatherNameTxt.Location = New Point(FatherNameTxt.Location.X, FatherNameTxt.Location.Y - 40)
                NUD_Age.Location = New Point(NUD_Age.Location.X, NUD_Age.Location.Y - 40)
            Else
                SaveButt.Location = New Point(SaveButt.Location.X, SaveButt.Location.Y + 40)
                PayCard.Location = New Point(PayCard.Location.X, PayCard.Location.Y + 40)
                Me.Height = Me.Height + 40
            End If

            ' `Or` evaluates both operands; either flag being true shows the national-code row.
            If General.IsPolicyCode Or DeliveryTypeSession.ReqMellicode Then
                MelliCodeTxt.Visible = True
                SaveButt.Location = New Point(SaveButt.Location.X, SaveButt.Location.Y + 40)
                PayCard.Location = New Point(PayCard.Location.X, PayCard.Location.Y + 40)
                Me.Height = Me.Height + 40
            Else
                MobileTxt.Location = New Point(MobileTxt.Location.X, MobileTxt.Location.Y - 40)
                FullNameTxt.Location = New Point(FullNameTxt.Location.X, FullNameTxt.Location.Y - 40)
                FatherNameTxt.Location = New Point(FatherNameTxt.Location.X, FatherNameTxt.Location.Y - 40)
                NUD_Age.Location = New Point(NUD_Age.Location.X, NUD_Age.Location.Y - 40)
            End If

            ' `And` binds tighter than `Or`, so this reads (IsSearchCustomer And CustomerCode = 0)
            ' Or ReqMobile. For example, ReqMobile alone shows the mobile row even for a known
            ' customer.
            If General.IsSearchCustomer And CustomerCode = 0 Or DeliveryTypeSession.ReqMobile Then
                MobileTxt.Visible = True
                SaveButt.Location = New Point(SaveButt.Location.X, SaveButt.Location.Y + 40)
                PayCard.Location = New Point(PayCard.Location.X, PayCard.Location.Y + 40)
                Me.Height = Me.Height + 40
            Else
                FullNameTxt.Location = New Point(FullNameTxt.Location.X, FullNameTxt.Location.Y - 40)
                FatherNameTxt.Location = New Point(FatherNameTxt.Location.X, FatherNameTxt.Location.Y - 40)
                NUD_Age.Location = New Point(NUD_Age.Location.X, NUD_Age.Location.Y - 40)
            End If

            If DeliveryTypeSession.ReqCustomerName Then
                FullNameTxt.Visible = True
                SaveButt.Location = New Point(SaveButt.Location.X, SaveButt.Location.Y + 40)
                PayCard.Location = New Point(PayCard.Location.X, PayCard.Location.Y + 40)
                Me.Height = Me.Height + 40
            Else
                FatherNameTxt.Location = New Point(FatherNameTxt.Location.X, FatherNameTxt.Location.Y - 40)
                NUD_Age.Location = New Point(NUD_Age.Location.X, NUD_Age.Location.Y - 40)
            End If


            ' The father-name row is followed only by the age row, so hiding it moves just
            ' NUD_Age.
            If DeliveryTypeSession.ReqCustomerFatherName Then
                FatherNameTxt.Visible = True
                SaveButt.Location = New Point(SaveButt.Location.X, SaveButt.Location.Y + 40)
                PayCard.Location = New Point(PayCard.Location.X, PayCard.Location.Y + 40)
                Me.Height = Me.Height + 40
            Else
                NUD_Age.Location = New Point(NUD_Age.Location.X, NUD_Age.Location.Y - 40)
            End If


            ' Age is the last optional row, so when it is hidden nothing else has to move.
            If DeliveryTypeSession.ReqCustomerAge Then
                NUD_Age.Visible = True
                SaveButt.Location = New Point(SaveButt.Location.X, SaveButt.Location.Y + 40)
                PayCard.Location = New Point(PayCard.Location.X, PayCard.Location.Y + 40)
                Me.Height = Me.Height + 40
            End If

            ' With tax on, the tax box takes the payable-price slot. Payable price and every
            ' listed control after it move down one row.
            If DeliveryTypeSession.Tax Then
                AddedValueTaxTxt.Visible = True
                AddedValueTaxTxt.Location = PayPriceTxt.Location
                PayPriceTxt.Location = New Point(PayPriceTxt.Location.X, PayPriceTxt.Location.Y + 40)
                CBDeliveryType.Location = New Point(CBDeliveryType.Location.X, CBDeliveryType.Location.Y + 40)
                CourierCostTxt.Location = New Point(CourierCostTxt.Location.X, CourierCostTxt.Location.Y + 40)
                CBSaloon.Location = New Point(CBSaloon.Location.X, CBSaloon.Location.Y + 40)
                CBCompany.Location = New Point(CBCompany.Location.X, CBCompany.Location.Y + 40)
                CBPagerNumber.Location = New Point(CBPagerNumber.Location.X, CBPagerNumber.Location.Y + 40)
                MelliCodeTxt.Location = New Point(MelliCodeTxt.Location.X, MelliCodeTxt.Location.Y + 40)
                MobileTxt.Location = New Point(MobileTxt.Location.X, MobileTxt.Location.Y + 40)
                FullNameTxt.Location = New Point(FullNameTxt.Location.X, FullNameTxt.Location.Y + 40)
                FatherNameTxt.Location = New Point(FatherNameTxt.Location.X, FatherNameTxt.Location.Y + 40)
                NUD_Age.Location = New Point(NUD_Age.Location.X, NUD_Age.Location.Y + 40)
                SaveButt.Location = New Point(SaveButt.Location.X, SaveButt.Location.Y + 40)
                PayCard.Location = New Point(PayCard.Location.X, PayCard.Location.Y + 40)
                Me.Height = Me.Height + 40
            End If


            ' Errors while binding the delivery, saloon and company lists are reported here.
            ' Loading then continues with the customer and discount fields.
            Try
                Dim DelDT As DataTable
                ' Delivery type 3 gets a fixed delivery list, a hidden saloon row, a visible
                ' courier-cost field, and a partner-company list.
                If DeliveryTypeID = 3 Then
                    Try
                        DelDT = New DataTable
                        DelDT.Columns.Add("Title")
                        DelDT.Columns.Add("Value", Type.GetType("System.Int64"))
                        ' Only type-3 entries are copied. If BaseInfo has none, the list is empty
                        ' and the SelectedValue assignment matches nothing.
                        For X = 0 To BaseInfo.DelTypArr.Length - 1
                            If BaseInfo.DelTypArr(X).DelTypeID = 3 Then
                                Dim myrow As DataRow = DelDT.NewRow
                                myrow.Item("Title") = BaseInfo.DelTypArr(X).DelTypeName
                                myrow.Item("Value") = BaseInfo.DelTypArr(X).DelTypeID
                                DelDT.Rows.Add(myrow)
                            End If
                        Next
                        CBDeliveryType.DataSource = DelDT
                        CBDeliveryType.DisplayMember = "Title"
                        CBDeliveryType.ValueMember = "Value"
                        CBDeliveryType.SelectedValue = DeliveryTypeID
                        CBDeliveryType.Enabled = False
                        CBSaloon.Visible = False
                        CourierCostTxt.Visible = True
                        PayCredit.Text = "چک"
                        CompanyID = SetPayBill_Component.CompanyID
                        Dim companyDT = New DataTable
                        ' Fetches the 30 most recent active companies, newest id first.
                        companyDT = GetData("SELECT TOP 30 *  FROM companies  WHERE (activem = 1) ORDER BY id DESC", True, True, True, 30UI, False, True)
                        If companyDT.Rows.Count > 0 Then
                            CBCompany.DataSource = companyDT
                            CBCompany.ValueMember = "id"
                            CBCompany.DisplayMember = "CompanyName"
                            ' Selecting index 0 and then clearing SelectedItem leaves the bound
                            ' list with no company chosen, so the user or the CompanyID below must
                            ' pick one.
                            CBCompany.SelectedIndex = 0
                            CBCompany.SelectedText = ""
                            CBCompany.SelectedItem = Nothing
                            CBCompany.Visible = True
                            ' A nonzero CompanyID counts as True. The credit button is then forced
                            ' visible, even if the rule above hid it, and the company is
                            ' preselected.
                            If CompanyID Then
                                PayCredit.Visible = True
                                CBCompany.SelectedValue = CompanyID
                                PayCredit.Text = "چک شرکت"
                            End If
                        End If
                    Catch ex As Exception
                        ' The error is logged and also shown in a message box, after which the
                        ' outer flow continues.
                        RunExeptionMsg(ex, False)
                        Dim Ret As MsgBoxResult = MsgBox("Error in SetPayBill_Load function \n Detaile:" & ex.ToString)
                    End Try

                Else
                    ' For other delivery types the company list is queried regardless. It is shown
                    ' only when the session allows partner companies and the query returned rows.
                    CompanyID = SetPayBill_Component.CompanyID
                    Dim companyDT As DataTable
                    companyDT = GetData("SELECT TOP 30 *  FROM companies  WHERE (activem = 1) ORDER BY id DESC", True, True, True, 30UI, False, True)
                    If DeliveryTypeSession.IsPartnerCompany AndAlso companyDT.Rows.Count > 0 Then
                        CBCompany.DataSource = companyDT
                        CBCompany.ValueMember = "id"
                        CBCompany.DisplayMember = "CompanyName"
                        CBCompany.SelectedIndex = 0
                        CBCompany.SelectedText = ""
                        CBCompany.SelectedItem = Nothing
                        CBCompany.Visible = True
                    End If
                    SaloonID = SetPayBill_Component.SaloonID
                    ' Saloons are the SaloonCBDT entries with DelTypeID 2. With none, or no table
                    ' at all, the saloon row collapses.
                    If BaseInfo.SaloonCBDT Is Nothing OrElse BaseInfo.SaloonCBDT.ToList.FindAll(Function(x) x.DelTypeID = 2).Count = 0 Then
                        CBSaloon.Visible = False
                        CBCompany.Location = New Point(CBCompany.Location.X, CBCompany.Location.Y - 40)
                        CBPagerNumber.Location = New Point(CBPagerNumber.Location.X, CBPagerNumber.Location.Y - 40)
                        MelliCodeTxt.Location = New Point(MelliCodeTxt.Location.X, MelliCodeTxt.Location.Y - 40)
                        MobileTxt.Location = New Point(MobileTxt.Location.X, MobileTxt.Location.Y - 40)
                        FullNameTxt.Location = New Point(FullNameTxt.Location.X, FullNameTxt.Location.Y - 40)
                        FatherNameTxt.Location = New Point(FatherNameTxt.Location.X, FatherNameTxt.Location.Y - 40)
                        NUD_Age.Location = New Point(NUD_Age.Location.X, NUD_Age.Location.Y - 40)
                        SaveButt.Location = New Point(SaveButt.Location.X, SaveButt.Location.Y - 40)
                        PayCard.Location = New Point(PayCard.Location.X, PayCard.Location.Y - 40)
                        Me.Height = Me.Height - 40
                        ' Without saloons, delivery type 1 is dropped from the delivery list,
                        ' unless the current type is already 1 and NoAlarmOnlySaloon is off. For
                        ' example, with DeliveryTypeID 2, HiddenDelTypeID becomes 1 and only
                        ' type-2 entries remain.
                        If DeliveryTypeID <> 1 OrElse General.NoAlarmOnlySaloon Then
                            HiddenDelTypeID = 1
                        End If
                    Else
                        ' Each saloon row's Value is the entry's DelTypeID, which the filter makes
                        ' 2 for every row.
                        Dim SL = BaseInfo.SaloonCBDT.ToList.FindAll(Function(x) x.DelTypeID = 2).ToArray
                        BindingOK = True
                        Dim SaloonDT As New DataTable
                        SaloonDT.Columns.Add("Title")
                        SaloonDT.Columns.Add("Value", Type.GetType("System.Int64"))
                        For X = 0 To SL.Length - 1
                            Dim sdr As DataRow = SaloonDT.NewRow
                            sdr.Item("Title") = SL(X).DelTypeName
                            sdr.Item("Value") = SL(X).DelTypeID
                            SaloonDT.Rows.Add(sdr)
                        Next
                        CBSaloon.DataSource = SaloonDT
                        CBSaloon.DisplayMember = "Title"
                        CBSaloon.ValueMember = "Value"
                        ' With exactly one saloon, it is preselected and its row is hidden and
                        ' collapsed, so the user never has to choose.
                        If BaseInfo.SaloonCBDT IsNot Nothing AndAlso BaseInfo.SaloonCBDT.ToList.FindAll(Function(x) x.DelTypeID = 2).Count = 1 Then
                            CBSaloon.SelectedValue = SaloonDT.Rows(0).Item("Value")
                            CBSaloon.Visible = False
                            Label5.Visible = False
                            CBCompany.Location = New Point(CBCompany.Location.X, CBCompany.Location.Y - 40)
                            CBPagerNumber.Location = New Point(CBPagerNumber.Location.X, CBPagerNumber.Location.Y - 40)
                            MelliCodeTxt.Location = New Point(MelliCodeTxt.Location.X, MelliCodeTxt.Location.Y - 40)
                            MobileTxt.Location = New Point(MobileTxt.Location.X, MobileTxt.Location.Y - 40)
                            FullNameTxt.Location = New Point(FullNameTxt.Location.X, FullNameTxt.Location.Y - 40)
                            FatherNameTxt.Location = New Point(FatherNameTxt.Location.X, FatherNameTxt.Location.Y - 40)

                            NUD_Age.Location = New Point(NUD_Age.Location.X, NUD_Age.Location.Y - 40)
                            SaveButt.Location = New Point(SaveButt.Location.X, SaveButt.Location.Y - 40)
                            PayCard.Location = New Point(PayCard.Location.X, PayCard.Location.Y - 40)
                            Me.Height = Me.Height - 40
                        End If
                    End If
                    ' This collapse of a hidden company row happens only in the non-3 branch. In
                    ' the type-3 branch the company row keeps its space.
                    If CBCompany.Visible = False Then

                        CBPagerNumber.Location = New Point(CBPagerNumber.Location.X, CBPagerNumber.Location.Y - 40)
                        MelliCodeTxt.Location = New Point(MelliCodeTxt.Location.X, MelliCodeTxt.Location.Y - 40)
                        MobileTxt.Location = New Point(MobileTxt.Location.X, MobileTxt.Location.Y - 40)
                        FullNameTxt.Location = New Point(FullNameTxt.Location.X, FullNameTxt.Location.Y - 40)
                        FatherNameTxt.Location = New Point(FatherNameTxt.Location.X, FatherNameTxt.Location.Y - 40)

                        NUD_Age.Location = New Point(NUD_Age.Location.X, NUD_Age.Location.Y - 40)
                        SaveButt.Location = New Point(SaveButt.Location.X, SaveButt.Location.Y - 40)
                        PayCard.Location = New Point(PayCard.Location.X, PayCard.Location.Y - 40)

                        Me.Height = Me.Height - 40
                    End If
                    Dim DeliveryTypesLDT As New DataTable
                    DeliveryTypesLDT.Columns.Add("Title")
                    DeliveryTypesLDT.Columns.Add("Value", Type.GetType("System.Int64"))

                    ' Entries qualify when CPVCCInfo is set, their ID is 1 or 2, and they are not
                    ' the hidden type.
                    For X = 0 To BaseInfo.DelTypArr.Length - 1
                        If BaseInfo.DelTypArr(X).CPVCCInfo AndAlso BaseInfo.DelTypArr(X).DelTypeID <= 2 AndAlso BaseInfo.DelTypArr(X).DelTypeID <> HiddenDelTypeID Then
                            If BaseInfo.DelTypArr(X).DelTypeID <= 2 Then
                                Dim myrow As DataRow = DeliveryTypesLDT.NewRow
                                myrow.Item("Title") = BaseInfo.DelTypArr(X).DelTypeName
                                myrow.Item("Value") = BaseInfo.DelTypArr(X).DelTypeID
                                DeliveryTypesLDT.Rows.Add(myrow)
                            End If
                        End If
                    Next
                    ' A single qualifying type is selected and locked, and its row is hidden.
                    ' Every row below, including the saloon row, moves up.
                    If DeliveryTypesLDT IsNot Nothing AndAlso DeliveryTypesLDT.Rows.Count = 1 Then
                        CBDeliveryType.DataSource = DeliveryTypesLDT
                        CBDeliveryType.DisplayMember = "Title"
                        CBDeliveryType.ValueMember = "Value"
                        CBDeliveryType.SelectedValue = DeliveryTypesLDT.Rows(0).Item("Value")
                        CBDeliveryType.Enabled = False
                        CBDeliveryType.Visible = False
                        Lb_DeliveryType.Visible = False
                        CBSaloon.Location = New Point(CBSaloon.Location.X, CBSaloon.Location.Y - 40)
                        CBCompany.Location = New Point(CBCompany.Location.X, CBCompany.Location.Y - 40)
                        CBPagerNumber.Location = New Point(CBPagerNumber.Location.X, CBPagerNumber.Location.Y - 40)
                        MelliCodeTxt.Location = New Point(MelliCodeTxt.Location.X, MelliCodeTxt.Location.Y - 40)
                        MobileTxt.Location = New Point(MobileTxt.Location.X, MobileTxt.Location.Y - 40)
                        FullNameTxt.Location = New Point(FullNameTxt.Location.X, FullNameTxt.Location.Y - 40)
                        FatherNameTxt.Location = New Point(FatherNameTxt.Location.X, FatherNameTxt.Location.Y - 40)

                        NUD_Age.Location = New Point(NUD_Age.Location.X, NUD_Age.Location.Y - 40)
                        SaveButt.Location = New Point(SaveButt.Location.X, SaveButt.Location.Y - 40)
                        PayCard.Location = New Point(PayCard.Location.X, PayCard.Location.Y - 40)
                        Me.Height = Me.Height - 40
                    Else
                        ' Otherwise a blank entry with value 0 is appended last as a no-choice
                        ' option. If no type qualified, it is the only entry.
                        Dim rr = DeliveryTypesLDT.NewRow
                        rr.Item("Title") = ""
                        rr.Item("Value") = 0
                        DeliveryTypesLDT.Rows.Add(rr)
                        CBDeliveryType.DataSource = DeliveryTypesLDT
                        CBDeliveryType.DisplayMember = "Title"
                        CBDeliveryType.ValueMember = "Value"
                        CBDeliveryType.SelectedValue = DeliveryTypeID
                    End If
                    ' With several saloons the saloon row is shown. For a delivery type other than
                    ' 1, the saloon selection is cleared and the list disabled.
                    If BaseInfo.SaloonCBDT IsNot Nothing AndAlso BaseInfo.SaloonCBDT.ToList.FindAll(Function(x) x.DelTypeID = 2).Count > 1 Then
                        CBSaloon.Visible = True
                        Label5.Visible = True
                        If DeliveryTypeID <> 1 Then
                            CBSaloon.SelectedValue = DBNull.Value
                            CBSaloon.Enabled = False
                        Else
                            ' For type 1, the delivery list jumps to its first row and any
                            ' previously chosen saloon (SaloonID > 0) is restored.
                            CBDeliveryType.SelectedIndex = 0
                            If SaloonID > 0 Then
                                CBSaloon.SelectedValue = SaloonID
                            End If
                        End If
                    Else
                        ' With zero or one saloon the row stays hidden, but a saved positive
                        ' SaloonID is still applied to the list.
                        CBSaloon.Visible = False
                        Label5.Visible = False
                        If SaloonID > 0 Then
                            CBSaloon.SelectedValue = SaloonID
                        End If
                    End If

                End If
            Catch ex As Exception
                RunExeptionMsg(ex, False)
                Dim Ret As MsgBoxResult = MsgBox("Error in SetPayBill_Load function \n Detaile:" & ex.ToString)
            End Try
            ' `Or` evaluates all three flags; the customer-code box appears if any of them is set.
            NUDCustomerCode.Visible = DeliveryTypeSession.ReqCustomerRegister Or General.IsSearchCustomer Or General.IsBonPayment
            NUDCustomerCode.Value = CustomerCode
            FullNameTxt.Text = Customer.FullName
            ' The customer's mobile is used only if, after spaces are removed, it is non-empty and
            ' starts with "9". Otherwise the component's Mobile fills the box below.
            If Customer.Mobile IsNot Nothing AndAlso Customer.Mobile.Replace(" ", "").Length > 0 AndAlso Customer.Mobile.Replace(" ", "")(0) = "9" Then
                MobileTxt.Text = Customer.Mobile
            End If

            If NUDCustomerCode.Visible Then
                SaveButt.Location = New Point(SaveButt.Location.X, SaveButt.Location.Y + 40)
                PayCard.Location = New Point(PayCard.Location.X, PayCard.Location.Y + 40)
                ' The customer-code box sits 45 pixels above the card row's new position.
                NUDCustomerCode.Location = New Point(NUDCustomerCode.Location.X, PayCard.Location.Y - 45)
                Me.Height = Me.Height + 40
            End If

            ' The other payment buttons share PayCard's row, and the pay-type list shares the save
            ' button's row, after all vertical shifts are done.
            PayBon.Location = New Point(PayBon.Location.X, PayCard.Location.Y)
            PayCredit.Location = New Point(PayCredit.Location.X, PayCard.Location.Y)
            PayComplex.Location = New Point(PayComplex.Location.X, PayCard.Location.Y)
            CBPayType.Location = New Point(CBPayType.Location.X, SaveButt.Location.Y)
            CBPagerNumber.SelectedValue = PagerNumber
            MelliCodeTxt.Text = MelliCode
            If MobileTxt.Text Is Nothing OrElse MobileTxt.Text = "" Then
                MobileTxt.Text = Mobile
            End If
            ' Amounts are divided by MoneyDivision and rounded to the nearest whole number, with
            ' halves going to even. If MoneyDivision were 10, 1,250,000 would show as "125,000".
            ' The "###,###" format shows zero as empty text. A negative result throws
            ' OverflowException, which goes to the outer handler.
            CourierCostTxt.Text = Convert.ToUInt64(CourierCost / MoneyDivision).ToString("###,###")
            ' The total shown includes the added-value tax.
            TPriceTxt.Text = Convert.ToUInt64((TotalPrice + AddedValueTax) / MoneyDivision).ToString("###,###")

            ' Payable price can be edited only when the session allows price reduction.
            PayPriceTxt.Enabled = DeliveryTypeSession.PayReduction
            AddedValueTaxTxt.Enabled = False

            Discount = SetPayBill_Component.Discount
            DiscountPercent = SetPayBill_Component.DiscountPercent

            ' A fixed discount amount takes precedence over a stored percentage; a nonzero value
            ' counts as True.
            If Discount Then
                DiscountTxt.Text = (Discount / MoneyDivision).ToString("###,###")
                ' The percent is kept to two decimals. For example, a discount of 12,000 on a
                ' price plus tax of 100,000 gives 0.12 × 10000 = 1200, then 1200 / 100 = 12.
                DiscountPer.Value = CInt(Discount / (SetPayBill_Component.TPrice + SetPayBill_Component.AddedValueTax) * 10000.0) / 100
                ' Percents one away from a multiple of 5 snap to it. For example, 11 becomes 10
                ' and 14 becomes 15, while 12 or 12.5 stay as they are.
                If (DiscountPer.Value - 1) Mod 5 = 0 Then
                    DiscountPer.Value -= 1
                ElseIf (DiscountPer.Value + 1) Mod 5 = 0 Then
                    DiscountPer.Value += 1
                End If
            ElseIf DiscountPercent Then
                ' The amount is derived from the percent. For example, 10% of a price plus tax of
                ' 200,000 gives 20,000.
                Discount = (DiscountPercent * (SetPayBill_Component.TPrice + SetPayBill_Component.AddedValueTax)) / 100
                DiscountPer.Value = DiscountPercent
                DiscountTxt.Text = (Discount / MoneyDivision).ToString("###,###")
            Else
                ' Assigning 0 to Text sets the text "0".
                DiscountTxt.Text = 0
            End If

            ' The handler is called directly so its logic runs once with the final values, whether
            ' or not the assignments above raised ValueChanged.
            DiscountPer_ValueChanged(DiscountPer, Nothing)

            ' The customer's stored delivery type is applied only in the plain case: no
            ' delivery-type control, no bound saloon list, no printing or policy code, and no
            ' card, Bon or credit payment. The middle term reads (Not ReqCustomerRegister) Or
            ' (NewOrder And CustomerCode = 0). The selection handler is called with Nothing
            ' arguments.
            If Not DeliveryTypeSession.ControllDeliveryType And Not BindingOK And (Not DeliveryTypeSession.ReqCustomerRegister Or NewOrder And CustomerCode = 0) And Not DeliveryTypeSession.PrintInvoiceAfterSave And Not General.IsPolicyCode And Not General.IsCardPayment And Not General.IsBonPayment And Not General.IsCreditSale Then
                CBDeliveryType.SelectedValue = BaseInfo.CurrentCustomer.DeliveryTypeId
                CBDeliveryType_SelectionChangeCommitted(Nothing, Nothing)
            End If

            ' Each caption label copies its control's final visibility. The customer-select button
            ' follows the full-name box.
            Lb_TPrice.Visible = TPriceTxt.Visible
            Lb_Discount.Visible = DiscountTxt.Visible
            Lb_DiscountPer.Visible = DiscountPer.Visible
            Lb_DeliveryType.Visible = CBDeliveryType.Visible
            Label5.Visible = CBSaloon.Visible
            Lb_PayablePrice.Visible = PayPriceTxt.Visible
            Lb_Pager.Visible = CBPagerNumber.Visible
            Lb_MelliCode.Visible = MelliCodeTxt.Visible
            Lb_CourierCost.Visible = CourierCostTxt.Visible
            Lb_PartnerCompany.Visible = CBCompany.Visible
            Lb_CustomerCode.Visible = NUDCustomerCode.Visible
            Lb_Tax.Visible = AddedValueTaxTxt.Visible
            Lb_Mobile.Visible = MobileTxt.Visible
            Lb_FullName.Visible = FullNameTxt.Visible
            Lb_FatherName.Visible = FatherNameTxt.Visible
            Lb_Age.Visible = NUD_Age.Visible
            Butt_SelCustomerCode.Visible = FullNameTxt.Visible

            ' Labels are aligned only now, after every shift above, so each one sits on its
            ' control's final row.
            Lb_TPrice.Location = New Point(Lb_TPrice.Location.X, TPriceTxt.Location.Y)
            Lb_Discount.Location = New Point(Lb_Discount.Location.X, DiscountTxt.Location.Y)
            Lb_DiscountPer.Location = New Point(Lb_DiscountPer.Location.X, DiscountPer.Location.Y)
            Lb_DeliveryType.Location = New Point(Lb_DeliveryType.Location.X, CBDeliveryType.Location.Y)
            Label5.Location = New Point(Label5.Location.X, CBSaloon.Location.Y)
            Lb_PayablePrice.Location = New Point(Lb_PayablePrice.Location.X, PayPriceTxt.Location.Y)
            Lb_Pager.Location = New Point(Lb_Pager.Location.X, CBPagerNumber.Location.Y)
            Lb_MelliCode.Location = New Point(Lb_MelliCode.Location.X, MelliCodeTxt.Location.Y)
            Lb_CourierCost.Location = New Point(Lb_CourierCost.Location.X, CourierCostTxt.Location.Y)
            Lb_PartnerCompany.Location = New Point(Lb_PartnerCompany.Location.X, CBCompany.Location.Y)
            Lb_CustomerCode.Location = New Point(Lb_CustomerCode.Location.X, NUDCustomerCode.Location.Y)
            Lb_Tax.Location = New Point(Lb_Tax.Location.X, AddedValueTaxTxt.Location.Y)
            Lb_Mobile.Location = New Point(Lb_Mobile.Location.X, MobileTxt.Location.Y)
            Lb_FullName.Location = New Point(Lb_FullName.Location.X, FullNameTxt.Location.Y)
            Lb_FatherName.Location = New Point(Lb_FatherName.Location.X, FatherNameTxt.Location.Y)
            Lb_Age.Location = New Point(Lb_Age.Location.X, NUD_Age.Location.Y)
            ' The select button sits beside the customer-code box when that box is shown, and the
            ' name box is then set to the mobile box's width. Otherwise the button sits beside the
            ' name box.
            If NUDCustomerCode.Visible Then
                Butt_SelCustomerCode.Location = New Point(Butt_SelCustomerCode.Location.X, NUDCustomerCode.Location.Y)
                FullNameTxt.Width = MobileTxt.Width
            Else
                Butt_SelCustomerCode.Location = New Point(Butt_SelCustomerCode.Location.X, FullNameTxt.Location.Y)
            End If
        Catch ex As Exception
            ' Any error outside the inner handler ends the remaining layout steps and is passed to
            ' RunExeptionMsg.
            RunExeptionMsg(ex, True)
        End Try

    End Sub
End Class
End Namespace
