' Prepares the balance-sheet form when it opens and lets Escape close it. The load handler binds
' the search list, forces left-to-right layout on the six date combo boxes, and marks both dates
' as loaded. It then reopens the connection and fills two account pickers. One is the grid's
' recorder column, limited to one ledger setting plus a blank prompt row. The other is the
' parent-detail combo, built from the current-liability accounts. The flags it sets are read by
' the rest of the partial class.
Imports System.Media.SoundPlayer
Imports System.Data.SqlClient


Namespace RenreNo
Partial Public Class BalanceSheet
    Inherits System.Windows.Forms.Form

    Dim SearchRan As Boolean
    Dim LostVenueRecord_Load As Boolean
    ''' <summary>
    ''' Index 0 is the initial date and index 1 the final date, matching the Initial and Final combo
    ''' groups.
    ''' </summary>
    Dim ConfirmDateSelect(1) As Boolean
    Dim LoadDate(1) As Boolean

    Private Sub BalanceSheet_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        LB_Search.DisplayMember = "Account_Name"
        LB_Search.ValueMember = "ID"

        CB_Initial_Year.RightToLeft = RightToLeft.No
        CB_Initial_Month.RightToLeft = RightToLeft.No
        CB_Initial_Day.RightToLeft = RightToLeft.No
        CB_Final_Year.RightToLeft = RightToLeft.No
        CB_Final_Month.RightToLeft = RightToLeft.No
        CB_Final_Day.RightToLeft = RightToLeft.No

        LoadDate(0) = True
        LoadDate(1) = True

        ' The name passed to OpenFile is the whole part of SelectedDate / 10000; for example,
        ' 123456 gives "12".
        Dim DateSet As DataTable = CType(DataModule.OpenFile("" & CStr(Math.Floor(MainFrame.SelectedDate / 10000#)), True, True, True, 30UI, False, True), DataTable)


        ' Both confirmation flags copy LoadDate, so both start as True.
        ConfirmDateSelect(0) = LoadDate(0)
        ConfirmDateSelect(1) = LoadDate(1)


        ' The connection is reopened before the HasRecords queries, which rely on it.
        Param.ReopenConnection()

        ' Or evaluates both queries even when the first one already returns rows.
        If Param.HasRecords("Select * From LostVenueRecord") Or Param.HasRecords("Select * From LostOrderRecord") Then
            'Set Datatype of the datagrid column 
            Dim LostVenueIDList As DataTable
            LostVenueIDList = CType(DataModule.OpenFile("Select Account_Setting_ID,Account_Name From General_Ledger_Settings Where Account_Setting_ID = 3374", True, True, True, 30UI, False, True), DataTable)
            ' The prompt row has a null ID, so picking it gives the grid cell no account.
            Dim tempRow As DataRow = LostVenueIDList.NewRow()
            tempRow("Account_Name") = "Select Lost Adjustment Account"
            tempRow("Account_Setting_ID") = DBNull.Value
            LostVenueIDList.Rows.Add(tempRow)

            RecorderIDCol.DataSource = LostVenueIDList
            LostVenueRecord_Load = True

            RecordLVIDCol(True)
        End If
        Dim SettlementParentIDCombo As DataTable
        SettlementParentIDCombo = CType(DataModule.OpenFile("Select Account_Setting_ID,Account_Name From General_Ledger_Settings Where Account_Setting_ID = 3374", True, True, True, 30UI, False, True), DataTable)
        Dim tempRow3 As DataRow = SettlementParentIDCombo.NewRow()
        tempRow3("Account_Name") = "Select Lost Adjustment Account"
        tempRow3("Account_Setting_ID") = DBNull.Value
        SettlementParentIDCombo.Rows.Add(tempRow3)

        ' This binding runs whether or not the lost-record check passed, so this table is the one
        ' the column keeps.
        RecorderIDCol.DataSource = SettlementParentIDCombo

        RecorderIDCol.DisplayMember = "Account_Name"
        RecorderIDCol.ValueMember = "Account_Setting_ID"

        'Reset Settlement ComboList
        Dim ReferenceDataList As DataTable = MainFrame.DT_DetailAccount.Select("Master_Account_Type = 'Current Liabilities'").CopyToDataTable


        ' Recorder_ID is copied into an Int32 "ID" column, which becomes the combo's value member.
        Dim SettlementIDCombo As DataTable = New DataTable()
        Dim Account_Name As DataColumn = SettlementIDCombo.Columns.Add("Account_Name")
        Dim Row_Selected_Recorderid As DataColumn = SettlementIDCombo.Columns.Add("ID", GetType(Int32))
        For i = 0 To ReferenceDataList.Rows.Count - 1
            Dim Row_Input As DataRow = SettlementIDCombo.NewRow()
            Row_Input("Account_Name") = ReferenceDataList.Rows(i).Item("Account_Name")
            Row_Input("ID") = ReferenceDataList.Rows(i).Item("Recorder_ID")
            SettlementIDCombo.Rows.Add(Row_Input)
        Next

        If Not ReferenceDataList Is Nothing Then
            CBParentDetail.DataSource = SettlementIDCombo
            CBParentDetail.DisplayMember = "Account_Name"
            CBParentDetail.ValueMember = "ID"
            ' Clearing both SelectedValue and Text leaves no parent account chosen after binding.
            CBParentDetail.SelectedValue = DBNull.Value
            CBParentDetail.Text = ""
        End If


        LostVenueRecord_Load = True
        SearchRan = False

    End Sub

    Private Sub BalanceSheet_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape first hides the search list and then runs the close button's handler with no
        ' event arguments.
        If e.KeyCode = Keys.Escape Then
            LB_Search.Visible = False
            Butt_Close_Click(Butt_Close, Nothing)
        End If
    End Sub

End Class


End Namespace
