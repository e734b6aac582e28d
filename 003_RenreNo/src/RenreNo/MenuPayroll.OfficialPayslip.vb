' Builds a monthly payslip as a table of labelled attendance figures, earnings and deductions, and
' renders it to page images through a LanviRa.PrintDGVCopy object. Components that have no
' matching ID row in Wage_Calc are zeroed before the totals are summed. The table is bound to a
' DataGridView on a hidden form, and the grid's column order places the pairs side by side. The
' form is disposed only after the images have been copied out.
Imports System.Drawing.Printing
Namespace RenreNo
Partial Public Class MenuPayroll
    Inherits Form

    Shared Function Print_Payslip_Official(_Wage As Wage, _Contract As Contract, Advance_Deactive As Boolean, _Fast As Boolean) As Image()
        ' When Wage_Calc has rows, mission or overtime hours are zeroed on the caller's _Wage
        ' object itself. This runs before the amounts further down are computed, so those amounts
        ' also become 0. An empty table leaves the hours unchanged.
        Dim Missing As DataTable = MySql_Set_Table("Select * From Wage_Calc", True, True, True, 30UI, False, True)
        If Missing.Rows.Count > 0 Then
            If Missing.Select("ID='HMission'").Length = 0 Then _Wage.MissionHours = 0
            If Missing.Select("ID='HOvertime'").Length = 0 Then _Wage.OvertimeHours = 0
        End If

        Dim MyDGV_PrintCopy As New LanviRa.PrintDGVCopy("Tahoma", "Tahoma", "90")

        MyDGV_PrintCopy.Logo = My.Resources.Logo_BW
        MyDGV_PrintCopy.Facture_Ima = My.Resources.Facture_Back_Green
        MyDGV_PrintCopy.Facture_Ima_Off = My.Resources.Facture_Back_White

        ' Both texts are reset here and then rebuilt below. The footer is replaced again just
        ' before printing.
        MyDGV_PrintCopy.PrintFooterRight = ""
        MyDGV_PrintCopy.PrintTextRight = ""

        Dim dtPrint As DataTable = New DataTable()
        Dim colIndex = dtPrint.Columns.Add("Index")
        Dim colProvisoire = dtPrint.Columns.Add("إضافات")
        Dim colOficial = dtPrint.Columns.Add("عنوان")
        Dim colOficialDucted = dtPrint.Columns.Add("إضافات رسمي")
        Dim colDesc = dtPrint.Columns.Add("ملاحظات")
        Dim colProvisoireDucted = dtPrint.Columns.Add("استنزال")

        MyDGV_PrintCopy.PrintTitle = "كشف حساب شهري " & Main_Frm.Com_Name
        MyDGV_PrintCopy.PrintTextRight = "أسم الموظف : " & _Wage.StaffName & vbNewLine

        If _Contract.JobPosition IsNot Nothing Then MyDGV_PrintCopy.PrintTextRight += "الوظيفة : " & _Contract.JobPosition & vbNewLine
        ' Integer division drops the last two digits of Date, so a value of 202405 prints 2024.
        MyDGV_PrintCopy.PrintTextRight += "الشهر : " & _Wage.Month & " " & "لعام : " & _Wage.Date \ 100 & vbNewLine

        ' CInt rounds the product to a whole number. For example, 10 hours × 5 per hour × 1.5
        ' gives 75.
        Dim OvertimeAmount = CInt(_Wage.OvertimeHours * _Contract.HourlyWages * _Contract.OvertimeFactor)
        Dim MissionAmount = CInt(_Wage.MissionHours * _Contract.HourlyWages * _Contract.MissionFactor)

        Dim lo = {"ايام الحضور", "الراتب الرسمي", "بدل الوظيفة", "أجر يوم", "أجر ساعة", "ساعات استقطاع", "مهمات"}
        ' Day and hour rates use integer division of salary plus allowance by 30 and by 192. For
        ' example, 3000 + 840 = 3840 gives 128 per day and 20 per hour.
        Dim ld = {_Wage.DutyHours, _Contract.OfficialSalary, _Contract.OfficialJobAllowance, (_Contract.OfficialSalary + _Contract.OfficialJobAllowance) \ 30, (_Contract.OfficialSalary + _Contract.OfficialJobAllowance) \ 192, _Wage.DeductionHours, _Wage.MissionHours}

        ' lp and lpValues run parallel, 10 entries each. lo/ld have 7 and lpDesc/lpValues_Ducted
        ' have 5, and the loop pads the shorter arrays with blank cells.
        Dim lp = {"راتب اساسي", "إضافي", "بدل الوظيفة", "مهمات", "إعاشة", "رشوة عيد", "رشوة اطفال", "تموين", "سنوات خدمة", "منافع اخرى"}
        Dim lpValues = {_Wage.OfficialSalary, OvertimeAmount, _Wage.OfficialJobAllowance, MissionAmount, _Wage.RentRebate, _Wage.FamilyAllowance, _Wage.ChildrenAllowance, _Wage.GroceryRight, _Wage.BasicYears, CInt(_Wage.OtherBenefits)}
        Dim lpDesc = {"أجور وتلفونات وصيانة", "إعاشة", "", "رشوة المساهمة", "ف اشتراك الضمان الاجتماعي"}
        Dim lpValues_Ducted = {_Wage.TaxDeduction, _Wage.InsuranceDeduction, 0, _Wage.AdvancePaymentDeduction, _Wage.LoanDeduction}
        ' Wage_Calc is read again, this time without a row-count check. If the table is empty,
        ' every component listed below is zeroed.
        Dim Table_Calc As DataTable = MySql_Set_Table("Select * From Wage_Calc", True, True, True, 30UI, False, True)
        ' Each ID enables one fixed index, and the pairing is not in index order: PBasic clears
        ' slot 9 and POffic clears slot 0. Reordering the arrays requires remapping these lines.
        If Table_Calc.Select("ID='PBasic'").Length = 0 Then lpValues(9) = 0
        If Table_Calc.Select("ID='PBEid'").Length = 0 Then lpValues(8) = 0
        If Table_Calc.Select("ID='PBElder'").Length = 0 Then lpValues(7) = 0
        If Table_Calc.Select("ID='PChild'").Length = 0 Then lpValues(6) = 0
        If Table_Calc.Select("ID='PFamily'").Length = 0 Then lpValues(5) = 0
        If Table_Calc.Select("ID='PFood'").Length = 0 Then lpValues(4) = 0
        If Table_Calc.Select("ID='PMission'").Length = 0 Then lpValues(3) = 0
        If Table_Calc.Select("ID='PundWage'").Length = 0 Then lpValues(1) = 0
        If Table_Calc.Select("ID='POWage'").Length = 0 Then lpValues(2) = 0
        If Table_Calc.Select("ID='POffic'").Length = 0 Then lpValues(0) = 0
        ' Only the insurance (1) and loan (4) deductions can be switched off here. Tax and advance
        ' payment always count.
        If Table_Calc.Select("ID='DSocial'").Length = 0 Then lpValues_Ducted(1) = 0
        If Table_Calc.Select("ID='DLoan'").Length = 0 Then lpValues_Ducted(4) = 0

        Dim SumValues As Integer = 0
        Dim SumDucted As Integer = 0
        For i = 0 To lp.Length - 1
            Dim SqlRow = dtPrint.NewRow
            SqlRow(colIndex.ColumnName) = If(lo.Length > i, lo(i), "")
            SqlRow(colOficial.ColumnName) = lp(i)
            SqlRow(colDesc.ColumnName) = If(lpDesc.Length > i, lpDesc(i), "")
            SqlRow(colProvisoire.ColumnName) = If(ld.Length > i, ld(i).ToString("0.0"), "")
            SqlRow(colOficialDucted.ColumnName) = lpValues(i).ToString("")
            ' Rows past the fifth get an empty deduction cell and add nothing to SumDucted.
            SqlRow(colProvisoireDucted.ColumnName) = If(lpValues_Ducted.Length <= i, "", lpValues_Ducted(i).ToString(""))
            SumValues += lpValues(i)
            SumDucted += If(lpValues_Ducted.Length > i, lpValues_Ducted(i), 0)
            dtPrint.Rows.Add(SqlRow)
        Next

        ' Totals row: the sum of all 10 earnings and of the 5 deductions.
        Dim SqlRowOtherLastRows = dtPrint.NewRow
        SqlRowOtherLastRows(colOficial.ColumnName) = "المجموع"
        SqlRowOtherLastRows(colDesc.ColumnName) = ""
        SqlRowOtherLastRows(colOficialDucted.ColumnName) = SumValues.ToString("")
        SqlRowOtherLastRows(colProvisoireDucted.ColumnName) = SumDucted.ToString("")
        dtPrint.Rows.Add(SqlRowOtherLastRows)

        SqlRowOtherLastRows = dtPrint.NewRow
        SqlRowOtherLastRows(colOficial.ColumnName) = "صافي المستحق"
        SqlRowOtherLastRows(colDesc.ColumnName) = ""
        ' Net equals earnings minus deductions. For example, 4000 − 350 = 3650.
        SqlRowOtherLastRows(colOficialDucted.ColumnName) = (SumValues - SumDucted).ToString("")
        SqlRowOtherLastRows(colProvisoireDucted.ColumnName) = ""
        dtPrint.Rows.Add(SqlRowOtherLastRows)

        Dim DataGridCopy2 As New DataGridView
        DataGridCopy2.RowHeadersVisible = False
        ' The grid is placed on a form that is never shown. Disposing that form later also
        ' disposes the grid.
        Dim MyForm As New Form
        MyForm.Controls.Add(DataGridCopy2)
        DataGridCopy2.AllowUserToAddRows() = False

        ' Grid columns bind to DataTable columns by DataPropertyName, so header text and DataTable
        ' names differ. The resulting order is attendance label/value, earning label/value, and
        ' deduction label/value.
        DataGridCopy2.Columns.Add("P_Ind", "رقم")
        DataGridCopy2.Columns(0).DataPropertyName = colIndex.ColumnName
        DataGridCopy2.Columns(0).Width() = 60

        DataGridCopy2.Columns.Add("P_Des", "")
        DataGridCopy2.Columns(1).DataPropertyName = colProvisoire.ColumnName
        DataGridCopy2.Columns(1).Width() = 30

        DataGridCopy2.Columns.Add("P_Cos", "اضافات")
        DataGridCopy2.Columns(2).DataPropertyName = colOficial.ColumnName
        DataGridCopy2.Columns(2).Width() = 70

        DataGridCopy2.Columns.Add("P_Cop", "")
        DataGridCopy2.Columns(3).DataPropertyName = colOficialDucted.ColumnName
        DataGridCopy2.Columns(3).Width() = 40

        DataGridCopy2.Columns.Add("P_Com", "استنزال")
        DataGridCopy2.Columns(4).DataPropertyName = colDesc.ColumnName
        DataGridCopy2.Columns(4).Width() = 40

        DataGridCopy2.Columns.Add("P_Plc", "")
        DataGridCopy2.Columns(5).DataPropertyName = colProvisoireDucted.ColumnName
        DataGridCopy2.Columns(5).Width() = 40

        DataGridCopy2.DataSource = dtPrint
        DataGridCopy2.RowTemplate.Height() = 12

        ' If the grid shows no rows, nothing is printed, and the result is whatever Images already
        ' holds.
        If DataGridCopy2.Rows.Count > 0 Then
            MyDGV_PrintCopy.NewFontRows = New Font("Tahoma", 9, FontStyle.Regular)
            MyDGV_PrintCopy.TitleRowCount = 2
            MyDGV_PrintCopy.FastPrint = _Fast
            MyDGV_PrintCopy._PrintPageSetting = New Drawing.Printing.PageSettings()
            MyDGV_PrintCopy._PrintPageSetting.Landscape = True
            MyDGV_PrintCopy._PrinterPageSize = "A4"
            MyDGV_PrintCopy.PrintFooterRight = "الحصة السوقية للموظف لشهر " & _Wage.Month & " محقق لدى الادارة العمالية"
            MyDGV_PrintCopy.Advance_Deactive = Advance_Deactive
            MyDGV_PrintCopy.LogoShow = False
            MyDGV_PrintCopy.PrintTheDataGridView(DataGridCopy2, Nothing)
        End If
        ' The images are copied to an array before the form and grid are disposed.
        Dim Result = MyDGV_PrintCopy.Images.ToArray
        MyForm.Dispose()
        Return Result
    End Function
End Class
End Namespace
