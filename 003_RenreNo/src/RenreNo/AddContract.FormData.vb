' Fills the contract form's lookup lists and the staff contract grid, and limits two allowance
' boxes to whole numbers. LoadFormData builds two cost-center tables from
' DataBaseManager.CenterCodeDs, split on the Mahout flag. It also reads the workhouse, tax office,
' staff contract and info tables through DBM.ReadAllData, and builds one twelve-month table that
' two month boxes share. While loading, ShouldLockDataEntry is set to True; the method then runs
' the payment calculation and, when contracts exist, simulates a click on the first grid row.
' Escape closes the form, and closing it hides Form1's contract grid.
Imports System.ComponentModel

Namespace RenreNo
Partial Public Class AddContract
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-staff folder path built in LoadFormData as "Years/" &amp; Year &amp; iniFN &amp;
    ''' StaffCode; the StaffContract table is read from under it.
    ''' </summary>
    Dim CurrentDirectoryPath As String
    ''' <summary>
    ''' Set to True before the initial calculation and row selection in LoadFormData, and back to
    ''' False after them.
    ''' </summary>
    Dim ShouldLockDataEntry As Boolean
    ''' <summary>
    ''' Holds the "Years/Info" table read once during load.
    ''' </summary>
    Dim DGV_Contract_Info As DataTable
#Region "Methods "
    ''' <summary>
    ''' Keys pressed inside child controls reach this handler only because LoadFormData sets
    ''' KeyPreview to True.
    ''' </summary>
    Private Sub AddContract_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' close on Escape
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    Private Sub LoadFormData()
        Try
            Me.KeyPreview = True
            Dim Dt As New DataTable
            Dim SearchArray() As DataBaseManager.FilterCostCenters
            If DataBaseManager.CenterCodeDs IsNot Nothing Then
                ' Centers with Mahout = True fill the headline combo; the False subset is read
                ' again below for CB_CostCenter.
                SearchArray = DataBaseManager.CenterCodeDs.ToList.FindAll(Function(n) n.Mahout = True).ToArray
                Dt = New DataTable
                Dim DtCol1 As DataColumn = Dt.Columns.Add(ValtetecMessenger.DT.DTName)
                Dim DtCol2 As DataColumn = Dt.Columns.Add(ValtetecMessenger.DT.DTCenterCode, GetType(Integer))
                If SearchArray.Length > 0 Then
                    Dim I As Integer
                    For I = 0 To SearchArray.Length - 1
                        Dim DtRow As DataRow = Dt.NewRow
                        DtRow(ValtetecMessenger.DT.DTName) = SearchArray(I).CenterName
                        DtRow(ValtetecMessenger.DT.DTCenterCode) = SearchArray(I).CenterCode
                        Dt.Rows.Add(DtRow)
                    Next
                End If
                ' Sorting the DefaultView orders the combo items by name, because a bound
                ' DataTable is shown through its default view.
                Dt.DefaultView.Sort = ValtetecMessenger.DT.DTName
                CB_HeadlineCostCenter.DisplayMember = ValtetecMessenger.DT.DTName
                CB_HeadlineCostCenter.ValueMember = ValtetecMessenger.DT.DTCenterCode
                CB_HeadlineCostCenter.DataSource = Dt
                ' Clearing SelectedValue after binding leaves no item chosen, so the user must
                ' pick one.
                CB_HeadlineCostCenter.SelectedValue = DBNull.Value

                '**********************************************************************************
                SearchArray = DataBaseManager.CenterCodeDs.ToList.FindAll(Function(n) n.Mahout = False).ToArray
                Dt = New DataTable
                Dt.Columns.Add(ValtetecMessenger.DT.DTName)
                Dim DtCol22 As DataColumn = Dt.Columns.Add(ValtetecMessenger.DT.DTCenterCode, GetType(Integer))
                If SearchArray.Length > 0 Then
                    For I As Integer = 0 To SearchArray.Length - 1
                        Dim DtRow As DataRow = Dt.NewRow
                        DtRow(ValtetecMessenger.DT.DTName) = SearchArray(I).CenterName
                        DtRow(ValtetecMessenger.DT.DTCenterCode) = SearchArray(I).CenterCode
                        Dt.Rows.Add(DtRow)
                    Next
                End If
                Dt.DefaultView.Sort = ValtetecMessenger.DT.DTName
                CB_CostCenter.DisplayMember = ValtetecMessenger.DT.DTName
                CB_CostCenter.ValueMember = ValtetecMessenger.DT.DTCenterCode
                CB_CostCenter.DataSource = Dt
                CB_CostCenter.SelectedValue = DBNull.Value
            End If
            ' Workhouse and tax office lists load outside the CenterCodeDs check, so they fill
            ' even when no cost centers exist.
            Dt = DBM.ReadAllData(ValtetecMessenger.DT.DT_Workhouse, True, True, True, 30, False, True)
            CB_Workhouse.ValueMember = ValtetecMessenger.DT.DTCenterCode
            CB_Workhouse.DisplayMember = ValtetecMessenger.DT.DTName
            CB_Workhouse.DataSource = Dt
            CB_Workhouse.SelectedValue = DBNull.Value

            '**********************************************************************************
            Dt = DBM.ReadAllData(ValtetecMessenger.DT.DT_TaxOffice, True, True, True, 30, False, True)
            CB_TaxOffice.ValueMember = ValtetecMessenger.DT.DTCenterCode
            CB_TaxOffice.DisplayMember = ValtetecMessenger.DT.DTName
            CB_TaxOffice.DataSource = Dt
            CB_TaxOffice.SelectedValue = DBNull.Value
            '**********************************************************************************
            Dim TblMonths As New DataTable
            TblMonths.Columns.Add(ValtetecMessenger.DT.DTName)
            TblMonths.Columns.Add("Code")

            ' Each row's Code is the zero-padded month number, e.g. index 0 gives "01" and index
            ' 11 gives "12"; display names come from DBM.Months.
            For i As Integer = 0 To 11
                Dim DtrName As DataRow = TblMonths.NewRow()
                DtrName(ValtetecMessenger.DT.DTName) = DBM.Months(i)
                DtrName("Code") = (i + 1).ToString("00")
                TblMonths.Rows.Add(DtrName)
            Next

            CB_Month.ValueMember = "Code"
            CB_Month.DisplayMember = ValtetecMessenger.DT.DTName
            CB_Month.DataSource = TblMonths
            ' A separate BindingContext gives CB_Month_End its own position over the shared
            ' TblMonths. Without it, choosing a month in one box would move the other.
            CB_Month_End.BindingContext = New System.Windows.Forms.BindingContext
            CB_Month_End.ValueMember = "Code"
            CB_Month_End.DisplayMember = ValtetecMessenger.DT.DTName
            CB_Month_End.DataSource = TblMonths

            CB_Month.SelectedValue = DBNull.Value

            FullNameTxt.Text = StaffName
            Txt_PersonalCode.Text = StaffCode
            ShouldLockDataEntry = True
            CurrentDirectoryPath = "Years/" & Year & iniFN & StaffCode
            Dim TblStaff As DataTable = DBM.ReadAllData(CurrentDirectoryPath & "/StaffContract", True, True, True, 30, False, True)
            DGVContracts.DataSource = TblStaff
            DGV_Contract_Info = DBM.ReadAllData("Years/Info", True, True, True, 30, False, True)
            ' Runs the payment calculation once on the freshly loaded data, passing Nothing as the
            ' event args.
            Butt_CalTPayment_Click(Butt_CalTPayment, Nothing)
            If TblStaff.Rows.Count > 0 Then
                ' Clicking the EffectiveDate cell of row 0 loads the first contract's details into
                ' the form; with no rows, the start month falls back to the first month instead.
                DGVContracts_CellClick(DGVContracts, New System.Windows.Forms.DataGridViewCellEventArgs(DGVContracts.Columns(EffectiveDateCol.Name).Index, 0))
            Else
                CB_Month.SelectedIndex = 0
            End If

            ShouldLockDataEntry = False
            DataBaseManager.EndLoading()


        Catch ex As Exception
            ' Any failure stops the remaining load steps and is reported through DBM.ShowError.
            DBM.ShowError(ex, True)

        End Try
    End Sub

    ''' <summary>
    ''' Removes separators, turns blank into 0, then regroups, e.g. "12500" becomes "12,500". Text
    ''' that CInt cannot convert cancels validation, so focus stays in the box.
    ''' </summary>
    Private Sub Txt_ValidatingDay(sender As TextBox, e As CancelEventArgs) Handles Txt_FamilyAllowance.Validating, Txt_OfficialJobAllowance.Validating

        sender.Text = sender.Text.Replace(",", "")
        If sender.Text = "" Then sender.Text = 0

        Try
            sender.Text = CInt(sender.Text).ToString("#,#")

        Catch ex As System.Exception
            e.Cancel = True
        End Try

    End Sub



    ''' <summary>
    ''' Passes only numeric and control keys such as Backspace; any other character is marked
    ''' handled and never reaches the box.
    ''' </summary>
    Private Sub FamilyAllowanceTxt_KeyPress(sender As TextBox, e As KeyPressEventArgs) Handles Txt_FamilyAllowance.KeyPress, Txt_OfficialJobAllowance.KeyPress

        If Not (Char.IsNumber(e.KeyChar)) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

#End Region
#Region "Public Events"
    ''' <summary>
    ''' The back color acts as an on/off flag: each click switches between the form's color and
    ''' lime.
    ''' </summary>
    Private Sub Butt_CalToggle_Click(sender As Button, e As EventArgs) Handles Butt_CalWeekHours.Click, Butt_CalDayWage.Click
        If sender.BackColor = Me.BackColor Then
            sender.BackColor = Color.Lime
        Else
            sender.BackColor = Me.BackColor
        End If
    End Sub

#End Region
#Region "Private Events "

    ''' <summary>
    ''' Runs on every close, including through Escape, and hides Form1.DGV_Contract.
    ''' </summary>
    Private Sub AddContract_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Form1.DGV_Contract.Visible = False
    End Sub
#End Region
End Class
End Namespace
