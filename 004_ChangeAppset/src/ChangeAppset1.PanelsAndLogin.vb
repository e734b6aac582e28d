Imports System.Data.SqlClient

' The export tools of ChangeAppset1.DatabaseExport, the ConstantValues editor of ChangeAppset1.ConstantValuesEditor and the controls of
' ChangeAppset1.CombosAndConversion (created after InitializeComponent in flow panels), and the members that
' ChangeAppset1.CombosAndConversion, .DatabaseExport and .ModuleSwitches call.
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

    ' The ConstantValues editor's controls (ChangeAppset1.ConstantValuesEditor): the buttons are told apart by Name.
    Friend WithEvents btnChangeCol2Type As New Button With {.Name = "btnChangeCol2Type", .Text = "btnChangeCol2Type"}
    Friend WithEvents btnChangeColumn2 As New Button With {.Name = "btnChangeColumn2", .Text = "btnChangeColumn2"}
    Friend WithEvents btnChangeType As New Button With {.Name = "btnChangeType", .Text = "btnChangeType"}
    Friend WithEvents btnChangeVariableType As New Button With {.Name = "btnChangeVariableType", .Text = "btnChangeVariableType"}
    Friend WithEvents btnRefreshType2 As New Button With {.Name = "btnRefreshType2", .Text = "btnRefreshType2"}
    Friend WithEvents btnSetting06 As New Button With {.Name = "btnSetting06", .Text = "btnSetting06"}
    Friend WithEvents btnSetting07 As New Button With {.Name = "btnSetting07", .Text = "btnSetting07"}
    Friend WithEvents btnSetting08 As New Button With {.Name = "btnSetting08", .Text = "btnSetting08"}
    Friend WithEvents btnSetting09 As New Button With {.Name = "btnSetting09", .Text = "btnSetting09"}
    Friend WithEvents btnSetting10 As New Button With {.Name = "btnSetting10", .Text = "btnSetting10"}
    Friend WithEvents btnSetting11 As New Button With {.Name = "btnSetting11", .Text = "btnSetting11"}
    Friend WithEvents btnSetting12 As New Button With {.Name = "btnSetting12", .Text = "btnSetting12"}
    Friend WithEvents btnSetting13 As New Button With {.Name = "btnSetting13", .Text = "btnSetting13"}
    Friend WithEvents btnSetting14 As New Button With {.Name = "btnSetting14", .Text = "btnSetting14"}
    Friend WithEvents btnSetting15 As New Button With {.Name = "btnSetting15", .Text = "btnSetting15"}
    Friend WithEvents btnSetting17 As New Button With {.Name = "btnSetting17", .Text = "btnSetting17"}
    Friend WithEvents btnSetting18 As New Button With {.Name = "btnSetting18", .Text = "btnSetting18"}
    Friend WithEvents btnSetting19 As New Button With {.Name = "btnSetting19", .Text = "btnSetting19"}
    Friend WithEvents btnSetting20 As New Button With {.Name = "btnSetting20", .Text = "btnSetting20"}
    Friend WithEvents btnSetting21 As New Button With {.Name = "btnSetting21", .Text = "btnSetting21"}
    Friend WithEvents btnSetting22 As New Button With {.Name = "btnSetting22", .Text = "btnSetting22"}
    Friend WithEvents btnSetting23 As New Button With {.Name = "btnSetting23", .Text = "btnSetting23"}
    Friend WithEvents btnSetting24 As New Button With {.Name = "btnSetting24", .Text = "btnSetting24"}
    Friend WithEvents btnSetting25 As New Button With {.Name = "btnSetting25", .Text = "btnSetting25"}
    Friend WithEvents btnSetting26 As New Button With {.Name = "btnSetting26", .Text = "btnSetting26"}
    Friend WithEvents btnSetting27 As New Button With {.Name = "btnSetting27", .Text = "btnSetting27"}
    Friend WithEvents btnSetting28 As New Button With {.Name = "btnSetting28", .Text = "btnSetting28"}
    Friend WithEvents btnSetting29 As New Button With {.Name = "btnSetting29", .Text = "btnSetting29"}
    Friend WithEvents btnSetting30 As New Button With {.Name = "btnSetting30", .Text = "btnSetting30"}
    Friend WithEvents btnSetting31 As New Button With {.Name = "btnSetting31", .Text = "btnSetting31"}
    Friend WithEvents btnSetting32 As New Button With {.Name = "btnSetting32", .Text = "btnSetting32"}
    Friend WithEvents btnSetting33 As New Button With {.Name = "btnSetting33", .Text = "btnSetting33"}
    Friend WithEvents btnSetting34 As New Button With {.Name = "btnSetting34", .Text = "btnSetting34"}
    Friend WithEvents btnSetting35 As New Button With {.Name = "btnSetting35", .Text = "btnSetting35"}
    Friend WithEvents btnSetting36 As New Button With {.Name = "btnSetting36", .Text = "btnSetting36"}
    Friend WithEvents btnSetting37 As New Button With {.Name = "btnSetting37", .Text = "btnSetting37"}
    Friend WithEvents btnSetting38 As New Button With {.Name = "btnSetting38", .Text = "btnSetting38"}
    Friend WithEvents btnSetting39 As New Button With {.Name = "btnSetting39", .Text = "btnSetting39"}
    Friend WithEvents btnSetting40 As New Button With {.Name = "btnSetting40", .Text = "btnSetting40"}
    Friend WithEvents btnSetting41 As New Button With {.Name = "btnSetting41", .Text = "btnSetting41"}
    Friend WithEvents btnSetting42 As New Button With {.Name = "btnSetting42", .Text = "btnSetting42"}
    Friend WithEvents btnSetting43 As New Button With {.Name = "btnSetting43", .Text = "btnSetting43"}
    Friend WithEvents btnSetting44 As New Button With {.Name = "btnSetting44", .Text = "btnSetting44"}
    Friend WithEvents btnSetting45 As New Button With {.Name = "btnSetting45", .Text = "btnSetting45"}
    Friend txtChangeCol2Type, txtChangeCol2TypeValue, txtChangeCol3Name, txtChangeCol3Type2Name, txtChangeColType2Value, txtSetting12, txtSetting14, txtSetting17, txtSetting18 As New TextBox
    Friend chkSetting06, chkSetting07, chkSetting13, chkSetting19, chkSetting20, chkSetting25, chkSetting27, chkSetting28, chkSetting29, chkSetting30, chkSetting33, chkSetting34, chkSetting35, chkSetting37, chkSetting38, chkSetting39, chkSetting40, chkSetting42, chkSetting43, chkSetting44, chkSetting45 As New CheckBox
    Friend numSetting08, numSetting09, numSetting11, numSetting15, numSetting32 As New NumericUpDown
    Friend cmbSetting10, cmbSetting21, cmbSetting22, cmbSetting23, cmbSetting24, cmbSetting26, cmbSetting31, cmbSetting36, cmbSetting41 As New ComboBox
    ' The .ily file whose ConstantValues table it edits, chosen by BrowsButt.
    Dim txtFSPath As String

    ' The ConstantValues editor and the controls of PrepareCombos and SaveOnEnter (ChangeAppset1.CombosAndConversion),
    ' created after InitializeComponent in one flow panel each.
    Private Sub InitializeConstantValuesAndCombos()
        Me.S_tozihat_Button = New Button With {.Name = "S_tozihat_Button", .Text = "S_tozihat_Button"}
        Me.Save1_Button = New Button With {.Name = "Save1_Button", .Text = "Save1_Button"}
        Me.Select1_Button = New Button With {.Name = "Select1_Button", .Text = "Select1_Button"}
        Me.Connection_New_Server = New TextBox With {.Name = "Connection_New_Server"}
        Me.Connection_New_Database = New TextBox With {.Name = "Connection_New_Database"}
        Me.Connection_New_UserID = New TextBox With {.Name = "Connection_New_UserID"}
        Me.Connection_New_Password = New TextBox With {.Name = "Connection_New_Password"}
        Me.Connection_New_Folder = New TextBox With {.Name = "Connection_New_Folder"}
        Me.Label_Folder_New_Password = New TextBox With {.Name = "Label_Folder_New_Password"}
        Me.Select2_Button = New Button With {.Name = "Select2_Button", .Text = "Select2_Button"}
        Me.Save2_Button = New Button With {.Name = "Save2_Button", .Text = "Save2_Button"}
        Me.Connection_Old_Server = New TextBox With {.Name = "Connection_Old_Server"}
        Me.Connection_Old_Database = New TextBox With {.Name = "Connection_Old_Database"}
        Me.Select3_Button = New Button With {.Name = "Select3_Button", .Text = "Select3_Button"}
        Me.Save3_Button = New Button With {.Name = "Save3_Button", .Text = "Save3_Button"}
        Me.Connection_Old_UserID = New TextBox With {.Name = "Connection_Old_UserID"}
        Me.Save4_Button = New Button With {.Name = "Save4_Button", .Text = "Save4_Button"}
        Me.Connection_Old_Password = New TextBox With {.Name = "Connection_Old_Password"}
        Me.Save5_Button = New Button With {.Name = "Save5_Button", .Text = "Save5_Button"}
        Me.Combo_Registry = New ComboBox With {.Name = "Combo_Registry"}
        Me.Combo_Client = New ComboBox With {.Name = "Combo_Client"}
        Me.Combo_Registry_copy = New ComboBox With {.Name = "Combo_Registry_copy"}
        Me.Combo_Client_copy = New ComboBox With {.Name = "Combo_Client_copy"}
        Me.Combo_Registry_repeat_copy = New ComboBox With {.Name = "Combo_Registry_repeat_copy"}
        Me.Combo_Registry_repeat = New ComboBox With {.Name = "Combo_Registry_repeat"}
        Me.check_move_folder = New CheckBox With {.Name = "check_move_folder", .Text = "check_move_folder"}
        Me.Select4_Button = New Button With {.Name = "Select4_Button", .Text = "Select4_Button"}
        Me.Check_Select8 = New CheckBox With {.Name = "Check_Select8", .Text = "Check_Select8"}
        Me.Check_Select7 = New CheckBox With {.Name = "Check_Select7", .Text = "Check_Select7"}
        Me.Select6_Button = New Button With {.Name = "Select6_Button", .Text = "Select6_Button"}
        Me.Check_Select6 = New CheckBox With {.Name = "Check_Select6", .Text = "Check_Select6"}
        Me.Check_Select5 = New CheckBox With {.Name = "Check_Select5", .Text = "Check_Select5"}
        Me.Select5_Button = New Button With {.Name = "Select5_Button", .Text = "Select5_Button"}
        Me.Combo_Client1 = New ComboBox With {.Name = "Combo_Client1"}
        Me.Combo_Registry1 = New ComboBox With {.Name = "Combo_Registry1"}
        Me.Combo_Client_Repeat1 = New ComboBox With {.Name = "Combo_Client_Repeat1"}
        Me.Combo_Registry_repeat1 = New ComboBox With {.Name = "Combo_Registry_repeat1"}
        Me.Combo_Select5 = New ComboBox With {.Name = "Combo_Select5"}
        Me.Combo_Select4 = New ComboBox With {.Name = "Combo_Select4"}
        Me.check4autokey_copy = New CheckBox With {.Name = "check4autokey_copy", .Text = "check4autokey_copy"}
        Me.Check_Key_Copy = New CheckBox With {.Name = "Check_Key_Copy", .Text = "Check_Key_Copy"}
        Me.Button_Totlacommand = New Button With {.Name = "Button_Totlacommand", .Text = "Button_Totlacommand"}
        Me.Save_Key_Copy_Button = New Button With {.Name = "Save_Key_Copy_Button", .Text = "Save_Key_Copy_Button"}
        Me.Combo_Client_Repeat_copy = New ComboBox With {.Name = "Combo_Client_Repeat_copy"}
        Me.Combo_Client_Repeat = New ComboBox With {.Name = "Combo_Client_Repeat"}
        Dim ConstantValuesPanel As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
        Dim CombosPanel As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .AutoSize = True}
        ConstantValuesPanel.Controls.AddRange(New Control() {btnChangeCol2Type, btnChangeColumn2, btnChangeType, btnChangeVariableType, btnRefreshType2, btnSetting06, btnSetting07, btnSetting08, btnSetting09, btnSetting10, btnSetting11, btnSetting12, btnSetting13, btnSetting14, btnSetting15, btnSetting17, btnSetting18, btnSetting19, btnSetting20, btnSetting21, btnSetting22, btnSetting23, btnSetting24, btnSetting25, btnSetting26, btnSetting27, btnSetting28, btnSetting29, btnSetting30, btnSetting31, btnSetting32, btnSetting33, btnSetting34, btnSetting35, btnSetting36, btnSetting37, btnSetting38, btnSetting39, btnSetting40, btnSetting41, btnSetting42, btnSetting43, btnSetting44, btnSetting45, txtChangeCol2Type, txtChangeCol2TypeValue, txtChangeCol3Name, txtChangeCol3Type2Name, txtChangeColType2Value, txtSetting12, txtSetting14, txtSetting17, txtSetting18, chkSetting06, chkSetting07, chkSetting13, chkSetting19, chkSetting20, chkSetting25, chkSetting27, chkSetting28, chkSetting29, chkSetting30, chkSetting33, chkSetting34, chkSetting35, chkSetting37, chkSetting38, chkSetting39, chkSetting40, chkSetting42, chkSetting43, chkSetting44, chkSetting45, numSetting08, numSetting09, numSetting11, numSetting15, numSetting32, cmbSetting10, cmbSetting21, cmbSetting22, cmbSetting23, cmbSetting24, cmbSetting26, cmbSetting31, cmbSetting36, cmbSetting41})
        CombosPanel.Controls.AddRange(New Control() {S_tozihat_Button, Save1_Button, Select1_Button, Connection_New_Server, Connection_New_Database, Connection_New_UserID, Connection_New_Password, Connection_New_Folder, Label_Folder_New_Password, Select2_Button, Save2_Button, Connection_Old_Server, Connection_Old_Database, Select3_Button, Save3_Button, Connection_Old_UserID, Save4_Button, Connection_Old_Password, Save5_Button, Combo_Registry, Combo_Client, Combo_Registry_copy, Combo_Client_copy, Combo_Registry_repeat_copy, Combo_Registry_repeat, check_move_folder, Select4_Button, Check_Select8, Check_Select7, Select6_Button, Check_Select6, Check_Select5, Select5_Button, Combo_Client1, Combo_Registry1, Combo_Client_Repeat1, Combo_Registry_repeat1, Combo_Select5, Combo_Select4, check4autokey_copy, Check_Key_Copy, Button_Totlacommand, Save_Key_Copy_Button, Combo_Client_Repeat_copy, Combo_Client_Repeat})
        Me.Controls.AddRange(New Control() {ConstantValuesPanel, CombosPanel})
    End Sub

    ' Shows the module switches as appsettings holds them once a connection has been chosen, and
    ' from then on lets AppSetOnOff write each change.
    Private Sub LoadModuleSwitches()
        If ServerConnectionString Is Nothing Then Exit Sub
        ModuleSwitchesLoaded = False
        Try
            Using MyConnection As New SqlConnection(ServerConnectionString)
                Dim dt As New DataTable
                Dim Da As New SqlDataAdapter("SELECT * FROM appsettings WHERE ID=06", MyConnection)
                Da.Fill(dt)
                For Each Switch In New Dictionary(Of CheckBox, String) From {{CBStore, "Opt_Int05"}, {CBAccounting, "Opt_Int29"}, {CBKiosk, "Web_Int01"}, {CBGift, "Web_Int03"}, {CBPackage, "Web_Int06"}, {CBScoop, "Web_Int07"}, {CBIngredient, "Web_Int08"}, {CBBespoken, "Web_Int10"}, {CBPacking, "Opt_Int03"}, {CBTablet, "Opt_Int01"}, {CBGood, "Opt_Int12"}, {CBOrdering, "Opt_Int17"}, {CBPayroll, "Opt_Int04"}, {CBCustomerCourier, "Opt_Int02"}, {CBSaloonTablePager, "Opt_Int18"}, {CBSMS, "Opt_Int28"}}
                    For Each row As DataRow In dt.Rows
                        Switch.Key.Checked = Not IsDBNull(row(Switch.Value)) AndAlso CInt(row(Switch.Value)) <> 0
                    Next
                Next
            End Using
            ModuleSwitchesLoaded = True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
        End Try
    End Sub

    ' The SQL Server login of the panel (computer and instance names joined as the program joins
    ' them): DataBaseName checks it with the database, the other login buttons without. A login that
    ' works becomes the connection of the module switches and of FillObj.
    Private Sub CheckServerLogin(ByVal sender As Button, ByVal e As EventArgs)
        If sender IsNot PassButt AndAlso sender IsNot SQLServerComputerName AndAlso sender IsNot SQLServerInstanceName AndAlso sender IsNot DataBaseName Then Exit Sub
        Dim Builder As New SqlConnectionStringBuilder
        Builder.DataSource = SQLServerComputerNameText.Text & SQLServerInstanceNameText.Text
        Builder.UserID = SQLServerUsernameText.Text
        Builder.Password = SQLServerPasswordText.Text
        Builder.InitialCatalog = DataBaseNameText.Text
        If If(sender Is DataBaseName, TestSqlConnection(Builder), TestAuthConnection(Builder)) Then
            ServerConnectionString = Builder.ConnectionString
            MsgBox("با موفقیت انجام شد", MsgBoxStyle.MsgBoxRtlReading, "پیام سیستم")
            LoadModuleSwitches()
        Else
            MsgBox("به سرور وصل نمی‌باشد!", MsgBoxStyle.MsgBoxRtlReading, "خطا")
        End If
    End Sub

    ' Enter in a login field checks the login through the button beside it.
    Private Sub LoginFieldKeyDown(ByVal sender As TextBox, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            If sender Is SQLServerComputerNameText Then
                CheckServerLogin(SQLServerComputerName, e)
            ElseIf sender Is SQLServerInstanceNameText Then
                CheckServerLogin(SQLServerInstanceName, e)
            ElseIf sender Is DataBaseNameText Then
                CheckServerLogin(DataBaseName, e)
            Else
                CheckServerLogin(PassButt, e)
            End If
        End If
    End Sub

    ' The wrapped settings file that ChangetomdbButt and ChangetoASIButt convert and whose ConstantValues
    ' table the ConstantValues editor edits.
    Private Sub BrowsButt_Click()
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            aAddressOfConvertToTelsarexFormatFile = OpenFileDialog1.FileName
            txtFSPath = aAddressOfConvertToTelsarexFormatFile
            TextBox1.Text = aAddressOfConvertToTelsarexFormatFile
        End If
    End Sub

    ' The lists of PrepareCombos: a new table each call, of the value and display columns it binds.
    Private Function Combos_DataSource() As DataTable
        Dim List As New DataTable
        List.Columns.Add(StringTable.GetString(20391))
        List.Columns.Add(StringTable.GetString(20380))
        Return List
    End Function

    Private Function CombosRepeat_DataSource() As DataTable
        Return Combos_DataSource()
    End Function

    Private Function CombosCopy_DataSource() As DataTable
        Return Combos_DataSource()
    End Function

    Private Function CombosRepeatCopy_DataSource() As DataTable
        Return Combos_DataSource()
    End Function

    Private Function Combos1_DataSource() As DataTable
        Return Combos_DataSource()
    End Function

    ' The button beside a field of the old or the new connection (SaveOnEnter): checks that
    ' connection as the login panel's buttons check theirs, and says whether it works.
    Private Sub Save_Click(ByVal sender As Button, ByVal e As EventArgs)
        Dim Builder As New SqlConnectionStringBuilder
        If sender Is Save2_Button OrElse sender Is Select3_Button OrElse sender Is Save4_Button OrElse sender Is Save5_Button Then
            Builder.DataSource = Connection_Old_Server.Text
            Builder.InitialCatalog = Connection_Old_Database.Text
            Builder.UserID = Connection_Old_UserID.Text
            Builder.Password = Connection_Old_Password.Text
        Else
            Builder.DataSource = Connection_New_Server.Text
            Builder.InitialCatalog = Connection_New_Database.Text
            Builder.UserID = Connection_New_UserID.Text
            Builder.Password = Connection_New_Password.Text
        End If
        If TestSqlConnection(Builder) Then
            MsgBox("با موفقیت انجام شد", MsgBoxStyle.MsgBoxRtlReading, "پیام سیستم")
        Else
            MsgBox("به سرور وصل نمی‌باشد!", MsgBoxStyle.MsgBoxRtlReading, "خطا")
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
