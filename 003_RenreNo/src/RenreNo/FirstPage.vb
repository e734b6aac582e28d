' Builds the start page: on load it runs InitializePOS, then shows or hides each module button
' according to HasAccess checks. It lays the visible buttons out in a centred row with icons and
' stretches a background image over the form. Clicking any of the eight buttons opens the matching
' form through the shared opened-forms manager.
Imports RenreNo.FirstPage
Imports System.Runtime.InteropServices
Imports SergeUtils
Imports Microsoft.VisualBasic.PowerPacks

Namespace RenreNo
Public Class FirstPage
    Private Sub FirstPage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            InitializePOS()

            Dim btns As Button() = {StoreSettingButt, CustomersButt, GoodsButt, ReportButt, AccountingButt, StoreButt, PayrollButt}
            ' Icon file names line up with btns by index, so both arrays must keep the same order.
            Dim names = {"Setting.png", "Customer.png", "Inventory.png", "Reporting.png", "Accounting.png", "Store.png", "Wallet.png"}

            Dim btnAddList = New List(Of Button)
            GoodsButt.Visible = HasAccess("FirstPage") Or HasAccess("Suppliers") Or HasAccess("Orders") Or HasAccess("UpdateGoods")
            OrderButt.Visible = HasAccess("Orders")
            StoreSettingButt.Visible = HasAccess("StoreSetting") Or HasAccess("StoreSettingSell")
            ReportButt.Visible = HasAccess("ReportMoneyFlow")
            StoreButt.Visible = HasAccess("StoreTransfers")
            AccountingButt.Visible = HasAccess("AccountManagement")
            PayrollButt.Visible = HasAccess("Expenses")
            CustomersButt.Visible = HasAccess("Environment") Or HasAccess("UserManagement") Or HasAccess("ShippingPrices")
            Dim count = 1
            ' CShort(True) is -1, so the sum is minus the number of visible buttons, and Math.Abs
            ' turns it into that count; OrderButt is neither counted here nor repositioned below.
            Dim factor As Short = Math.Abs(CShort(StoreSettingButt.Visible) + CShort(ReportButt.Visible) + CShort(StoreButt.Visible) + CShort(AccountingButt.Visible) + CShort(CustomersButt.Visible) + CShort(GoodsButt.Visible) + CShort(PayrollButt.Visible))
            Dim butIndex = 0
            For Each btn In btns

                If btn.Visible Then
                    btnAddList.Add(btn)
                    ' Each slot is the button width plus 25 pixels, and the row is centred and
                    ' fills from the right: with Width 1000, slot 100 and factor 3, the visible
                    ' buttons land at x 550, 450 and 350.
                    btn.Location = New Point((Me.Width / 2) + ((factor * (btn.Width + 25)) / 2) - ((btn.Width + 25) * (count)), btn.Location.Y)
                    count += 1
                    Dim im As Image = GetResource("IconButtons/" & names(butIndex) & "")
                    ' A missing resource leaves the button's existing background image in place.
                    If im IsNot Nothing Then btn.BackgroundImage = im
                End If
                ' Advances for hidden buttons too, keeping names(butIndex) matched to the current
                ' button.
                butIndex += 1
            Next
            Me.BackgroundImageLayout = ImageLayout.Stretch
            Me.BackgroundImage = GetResource("Background")

        Catch ex As Exception
            ' Any failure is logged, and the form still opens with whatever was set up before the
            ' failure.
            CurrentLogger.LogException(ex, True)
        End Try
    End Sub

    Private Sub ButtClicked(sender As Button, e As EventArgs) Handles StoreSettingButt.Click, CustomersButt.Click, GoodsButt.Click, ReportButt.Click, AccountingButt.Click, StoreButt.Click, PayrollButt.Click, OrderButt.Click
        ' Dispatches on the control name, so each handled button needs a distinct Name.
        Select Case sender.Name
            Case ReportButt.Name
                FormsNames.CurrentOpenedFormsManager.OpenForm(FormsNames.Report)
            Case GoodsButt.Name
                FormsNames.CurrentOpenedFormsManager.OpenForm(FormsNames.GoodsForm)
            Case StoreSettingButt.Name
                FormsNames.CurrentOpenedFormsManager.OpenForm(FormsNames.StoreSetting)
            Case AccountingButt.Name
                FormsNames.CurrentOpenedFormsManager.OpenForm(FormsNames.AccountingForm)
            Case StoreButt.Name
                FormsNames.CurrentOpenedFormsManager.OpenForm(FormsNames.StoreWareHouse)
            Case CustomersButt.Name
                FormsNames.CurrentOpenedFormsManager.OpenForm(FormsNames.Customers)
            Case PayrollButt.Name
                FormsNames.CurrentOpenedFormsManager.OpenForm(FormsNames.PayrollForm)
            Case OrderButt.Name
                FormsNames.CurrentOpenedFormsManager.OpenForm(FormsNames.Orders)
        End Select
    End Sub
End Class
End Namespace
