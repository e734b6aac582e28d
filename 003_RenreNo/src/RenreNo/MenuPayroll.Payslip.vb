' Builds a payroll payslip for one staff member and prints it as page images. Print_Payslip
' computes the overtime, mission, shortfall and lateness amounts from the wage record and the
' contract. It lays out work-time figures, earnings and deductions side by side in a six-column
' DataTable and adds total rows. It binds that table to a hidden DataGridView and hands the grid
' to LanviRa.PrintDGVCopy for rendering, then keeps the page settings used in the shared field.
Imports System.Drawing.Printing
Imports RenreNo.A

Namespace RenreNo
Partial Public Class MenuPayroll
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the page settings from the last call that printed. Each printing call to Print_Payslip
    ''' overwrites it.
    ''' </summary>
    Shared _PrintPageSetting As PageSettings
    ''' <summary>
    ''' Returns the rendered pages from _Print.Images. The array is empty-handed of payslip content
    ''' if the bound grid has no rows, because printing is skipped then.
    ''' </summary>
    Public Shared Function Print_Payslip(_Wage As Wage, _Contract As Contract, Advance_Deactive As Boolean, _Fast As Boolean) As Image()
        Dim _Print As New LanviRa.PrintDGVCopy(A.Font_Name, A.Font_Name, A.Font_Size)
        _Print.Logo = Company.Logo
        _Print.Facture_Ima = Company.Facture_Ima
        _Print.Facture_Ima_Off = Company.Facture_Ima_Off
        _Print.PrintFooterRight = ""
        _Print.PrintTextRight = ""
        Dim _Tables As New DataTable
        Dim _titlecul As DataColumn = _Tables.Columns.Add("Title")
        _Tables.Columns.Add("Value")
        Dim _Nikui As DataColumn = _Tables.Columns.Add("Nikui")
        Dim _valeurcol As DataColumn = _Tables.Columns.Add("valeur")
        Dim _titlecomaplle1 As DataColumn = _Tables.Columns.Add("titlecomaplle")
        Dim _titlecomaplle2 As DataColumn = _Tables.Columns.Add("titlecomaplle2")
        _Print.PrintTitle = "titlepaymentpay" & Company.Company_Name
        _Print.PrintTextRight = "namestaff" & _Wage.StaffName & vbCrLf
        If _Contract.JobPosition IsNot Nothing Then
            _Print.PrintTextRight += "position" & _Contract.JobPosition & vbCrLf
        End If
        ' Integer division drops the last two digits of _Wage.Date, e.g. 140305 \ 100 gives 1403.
        _Print.PrintTextRight += "Month" & _Wage.Month & "payroll" & _Wage.Date \ 100 & vbCrLf

        ' Overtime pay, e.g. 10 hours × 50,000 per hour × factor 1.4 = 700,000. The result is
        ' converted to Integer, as are the three amounts below.
        Dim _mazad As Integer = _Wage.OvertimeHours * _Contract.HourlyWages * _Contract.OvertimeFactor
        Dim _mamorit As Integer = _Wage.MissionHours * _Contract.HourlyWages * _Contract.MissionFactor
        Dim _kousoroat As Integer = _Wage.DeductionHours * _Contract.HourlyWages
        ' Only the part of DelayFactor above 1 is charged, e.g. 2 hours × 50,000 × (1.5 − 1) =
        ' 50,000.
        Dim _takhirat As Integer = _Wage.DelayHours * _Contract.HourlyWages * (_Contract.DelayFactor - 1)
        Dim _Data As String() = New String() {"titleworkhours", "dutyHours", "inEveryMounth", "titleOvertime", "titlemission", "discountationHours", "titleLateness", "LeaveHours", "remainingLeaveDays", "LeaveBalance", "wagesaday", "wagesahour", "titleOvertime", "balancedeductionday", "InsuranceEmployer", "ComplementaryInsuranceEmployer", "remainingBalance"}
        ' A positive Remaining is shown here, while a negative one appears as a deduction at the
        ' end of _ValueNamaye3. So each balance lands in exactly one column.
        Dim _Values As Decimal() = New Decimal() {_Wage.WorkHours, _Wage.DutyHours, _Wage.RestHours, _Wage.OvertimeHours, _Wage.MissionHours, _Wage.DeductionHours, _Wage.DelayHours, _Wage.LeaveHours, _Wage.RemainLeaveHours, 0, _Contract.DailyWages, _Contract.HourlyWages, (_Contract.HourlyWages * _Contract.OvertimeFactor), (_Contract.MonthlySalaryBalance), (_Wage.InsuranceEmployer), (_Contract.ComplementaryInsurance), (If(_Wage.Remaining > 0, _Wage.Remaining, 0))}
        Dim _DataNamaye As String() = New String() {"basicSalary", "Overtime", "Titlemission", "RentRebate", "basicyearand", "ResponsibilityRight", "positionAllowance", "FamilyAllowance", "ChildrenAllowance", "Freightallowance", "grocerysubsidy", "Reward", "Porssant", "SeverancePay", "basicMerit", "YearendleaveBalance", "OtherBenefits"}
        ' The first earning is _Wage.ac minus the overtime and mission amounts, which get their
        ' own rows. This keeps them from being counted twice in _Sum1.
        Dim _ValueNamaye2 As Long() = New Long() {(_Wage.ac - _mazad - _mamorit), _mazad, _mamorit, _Wage.RentRebate, _Wage.BasicYears, _Wage.ResponsibilityRight, _Wage.PositionAllowance, _Wage.FamilyAllowance, _Wage.ChildrenAllowance, _Wage.FreightAllowance, _Wage.GroceryRight, _Wage.Reward, _Wage.Porsant, _Wage.SeverancePay, _Wage.MeritPay, _Wage.leaveBalance, _Wage.OtherBenefits}
        Dim _Namaye2 As String() = {"deductionofleavehours", "Latehours", "insurancededuction", "ComplementaryInsurance", "paymentloan", "paymentAdvance", "taxDeduction", "OtherTemporaryDeductions", "Extractedfrominventory"}
        Dim _ValueNamaye3 As Long() = New Long() {_kousoroat, _takhirat, _Wage.InsuranceDeduction, _Wage.ComplementaryInsuranceDeduction, _Wage.LoanDeduction, _Wage.AdvancePaymentDeduction, _Wage.TaxDeduction, _Wage.OtherDeductions, If(_Wage.Remaining < 0, -_Wage.Remaining, 0)}

        Dim _Sum1 As Long = 0
        Dim _Sum2 As Long = 0
        Dim _newrow As DataRow

        ' The earnings list (17 entries) sets the row count. The deductions list has 9 entries, so
        ' rows 9 to 16 leave the deduction cells blank and add 0 to _Sum2.
        For i As Integer = 0 To _DataNamaye.Length - 1
            _newrow = _Tables.NewRow()
            ' These length guards keep a shorter list from raising an index error if the lists
            ' stop matching in length.
            _newrow("Title") = If(_Data.Length > i, _Data(i), "")
            _newrow("Nikui") = _DataNamaye(i)
            _newrow("titlecomaplle") = If(_Namaye2.Length > i, _Namaye2(i), "")
            _newrow("Value") = If(_Values.Length > i, _Values(i).ToString("#,##0"), "")
            _newrow("valeur") = _ValueNamaye2(i).ToString("#,##0")
            _newrow("titlecomaplle2") = If(_ValueNamaye3.Length > i, _ValueNamaye3(i).ToString("#,##0"), "")
            _Sum1 += _ValueNamaye2(i)
            _Sum2 += If(_ValueNamaye3.Length > i, _ValueNamaye3(i), 0)
            _Tables.Rows.Add(_newrow)
        Next
        _newrow = _Tables.NewRow()
        _newrow("Nikui") = "TotalReceipts"
        _newrow("titlecomaplle") = "TotalDeduction"
        _newrow("valeur") = _Sum1.ToString("#,##0")
        _newrow("titlecomaplle2") = _Sum2.ToString("#,##0")

        _Tables.Rows.Add(_newrow)
        _newrow = _Tables.NewRow()
        _newrow("Nikui") = "Totalpayments"
        _newrow("titlecomaplle") = ""
        ' Net pay is total earnings minus total deductions, e.g. 12,000,000 − 2,500,000 =
        ' 9,500,000. It can be negative.
        _newrow("valeur") = (_Sum1 - _Sum2).ToString("#,##0")
        _newrow("titlecomaplle2") = ""
        _Tables.Rows.Add(_newrow)

        Dim _datagridview As New DataGridView
        _datagridview.RowHeadersVisible = False
        ' Placing the grid on a Form gives it a BindingContext, so the DataSource binding actually
        ' creates rows for the Rows.Count check below.
        Dim _Form_1 As New Form
        _Form_1.Controls.Add(_datagridview)
        _datagridview.AllowUserToAddRows = False

        ' Columns.Add returns the new column's index, which is used at once to bind the column to
        ' a DataTable field. Columns 0 to 5 show figures, earnings and deductions as title/value
        ' pairs.
        _datagridview.Columns(_datagridview.Columns.Add("TitleGroup1", "titlerial")).DataPropertyName = "Title"
        _datagridview.Columns(0).Width = 60
        _datagridview.Columns(_datagridview.Columns.Add("TitleGroup2", "")).DataPropertyName = "Value"
        _datagridview.Columns(1).Width = 40
        _datagridview.Columns(_datagridview.Columns.Add("TitleGroup3", "titlevalue")).DataPropertyName = "Nikui"
        _datagridview.Columns(2).Width = 60
        _datagridview.Columns(_datagridview.Columns.Add("TitleGroup4", "")).DataPropertyName = "valeur"
        _datagridview.Columns(3).Width = 40
        _datagridview.Columns(_datagridview.Columns.Add("TitleGroup5", "titleduction")).DataPropertyName = "titlecomaplle"
        _datagridview.Columns(4).Width = 40
        _datagridview.Columns(_datagridview.Columns.Add("TitleGroup6", "")).DataPropertyName = "titlecomaplle2"
        _datagridview.Columns(5).Width = 40

        _datagridview.DataSource = _Tables
        _datagridview.RowTemplate.Height = 12

        ' Without rows nothing is printed, and _PrintPageSetting keeps its previous value.
        If _datagridview.Rows.Count > 0 Then
            _Print.NewFontRows = New Drawing.Font(A.Font_Name, 9, FontStyle.Regular)
            _Print.NewFontHeader = New Drawing.Font(A.Font_Name, 10, FontStyle.Bold)
            _Print.TitleRowCount = 2
            ' A fresh PageSettings in landscape is used on each call, rather than the one stored
            ' from an earlier call.
            _Print._PrintPageSetting = New PageSettings()
            _Print._PrintPageSetting.Landscape = True
            _Print._PrinterPageSize = "A4"
            _Print.PrintFooterRight = "tashodate" & _Wage.Month & "monthnikui"
            _Print.FastPrint = _Fast
            _Print.Advance_Deactive = Advance_Deactive
            _Print.LogoShow = False
            _Print.LogoLocation = LanviRa.PrintDGVCopy.PrintLocation.Center_Center
            _Print.PrintTheDataGridView(_datagridview, Nothing)
            _PrintPageSetting = _Print._PrintPageSetting
        End If
        ' Disposing the form also releases the grid. The page images are already held in
        ' _Print.Images, which are returned next.
        _Form_1.Dispose()
        Return _Print.Images.ToArray
    End Function

End Class
End Namespace
