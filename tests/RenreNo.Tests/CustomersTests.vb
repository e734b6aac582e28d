Imports System.Reflection
Imports RenreNo

''' <summary>
''' The customer screen (MenuCustomers) as FirstPage makes it, on the program's database through the
''' SQL Server stand-in.
''' </summary>
Public Class CustomersTests
    Implements IDisposable

    Private ReadOnly frm As MenuCustomers

    Public Sub New()
        MessageBoxes.Answer(Sub() Sys.Lang = MC.Language.Fa)
        GB.CurrentUser = New GB.UserInfo With {.UserName = "manager", .AccessLevel = 0, .UserP = "all"}
        GB.LoginOK = True
        frm = New MenuCustomers
        MakeWindows(frm)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
        GB.CurrentUser = Nothing
        GB.LoginOK = False
    End Sub

    ''' <summary>Searches the customers as the user does: the day range, the text, the search button.</summary>
    Private Sub Search(ByVal text As String)
        frm.CBIYear.Text = "1400" : frm.CBIMonth.Text = "01" : frm.CBIDay.Text = "01"
        frm.CBDYear.Text = "1410" : frm.CBDMonth.Text = "12" : frm.CBDDay.Text = "29"
        frm.SearchCustomerTxt.Text = text
        MessageBoxes.Answer(Sub() Press(frm.SearchCustomerButt))
    End Sub

    ''' <summary>Types customers into the list, each edit of a number marking its row changed.</summary>
    Private Sub TypeCustomers(ByVal ParamArray nameAndMobile As String())
        Dim table As DataTable = CType(frm.DGVCustomer.DataSource, DataTable)
        For i As Integer = 0 To nameAndMobile.Length - 1 Step 2
            Dim row As DataRow = table.NewRow()
            row("FullName") = nameAndMobile(i)
            row("Mobile") = nameAndMobile(i + 1)
            table.Rows.Add(row)
        Next
        ' Mono's grid shows the table's rows as they are when it is bound to it.
        frm.DGVCustomer.DataSource = table.Copy()
        For i As Integer = 0 To table.Rows.Count - 1
            frm.DGVCustomer.Rows(i).Cells(frm.ChangedCol.Name).Value = True
        Next
    End Sub

    <Fact>
    Public Sub Customers_added_in_the_list_are_saved_and_a_bad_mobile_is_refused()
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Search(tag)
        TypeCustomers("first " & tag, "09120000001", "second " & tag, "09120000002", "third " & tag, "0912x")

        Dim shown As List(Of String) = MessageBoxes.Answer(Sub() Press(frm.SaveCustomer))
        Assert.Contains(shown, Function(t) t IsNot Nothing AndAlso t.Contains("0912x"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Customer WHERE FullName LIKE @p0", "%" & tag)))

        CType(frm.DGVCustomer.DataSource, DataTable).Rows(2).Delete()
        MessageBoxes.Answer(Sub() Press(frm.SaveCustomer))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Customer WHERE FullName LIKE @p0", "%" & tag)))
    End Sub

    <Fact>
    Public Sub A_customer_is_found_by_phone()
        Dim phone As String = "021" & New Random().Next(1000000, 9999999)
        Scalar("INSERT INTO Customer (FullName, Phone) VALUES (@p0, @p1)", "caller " & phone, phone)

        Search(phone)

        Dim names = frm.DGVCustomer.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(frm.FullNameCol.Name).Value)).ToList()
        Assert.Equal({"caller " & phone}, names)
    End Sub
    <Fact>
    Public Sub A_courier_added_in_the_couriers_list_is_saved()
        Dim name As String = "courier " & Guid.NewGuid().ToString("N").Substring(0, 8)
        MessageBoxes.Answer(Sub() OpenTab(frm.TabControl1, frm.TabCuriers))
        Dim table As DataTable = CType(frm.DGVCourier.DataSource, DataTable)
        Dim row As DataRow = table.NewRow()
        row("FullName") = name : row("Phone") = "02188776655" : row("Mobile") = "09121112233"
        row("Commission") = "10" : row("IDCardNo") = "1234" : row("NationalCardNo") = "0012345678"
        table.Rows.Add(row)
        ' Mono's grid shows the table's rows as they are when it is bound to it.
        frm.DGVCourier.DataSource = table.Copy()

        MessageBoxes.Answer(Sub() Press(frm.SaveCurier))

        Assert.Equal("09121112233", Scalar("SELECT Mobile FROM tblPick WHERE FullName = @p0", name))
    End Sub
End Class

''' <summary>
''' The customer and setting screens stop their Load at a hidden string, and Mono then closes them,
''' so the tests press their buttons on the form as made (a button of a form not shown ignores
''' PerformClick, and its tabs raise no change).
''' </summary>
Public Module Buttons
    Public Sub Press(ByVal button As Button)
        GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(button, {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks a cell of a grid, as the user's click raises it.</summary>
    Public Sub ClickCell(ByVal grid As DataGridView, ByVal column As Integer, ByVal row As Integer)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, {New DataGridViewCellEventArgs(column, row)})
    End Sub

    ''' <summary>Makes the windows of a form's controls (without its Load), as showing it would.</summary>
    Public Sub MakeWindows(ByVal control As Control)
        Dim made As IntPtr = control.Handle
        For Each child As Control In control.Controls
            MakeWindows(child)
        Next
    End Sub

    Public Sub OpenTab(ByVal tabs As TabControl, ByVal page As TabPage)
        tabs.SelectedTab = page
        Try
            GetType(TabControl).GetMethod("OnSelectedIndexChanged", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(tabs, {EventArgs.Empty})
        Catch ex As TargetInvocationException
            Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
        End Try
    End Sub
End Module
