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
    Public Sub ChangePass_refuses_the_old_password_of_another_user_of_the_role()
        Dim roleId As Integer = CInt(Scalar("INSERT INTO Roles (RollName) VALUES (@p0); SELECT CAST(SCOPE_IDENTITY() AS int)", "role " & Guid.NewGuid().ToString("N")))
        Scalar("INSERT INTO Users (PersonalID, RollID, PassWord, ColX, ColAJ, [אלאייווה]) VALUES (1, @p0, N'mine', N'me', 1, N'13')", roleId)
        Scalar("INSERT INTO Users (PersonalID, RollID, PassWord, ColX, ColAJ, [אלאייווה]) VALUES (2, @p0, N'theirs', N'other', 1, N'13')", roleId)
        Dim frm As New ChangePass With {.PersonalID = 1, .RollID = roleId, .PassWord = True}
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            frm.OldPassTxt.Text = "theirs"
            frm.NewPassTxt.Text = "new"
            frm.reNewPassTxt.Text = "new"
            MessageBoxes.Answer(Sub() frm.Save.PerformClick())
            Assert.Equal("mine", Scalar("SELECT PassWord FROM Users WHERE RollID = @p0 AND PersonalID = 1", roleId))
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
