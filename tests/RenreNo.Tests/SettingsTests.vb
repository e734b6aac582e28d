Imports System.Data.SqlClient
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports RenreNo

''' <summary>
''' The store-settings screen (MainSetting) as FirstPage makes it, on the program's database through
''' the SQL Server stand-in (and the SMS panel through its stand-in).
''' </summary>
Public Class SettingsTests
    Implements IDisposable

    Private ReadOnly frm As MainSetting

    Public Sub New()
        MessageBoxes.Answer(Sub() Sys.Lang = MC.Language.Fa)
        GB.CurrentUser = New GB.UserInfo With {.UserName = "manager", .AccessLevel = 0, .UserP = "all"}
        GB.LoginOK = True
        frm = New MainSetting
        MakeWindows(frm)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
        GB.CurrentUser = Nothing
        GB.LoginOK = False
    End Sub

    ''' <summary>Adds a role and a user of it with these rights; returns the role's id.</summary>
    Private Shared Function AddRoleAndUser(ByVal password As String, ByVal rights As String) As Integer
        Dim roleId As Integer = CInt(Scalar("INSERT INTO Roles (RollName) VALUES (@p0); SELECT CAST(SCOPE_IDENTITY() AS int)", "role " & password))
        Scalar("INSERT INTO Users (PersonalID, RollID, PassWord, ColX, ColAJ, [אלאייווה]) VALUES (1, @p0, @p1, @p1, 1, @p2)", roleId, password, rights)
        Return roleId
    End Function

    ''' <summary>
    ''' Runs a step of the screen and answers what it opens: message boxes are closed (a question gets Yes), the manager's
    ''' login is made with this role and password, a file or folder dialog gets this path.
    ''' </summary>
    Private Shared Function Answer(ByVal action As Action, Optional ByVal roleId As Integer = 0, Optional ByVal password As String = "", Optional ByVal path As String = "") As List(Of String)
        Dim shown As New List(Of String)
        Using answering As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler answering.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If f.GetType().Name.Contains("MessageBox") Then
                            Dim field As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                            shown.Add(If(field IsNot Nothing, CStr(field.GetValue(f)), f.Text))
                            Dim yes As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Yes")
                            If yes IsNot Nothing Then yes.PerformClick() Else f.Close()
                        ElseIf TypeOf f Is Login AndAlso f.Visible Then
                            Dim login As Login = CType(f, Login)
                            login.CBRoll.SelectedValue = roleId
                            login.PassWordTxt.Text = password
                            login.LoginButt.PerformClick()
                        ElseIf f.GetType().Name = "DialogForm" Then
                            Dim owner As Object = f.GetType().GetField("owner", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)
                            If TypeOf owner Is FolderBrowserDialog Then
                                owner.GetType().GetField("selectedPath", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(owner, path)
                            Else
                                CType(GetType(FileDialog).GetField("fileNameComboBox", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(owner), ComboBox).Text = path
                            End If
                            f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK" OrElse b.Text = "Open").PerformClick()
                        End If
                    Next
                End Sub
            answering.Start()
            action()
            answering.Stop()
        End Using
        Return shown
    End Function

    ''' <summary>Rows a user adds to a grid: Mono's grid shows a table's rows as they are when bound to it.</summary>
    Private Shared Sub AddRows(ByVal grid As DataGridView, ByVal ParamArray rows As Dictionary(Of String, Object)())
        Dim table As DataTable = CType(grid.DataSource, DataTable)
        For Each values As Dictionary(Of String, Object) In rows
            Dim row As DataRow = table.NewRow()
            For Each value In values
                row(value.Key) = value.Value
            Next
            table.Rows.Add(row)
        Next
        grid.DataSource = table.Copy()
    End Sub

    <Fact>
    Public Sub A_user_added_with_a_role_and_rights_after_a_managers_login_can_log_in()
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim managerRole As Integer = AddRoleAndUser("manager " & tag, "1,13")
        Dim cashierRole As Integer = AddRoleAndUser("other " & tag, "13")
        Answer(Sub() OpenTab(frm.TabControl_Main, frm.TabUserMeneger))
        AddRows(frm.DGVUserManager, New Dictionary(Of String, Object) From {
            {"PersonalID", 7}, {"RollID", cashierRole}, {"PassWord", "user " & tag}, {"FullName", "cashier " & tag}, {"AccessLevel", 2}, {"Access", "13,20"}})

        Answer(Sub() Press(frm.SaveUserManager), managerRole, "manager " & tag)

        Assert.Equal("cashier " & tag, CStr(NM.GetUser("user " & tag, cashierRole).Rows(0)("ColX")))
        Dim login As New Login
        Try
            Answer(Sub()
                       login.Show()
                       login.CBRoll.SelectedValue = cashierRole
                       login.PassWordTxt.Text = "user " & tag
                       login.LoginButt.PerformClick()
                   End Sub)
            Assert.True(GB.LoginOK)
            Assert.Equal("cashier " & tag, GB.CurrentUser.UserName)
            Assert.True(GB.AL("20"))
        Finally
            login.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub A_roles_rights_ticked_in_the_tree_are_saved_after_a_managers_login()
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim managerRole As Integer = AddRoleAndUser("manager " & tag, "1,13")
        Dim role As Integer = AddRoleAndUser("other " & tag, "13")
        Dim right As Integer = CInt(Scalar("INSERT INTO RoleAccess (LName, ParentTag) VALUES (@p0, 2); SELECT CAST(SCOPE_IDENTITY() AS int)", "right " & tag))
        Answer(Sub() OpenTab(frm.TabControl_Main, frm.TabUserMeneger))
        frm.CBRoll.SelectedValue = role
        frm.TriStateTreeView1.Nodes(1).Nodes.Cast(Of TreeNode)().Single(Function(n) CInt(n.Tag) = right).Checked = True

        Answer(Sub() Press(frm.SaveRollAccess), managerRole, "manager " & tag)

        Assert.Equal("," & right & ",", Scalar("SELECT AccessIDList FROM Roles WHERE RollID = @p0", role))
    End Sub

    <Fact>
    Public Sub A_saloon_and_its_tables_are_saved()
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        ' The tab's load stops after its lists, where the saloon picker filters the tables by a hidden statement.
        Assert.Throws(Of TypeInitializationException)(Sub() Answer(Sub() OpenTab(frm.TabControl_Main, frm.TabSaloon)))
        AddRows(frm.DGVSaloon, New Dictionary(Of String, Object) From {{"LNSH", "hall " & tag}, {"del", False}, {"Active", True}})
        Answer(Sub() Press(frm.SaveSaloon))
        Dim saloonId As Integer = CInt(Scalar("SELECT ID FROM Saloon WHERE LNSH = @p0", "hall " & tag))

        AddRows(frm.DGVTable, New Dictionary(Of String, Object) From {{"NameTA", "A " & tag}, {"SaloonID", saloonId}},
                              New Dictionary(Of String, Object) From {{"NameTA", "B " & tag}, {"SaloonID", saloonId}})
        Answer(Sub() Press(frm.SaveTable))

        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM [Table] WHERE SaloonID = @p0", saloonId)))
    End Sub

    <Fact>
    Public Sub The_database_is_backed_up_and_restored()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "backup-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim before As String = "before " & folder
        Scalar("INSERT INTO Customer (FullName) VALUES (@p0)", before)

        Answer(Sub() Press(frm.BackupBut), path:=folder)
        Dim backup As String = Directory.GetFiles(folder, "*_Backup.bak").Single()
        Scalar("DELETE FROM Customer WHERE FullName = @p0", before)

        Answer(Sub() Press(frm.RestoreBut), path:=backup)

        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Customer WHERE FullName = @p0", before)))
    End Sub

    <Fact>
    Public Sub SMS_templates_are_saved_and_the_panel_answers_its_credit()
        Dim account As String = "user" & Guid.NewGuid().ToString("N").Substring(0, 12)
        Answer(Sub() OpenTab(frm.TabControl_Main, frm.TabSMSPanel))
        frm.CBSMSPanel.SelectedIndex = 4
        frm.SMSUser.Text = account
        frm.SMSPass.Text = "secret"
        frm.SMSCode.Text = "3000"
        frm.SMSReadyTxt.Text = "ready " & account
        Answer(Sub() Press(frm.SaveSMS))
        Assert.Equal("ready " & account, Scalar("SELECT SMSReady FROM Store"))

        SynchronizationContext.SetSynchronizationContext(Nothing)
        Answer(Sub() Press(frm.CreditButt))

        Assert.Equal("1000", frm.CreditTxt.Text)
    End Sub
End Class
