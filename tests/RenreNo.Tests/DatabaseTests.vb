Imports System.Data.SqlClient
Imports RenreNo

''' <summary>
''' The program's database through its own setting (My.Settings.ConnectionString), served by the
''' SQL Server stand-in (stubs/start.sh).
''' </summary>
Public Class DatabaseTests

    Public Sub New()
        GB.CurrentUser = Nothing
        GB.LoginOK = False
    End Sub

    ''' <summary>Adds a role and a user of it with the login's right (13); returns the role's id.</summary>
    Private Shared Function AddUser(ByVal name As String, ByVal password As String) As Integer
        Using cn As New SqlConnection(Global.My.MySettings.Default.ConnectionString)
            cn.Open()
            Dim cmd As New SqlCommand("INSERT INTO Roles (RollName) VALUES (@Name); SELECT CAST(SCOPE_IDENTITY() AS int)", cn)
            cmd.Parameters.AddWithValue("@Name", name)
            Dim roleId As Integer = CInt(cmd.ExecuteScalar())
            cmd = New SqlCommand("INSERT INTO Users (PersonalID, RollID, PassWord, ColX, ColAJ, [אלאייווה]) VALUES (@PersonalID, @RollID, @PassWord, @Name, 1, N'13')", cn)
            cmd.Parameters.AddWithValue("@PersonalID", New Random().Next(1, Integer.MaxValue))
            cmd.Parameters.AddWithValue("@RollID", roleId)
            cmd.Parameters.AddWithValue("@PassWord", password)
            cmd.Parameters.AddWithValue("@Name", name)
            Assert.Equal(1, cmd.ExecuteNonQuery())
            Return roleId
        End Using
    End Function

    <Fact>
    Public Sub Login_accepts_a_user_added_to_the_database_and_refuses_a_wrong_password()
        Dim name As String = "user " & Guid.NewGuid().ToString("N")
        Dim roleId As Integer = AddUser(name, "secret")

        Assert.Equal(0, NM.GetUser("Secret2", roleId).Rows.Count)
        Assert.Equal(name, NM.GetUser("secret", roleId).Rows(0)("ColX"))

        Dim frm As New Login
        Try
            MessageBoxes.Answer(Sub() frm.Show())
            ' the role list is the stored procedure ROLE_TABLE
            Assert.Contains(CType(frm.CBRoll.DataSource, DataTable).Rows.Cast(Of DataRow)(), Function(r) CInt(r("IDTable")) = roleId AndAlso CStr(r("אלקוליבה")) = name)
            frm.CBRoll.SelectedValue = roleId
            frm.PassWordTxt.Text = "wrong"
            MessageBoxes.Answer(Sub() frm.LoginButt.PerformClick())
            Assert.False(GB.LoginOK)
            Assert.True(frm.Label4.Visible)
            frm.PassWordTxt.Text = "secret"
            MessageBoxes.Answer(Sub() frm.LoginButt.PerformClick())
            Assert.True(GB.LoginOK)
            Assert.Equal(name, GB.CurrentUser.UserName)
        Finally
            frm.Dispose()
        End Try
    End Sub
End Class
