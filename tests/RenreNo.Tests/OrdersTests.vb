Imports A
Imports RenreNo

''' <summary>
''' The order module: an order saved as AddToOrder saves it (Common.DoAddToOrder;
''' AddToOrder itself builds its lines with hidden list marks and stops there) and the touch
''' screen's order lists' counts (OrderFunctions.RefreshOrders; its list queries are hidden
''' strings, so it stops after the counts), on the program's database through the stand-in.
''' </summary>
Public Class OrdersTests

    Public Sub New()
        MessageBoxes.Answer(Sub() Sys.Lang = MC.Language.Fa)
    End Sub

    Private Shared Function Save(ByVal id As Guid, ByVal branch As Integer, ByVal paid As Long) As DataTable
        Dim payments As Payment() = If(paid = 0, Nothing, {New Payment With {.PayBillTypeID = 1, .Amount = paid}})
        Return Common.DoAddToOrder(id, "[25000]", "[12]", "[Tea]", "[1]", paid = 0, payments, 0, 4, 2, 0, Nothing, 0, 0, 1, "[PDF]", "[]", "[]", "[0]",
                                   branch, 0, "", 0, 0, "[]", "[0]", 0L, 0, 0L, Nothing, False, 1, 0, 0, "")
    End Function

    <Fact>
    Public Sub Saved_orders_are_numbered_in_their_day_and_counted_for_their_branch_only()
        Dim branch As Integer = New Random().Next(1000, 1000000)
        Dim first As DataTable = Save(Guid.Empty, branch, 25000)
        Dim id As Guid = CType(first.Rows(0)(2), Guid)
        Dim number As Integer = CInt(first.Rows(0)(0))
        Dim second As DataTable = Save(Guid.Empty, branch, 0)
        Assert.Equal(number + 1, CInt(second.Rows(0)(0)))
        Assert.Equal(number, CInt(Save(id, branch, 25000).Rows(0)(0)))
        Save(Guid.Empty, branch + 1, 25000)

        DataFunctions.CurrentBranch = New DataFunctions.Branch With {.ID = branch}
        Try
            Record.Exception(Sub() MessageBoxes.Answer(Sub() OrderFunctions.RefreshOrders(True, False, {False, True, False, False})))
        Finally
            DataFunctions.CurrentBranch = DataFunctions.Branches(0)
        End Try
        Assert.Equal(2UL, OrderStats.ActiveOrdersCount)
        Assert.Equal(1UL, OrderStats.PayBilledCount)
        Assert.Equal(2UL, OrderStats.NewOrdersCount)
        Assert.Equal(25000L, OrderStats.TotalPrice)
        Assert.Equal(2L, OrderStats.OrdersCount)
    End Sub

    <Fact>
    Public Sub Refresh_without_the_database_server_ends_quietly_with_the_cursor_back()
        Dim connection As String = DataAccess.ConnectionString
        DataAccess.ConnectionString = "Data Source=127.0.0.1,1;Initial Catalog=RenreNo;User ID=RenreNo;Password=RenreNo;Connect Timeout=3"
        Dim shown As List(Of String)
        Try
            shown = MessageBoxes.Answer(Sub() OrderFunctions.RefreshOrders(True, False, {False, True, True, True}))
        Finally
            DataAccess.ConnectionString = connection
        End Try
        Assert.Empty(shown)
        Assert.Equal(Cursors.Default, SalesForms.OrdersForm.Cursor)
    End Sub
End Class
