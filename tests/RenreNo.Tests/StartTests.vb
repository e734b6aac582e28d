Imports RenreNo

Public Class StartTests

    Public Sub New()
        GB.CurrentUser = Nothing
        GB.LoginOK = False
    End Sub

    <Fact>
    Public Sub Login_refuses_a_password_no_user_has()
        Dim frm As New Login
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            frm.PassWordTxt.Text = "not-a-password"
            MessageBoxes.Answer(Sub() frm.LoginButt.PerformClick())
            Assert.True(frm.Label4.Visible)
            Assert.False(GB.LoginOK)
            Assert.False(frm.IsDisposed)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub Login_refuses_an_empty_password_with_its_message()
        MessageBoxes.Answer(Sub() Sys.Lang = MC.Language.Fa)
        Dim frm As New Login
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            frm.PassWordTxt.Text = "   "
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() frm.LoginButt.PerformClick())
            Assert.Contains(A.Str_Language_Txt(95), shown)
            Assert.False(GB.LoginOK)
            Assert.False(frm.IsDisposed)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub ChangePass_refuses_a_confirmation_that_differs()
        Dim frm As New ChangePass With {.PassWord = True}
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            frm.OldPassTxt.Text = "old"
            frm.NewPassTxt.Text = "new1"
            frm.reNewPassTxt.Text = "new2"
            Dim shown As List(Of String) = MessageBoxes.Answer(Sub() frm.Save.PerformClick())
            Assert.Single(shown)
            Assert.False(frm.IsDisposed)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub FirstPage_shows_only_the_parts_the_user_may_use()
        GB.CurrentUser.UserName = "cashier"
        GB.CurrentUser.AccessLevel = 2
        GB.CurrentUser.UserP = "ReportMoneyFlow,StoreTransfers"
        GB.LoginOK = True
        Dim frm As New FirstPage
        Try
            frm.Show()
            Assert.True(frm.ReportButt.Visible)
            Assert.True(frm.StoreButt.Visible)
            Assert.False(frm.OrderButt.Visible)
            Assert.False(frm.StoreSettingButt.Visible)
            Assert.False(frm.GoodsButt.Visible)
            Assert.False(frm.AccountingButt.Visible)
            Assert.False(frm.PayrollButt.Visible)
        Finally
            frm.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub FirstPage_shows_nothing_before_a_login()
        Dim frm As New FirstPage
        Try
            frm.Show()
            Assert.False(frm.OrderButt.Visible)
            Assert.False(frm.ReportButt.Visible)
            Assert.False(frm.CustomersButt.Visible)
        Finally
            frm.Dispose()
        End Try
    End Sub
End Class
