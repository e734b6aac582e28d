Imports System.Data.SqlClient
Imports System.Windows.Forms
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The editor's SQL Server jobs against the stand-in (stubs/SqlServer on 127.0.0.1:14330). The
' message boxes the editor shows are closed as they open, and their captions kept.
Public Class EditorSqlTests
    Private Const Stub As String = "Data Source=127.0.0.1,14330;Initial Catalog=RenreNo;User ID=RenreNo;Password=RenreNo"
    Private ReadOnly Captions As New List(Of String)

    Private Function Editor() As Global.ChangeAppset.ChangeAppset1
        Dim Closer As New Timer With {.Interval = 50}
        AddHandler Closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If f.GetType().Name.Contains("MessageBox") Then
                                            Captions.Add(f.Text)
                                            f.Close()
                                        End If
                                    Next
                                End Sub
        Closer.Start()
        Dim e As New Global.ChangeAppset.ChangeAppset1()
        e.SQLServerComputerNameText.Text = "127.0.0.1"
        e.SQLServerInstanceNameText.Text = ",14330"
        e.SQLServerUsernameText.Text = "RenreNo"
        e.SQLServerPasswordText.Text = "RenreNo"
        e.DataBaseNameText.Text = "RenreNo"
        AddHandler e.Disposed, Sub() Closer.Dispose()
        e.Show()
        Return e
    End Function

    <Fact>
    Public Sub LoginTestSaysWhetherTheLoginWorks()
        Using e = Editor()
            e.DataBaseName.PerformClick()
            e.SQLServerPasswordText.Text = "renreno"
            e.DataBaseName.PerformClick()
        End Using
        Assert.Equal({"پیام سیستم", "خطا"}, Captions.ToArray())
    End Sub

    <Fact>
    Public Sub ModuleSwitchReadsBackFromAppsettings()
        Using Con As New SqlConnection(Stub)
            Con.Open()
            Dim Cmd As New SqlCommand("DELETE FROM appsettings; INSERT INTO appsettings (ID, Opt_Int05) VALUES (6, 0)", Con)
            Cmd.ExecuteNonQuery()
        End Using
        Using e = Editor()
            e.DataBaseName.PerformClick()
            Assert.False(e.CBStore.Checked)
            e.CBStore.Checked = True
        End Using
        Using Con As New SqlConnection(Stub)
            Con.Open()
            Assert.Equal(1, CInt(New SqlCommand("SELECT Opt_Int05 FROM appsettings WHERE ID=6", Con).ExecuteScalar()))
        End Using
        Assert.Equal({"پیام سیستم", "پیام سیستم"}, Captions.ToArray())
    End Sub
End Class
