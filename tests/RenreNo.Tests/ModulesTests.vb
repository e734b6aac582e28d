Imports System.Data.SqlClient
Imports A

Public Class ModulesTests

    <Fact>
    Public Sub Price_total_counts_each_line_once_more_per_level()
        Dim lines As Db.LineItem() = {
            New Db.LineItem With {.Quantity = 2, .Level = 0},
            New Db.LineItem With {.Quantity = 3, .Level = 1}}
        Assert.Equal(2 + 3 * 2, MainModule.CalculateTotal(lines))
    End Sub

    <Fact>
    Public Sub Branch_closing_is_the_voucher_of_that_branch_and_register()
        ' Branch 1 register 2 and branch 12 register 1 of one year: the first is asked for.
        Dim year As Integer = New Random().Next(1, Integer.MaxValue)
        Using cn As New SqlConnection(Global.My.MySettings.Default.ConnectionString)
            cn.Open()
            Dim cmd As New SqlCommand("INSERT INTO cSystem (SystemId, BranchId, RegisterNo, YearId, Voucher) VALUES (@Id1, 12, 1, @Year, N'branch 12'), (@Id2, 1, 2, @Year, N'branch 1 register 2')", cn)
            cmd.Parameters.AddWithValue("@Id1", Guid.NewGuid())
            cmd.Parameters.AddWithValue("@Id2", Guid.NewGuid())
            cmd.Parameters.AddWithValue("@Year", year)
            cmd.ExecuteNonQuery()
        End Using
        Assert.Equal("branch 1 register 2", cDatabase.GetBranchClosingBytes(year, 2, 1))
    End Sub
End Class
