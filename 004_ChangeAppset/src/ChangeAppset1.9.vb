Imports System.Data.SqlClient

' The export tools of ChangeAppset1.6 (their fields and buttons, created after InitializeComponent in
' one flow panel), and the members that ChangeAppset1.6 and .7 call.
Partial Public Class ChangeAppset1
    Inherits System.Windows.Forms.Form

    Friend WithEvents ibPro As System.Windows.Forms.Button
    Friend WithEvents btnConstr As System.Windows.Forms.Button
    Friend WithEvents ExportToolsPanel As System.Windows.Forms.FlowLayoutPanel

    Private Sub InitializeExportTools()
        Me.ExportToolsPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.nuDataSource = New System.Windows.Forms.TextBox()
        Me.ibDataSource = New System.Windows.Forms.TextBox()
        Me.ibInitialCatalog = New System.Windows.Forms.TextBox()
        Me.ibUserID = New System.Windows.Forms.TextBox()
        Me.ibPwd = New System.Windows.Forms.TextBox()
        Me.foConfigFile = New System.Windows.Forms.CheckBox()
        Me.foExportHistory = New System.Windows.Forms.CheckBox()
        Me.foDeleteHistory = New System.Windows.Forms.CheckBox()
        Me.ibPro = New System.Windows.Forms.Button()
        Me.btnConstr = New System.Windows.Forms.Button()
        Me.nuDataSource.Name = "nuDataSource"
        Me.ibDataSource.Name = "ibDataSource"
        Me.ibInitialCatalog.Name = "ibInitialCatalog"
        Me.ibUserID.Name = "ibUserID"
        Me.ibPwd.Name = "ibPwd"
        Me.ibPwd.UseSystemPasswordChar = True
        Me.foConfigFile.Name = "foConfigFile"
        Me.foConfigFile.Text = "foConfigFile"
        Me.foExportHistory.Name = "foExportHistory"
        Me.foExportHistory.Text = "foExportHistory"
        Me.foDeleteHistory.Name = "foDeleteHistory"
        Me.foDeleteHistory.Text = "foDeleteHistory"
        Me.ibPro.Name = "ibPro"
        Me.ibPro.Text = "ibPro"
        Me.btnConstr.Name = "btnConstr"
        Me.btnConstr.Text = "btnConstr"
        Me.ExportToolsPanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.nuDataSource, Me.ibDataSource, Me.ibInitialCatalog, Me.ibUserID, Me.ibPwd, Me.foConfigFile, Me.foExportHistory, Me.foDeleteHistory, Me.ibPro, Me.btnConstr})
        Me.ExportToolsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ExportToolsPanel.AutoSize = True
        Me.Controls.Add(Me.ExportToolsPanel)
    End Sub

    ' Shows the module switches as appsettings holds them once a connection has been chosen, and
    ' from then on lets AppSetOnOff write each change.
    Private Sub c62988bfca0fca837c674d07a78e495c3()
        If cb436139a290cf423c3c571e9235ad9e3 Is Nothing Then Exit Sub
        c1203d5fba50572eb4b530d87666932ba = False
        Try
            Using MyConnection As New SqlConnection(cb436139a290cf423c3c571e9235ad9e3)
                Dim dt As New DataTable
                Dim Da As New SqlDataAdapter("SELECT * FROM appsettings WHERE ID=06", MyConnection)
                Da.Fill(dt)
                For Each Switch In New Dictionary(Of CheckBox, String) From {{CBStore, "Opt_Int05"}, {CBAccounting, "Opt_Int29"}, {CBKiosk, "Web_Int01"}, {CBGift, "Web_Int03"}, {CBPackage, "Web_Int06"}, {CBScoop, "Web_Int07"}, {CBIngredient, "Web_Int08"}, {CBBespoken, "Web_Int10"}, {CBPacking, "Opt_Int03"}, {CBTablet, "Opt_Int01"}, {CBGood, "Opt_Int12"}, {CBOrdering, "Opt_Int17"}, {CBPayroll, "Opt_Int04"}, {CBCustomerCourier, "Opt_Int02"}, {CBSaloonTablePager, "Opt_Int18"}, {CBSMS, "Opt_Int28"}}
                    For Each row As DataRow In dt.Rows
                        Switch.Key.Checked = Not IsDBNull(row(Switch.Value)) AndAlso CInt(row(Switch.Value)) <> 0
                    Next
                Next
            End Using
            c1203d5fba50572eb4b530d87666932ba = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

    ' The SQL Server login of the panel (computer and instance names joined as the program joins
    ' them): DataBaseName checks it with the database, the other login buttons without. A login that
    ' works becomes the connection of the module switches and of FillObj.
    Private Sub cb2d6c645f1987fce47954c8a1b041b5b(ByVal sender As Button, ByVal e As EventArgs)
        If sender IsNot PassButt AndAlso sender IsNot SQLServerComputerName AndAlso sender IsNot SQLServerInstanceName AndAlso sender IsNot DataBaseName Then Exit Sub
        Dim Builder As New SqlConnectionStringBuilder
        Builder.DataSource = SQLServerComputerNameText.Text & SQLServerInstanceNameText.Text
        Builder.UserID = SQLServerUsernameText.Text
        Builder.Password = SQLServerPasswordText.Text
        Builder.InitialCatalog = DataBaseNameText.Text
        If If(sender Is DataBaseName, TestSqlConnection(Builder), TestAuthConnection(Builder)) Then
            cb436139a290cf423c3c571e9235ad9e3 = Builder.ConnectionString
            MsgBox("با موفقیت انجام شد", MsgBoxStyle.MsgBoxRtlReading, "پیام سیستم")
            c62988bfca0fca837c674d07a78e495c3()
        Else
            MsgBox("به سرور وصل نمی‌باشد!", MsgBoxStyle.MsgBoxRtlReading, "خطا")
        End If
    End Sub

    ' Enter in a login field checks the login through the button beside it.
    Private Sub ced51e3da236ae4cf2fbc6dfd1b931005(ByVal sender As TextBox, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            If sender Is SQLServerComputerNameText Then
                cb2d6c645f1987fce47954c8a1b041b5b(SQLServerComputerName, e)
            ElseIf sender Is SQLServerInstanceNameText Then
                cb2d6c645f1987fce47954c8a1b041b5b(SQLServerInstanceName, e)
            ElseIf sender Is DataBaseNameText Then
                cb2d6c645f1987fce47954c8a1b041b5b(DataBaseName, e)
            Else
                cb2d6c645f1987fce47954c8a1b041b5b(PassButt, e)
            End If
        End If
    End Sub

    ' The wrapped settings file that ChangetomdbButt and ChangetoASIButt convert.
    Private Sub BrowsButt_Click()
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            aAddressOfConvertToTelsarexFormatFile = OpenFileDialog1.FileName
            TextBox1.Text = aAddressOfConvertToTelsarexFormatFile
        End If
    End Sub

    ' A database that holds no table yet is a new start, with nothing to export first.
    Private Function CheckNewStartup(ByVal ConDB As SqlConnectionStringBuilder) As Boolean
        Using MyConnection As New SqlConnection(ConDB.ConnectionString)
            Dim Cmd As New SqlCommand("SELECT COUNT(*) FROM INFORMATION_SCHEMA.TABLES", MyConnection)
            MyConnection.Open()
            Return CInt(Cmd.ExecuteScalar()) = 0
        End Using
    End Function

    ' The command files beside the program go with the exported start.
    Private Sub Export_Commands(ByVal ExportFile As String)
        For Each CommandFile As String In IO.Directory.GetFiles(Application.StartupPath, "*.dtx")
            IO.File.Copy(CommandFile, IO.Path.Combine(ExportFile, IO.Path.GetFileName(CommandFile)), True)
        Next
    End Sub
End Class
