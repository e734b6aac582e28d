' Layout of the settings-file tools (ChangeAppset.ServerSettings, .CoachColumnTools, .SysConfValues and .WordBlockAndLeaderIp) and of the load's fields (ChangeAppset_Main):
' their buttons and fields, created after InitializeComponent in one flow panel below the settings.
Partial Public Class ChangeAppset
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdLocal As System.Windows.Forms.Button
    Friend WithEvents UpdateWordBlockButton As System.Windows.Forms.Button
    Friend WithEvents UpdateLeaderIpButton As System.Windows.Forms.Button
    Friend WithEvents FileToolsPanel As System.Windows.Forms.FlowLayoutPanel
    ' The fields of the settings file that the load (ChangeAppset_Main) reads, and its path.
    Friend txtAppsetFullPathFile_p1, txtBONAME_p1, txtBusUnitName_p1, txtBusUnitPC_p1, txtCompanyNatID_p1, txtCompanyRegID_p1, txtCountryCode_p1, txtFamilyName1_p1, txtFirstName1_p1, txtFiscaloffco_p1, txtFiscalofficode_p1, txtFormMonth_p1, txtFormYear_p1, txtFromDay_p1, txtMainActivity_p1, txtNationalID_p1, txtSSIdentity_p1, txtTaxDay_p1, txtTaxMonth_p1, txtTaxOfficeCo_p1, txtTaxOfficeCode_p1, txtTaxYear_p1 As New TextBox
    Friend numACTDay_p1, numACTMonth_p1, numACTYear_p1, numBusUnitID_p1, numBusinessSector_p1, numBusinessSide_p1, numEffeciveDay_p1, numEffeciveMonth_p1, numEffeciveYear_p1, numFCaltype_p1, numPerioddata_day_p1, numPerioddata_month_p1, numPerioddata_year_p1, numReportDay, numReportMonth_p1, numReportYear_p1, numTaxPayerStatus, numTaxPayerType_p1, numTaxReturnType_p1, numZCaltype_p1 As New NumericUpDown
    Friend Label1_p1, Label2_p1, Label3_p1, Label4_p1, Label5_p1, Label6_p1, Label7_p1, Label8_p1, Label9_p1 As New Label
    Friend RadioAccess2003Or64bit_Edit_p1 As New RadioButton
    Dim AppsetFullPathFile As String

    Private Sub InitializeFileTools()
        Me.FileToolsPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdLocal = New System.Windows.Forms.Button()
        Me.UpdateWordBlockButton = New System.Windows.Forms.Button()
        Me.UpdateLeaderIpButton = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.CheckBox62 = New System.Windows.Forms.RadioButton()
        Me.TextBox54 = New System.Windows.Forms.ComboBox()
        Me.NumericUpDown15 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown16 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown17 = New System.Windows.Forms.NumericUpDown()
        Me.SysConf_New_TypeDS = New System.Windows.Forms.NumericUpDown()
        Me.SysConf_New_BP_Code = New System.Windows.Forms.NumericUpDown()
        Me.SysConf_New_DS_ID = New System.Windows.Forms.NumericUpDown()
        Me.SysConf_New_Price_ID = New System.Windows.Forms.NumericUpDown()
        Me.AeinfVariantRadio = New System.Windows.Forms.RadioButton()
        Me.WordBlockNumeric = New System.Windows.Forms.NumericUpDown()
        Me.LeaderIpTextBox = New System.Windows.Forms.TextBox()
        Me.Button4.Name = "Button4"
        Me.Button4.Text = "Button4"
        Me.Button5.Name = "Button5"
        Me.Button5.Text = "Button5"
        Me.Button8.Name = "Button8"
        Me.Button8.Text = "Button8"
        Me.Button11.Name = "Button11"
        Me.Button11.Text = "Button11"
        Me.Button12.Name = "Button12"
        Me.Button12.Text = "Button12"
        Me.Button13.Name = "Button13"
        Me.Button13.Text = "Button13"
        Me.Button14.Name = "Button14"
        Me.Button14.Text = "Button14"
        Me.Button31.Name = "Button31"
        Me.Button31.Text = "Button31"
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Text = "cmdSave"
        Me.cmdLocal.Name = "cmdLocal"
        Me.cmdLocal.Text = "cmdLocal"
        Me.UpdateWordBlockButton.Name = "c1cfdf0ac8f38f323005cd19b83fecae9"
        Me.UpdateWordBlockButton.Text = "c1cfdf0ac8f38f323005cd19b83fecae9"
        Me.UpdateLeaderIpButton.Name = "c5caf8ca1e3c31005110d59db327e769a"
        Me.UpdateLeaderIpButton.Text = "c5caf8ca1e3c31005110d59db327e769a"
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox4.Name = "TextBox4"
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox62.Text = "CheckBox62"
        Me.TextBox54.Name = "TextBox54"
        Me.NumericUpDown15.Name = "NumericUpDown15"
        Me.NumericUpDown16.Name = "NumericUpDown16"
        Me.NumericUpDown17.Name = "NumericUpDown17"
        Me.SysConf_New_TypeDS.Name = "SysConf_New_TypeDS"
        Me.SysConf_New_BP_Code.Name = "SysConf_New_BP_Code"
        Me.SysConf_New_DS_ID.Name = "SysConf_New_DS_ID"
        Me.SysConf_New_Price_ID.Name = "SysConf_New_Price_ID"
        Me.AeinfVariantRadio.Name = "cd1b21f4a608b8910f7c3cf61180c573c"
        Me.AeinfVariantRadio.Text = "cd1b21f4a608b8910f7c3cf61180c573c"
        Me.WordBlockNumeric.Name = "cf5a1e2827336ec8422c4cc9d8db07665"
        Me.LeaderIpTextBox.Name = "c99d9ad4659d83b8500b3fc614d602f27"
        Me.FileToolsPanel.Controls.AddRange(New System.Windows.Forms.Control() {Me.Button4, Me.Button5, Me.Button8, Me.Button11, Me.Button12, Me.Button13, Me.Button14, Me.Button31, Me.cmdSave, Me.cmdLocal, Me.UpdateWordBlockButton, Me.UpdateLeaderIpButton, Me.TextBox2, Me.TextBox3, Me.TextBox4, Me.CheckBox62, Me.TextBox54, Me.NumericUpDown15, Me.NumericUpDown16, Me.NumericUpDown17, Me.SysConf_New_TypeDS, Me.SysConf_New_BP_Code, Me.SysConf_New_DS_ID, Me.SysConf_New_Price_ID, Me.AeinfVariantRadio, Me.WordBlockNumeric, Me.LeaderIpTextBox})
        Me.FileToolsPanel.Controls.AddRange(New System.Windows.Forms.Control() {RadioAccess2003Or64bit_Edit_p1, txtAppsetFullPathFile_p1, txtBONAME_p1, txtBusUnitName_p1, txtBusUnitPC_p1, txtCompanyNatID_p1, txtCompanyRegID_p1, txtCountryCode_p1, txtFamilyName1_p1, txtFirstName1_p1, txtFiscaloffco_p1, txtFiscalofficode_p1, txtFormMonth_p1, txtFormYear_p1, txtFromDay_p1, txtMainActivity_p1, txtNationalID_p1, txtSSIdentity_p1, txtTaxDay_p1, txtTaxMonth_p1, txtTaxOfficeCo_p1, txtTaxOfficeCode_p1, txtTaxYear_p1, numACTDay_p1, numACTMonth_p1, numACTYear_p1, numBusUnitID_p1, numBusinessSector_p1, numBusinessSide_p1, numEffeciveDay_p1, numEffeciveMonth_p1, numEffeciveYear_p1, numFCaltype_p1, numPerioddata_day_p1, numPerioddata_month_p1, numPerioddata_year_p1, numReportDay, numReportMonth_p1, numReportYear_p1, numTaxPayerStatus, numTaxPayerType_p1, numTaxReturnType_p1, numZCaltype_p1, Label1_p1, Label2_p1, Label3_p1, Label4_p1, Label5_p1, Label6_p1, Label7_p1, Label8_p1, Label9_p1})
        Me.FileToolsPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FileToolsPanel.AutoSize = True
        Me.Controls.Add(Me.FileToolsPanel)
    End Sub

    ' The load (ChangeAppset_Main) asks for the settings file and reads it; the tools work on that file.
    Private Sub ChangeAppset_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Button7_Click()
        DirectoryName = AppsetFullPathFile
        FileAddress = DirectoryName
        strFileName = DirectoryName
        PackedConfigPath = DirectoryName
    End Sub
End Class
