' Reads payroll contracts from database rows and exports, prints or reconfigures the wages and
' contract grids on the payroll form. Read_Contract turns the first row of a table into a Contract
' and substitutes defaults for several nullable columns. Both grids share the export, print and
' column-chooser handlers, and each handler picks the grid by comparing the clicking button's
' name. Export and LastExportedColumn apply the same column filter (visible, and not an edit,
' print, official-print, delete or wage-ID column), so the header and data lines line up. After
' any user sort of the wages grid, its rows are renumbered and re-sorted by the row-number column.
Imports System.Deployment.Application
Imports System.IO
Imports System.Text
Imports NikuCryptoGraphy
Imports CalraRel
Imports SergeUtils
Imports LanviRa
Imports System.Runtime.CompilerServices
Imports TaxCollectData.Library

Namespace RenreNo
Partial Public Class MenuPayroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Style given to the first row of the wages grid each time it is renumbered and re-sorted.
    ''' </summary>
    Dim StyleTotal As DataGridViewCellStyle

    ''' <summary>
    ''' Only row 0 is read. An empty table, or a DBNull in a column read without a guard, throws;
    ''' the catch reports it and the Contract is returned with only the fields assigned before the
    ''' failure.
    ''' </summary>
    Shared Function Read_Contract(ByVal DT As DataTable) As Contract
        Dim C1 As New Contract
        Try
            Dim ID_Contract As Object = DT.Rows(0)("ID")

            C1.ID = ID_Contract
            C1.MonthlySalary = DT.Rows(0)("MonthlySalary")
            C1.MonthlySalaryBalance = DT.Rows(0)("MonthlySalaryBalance")
            C1.OtherBenefits = DT.Rows(0)("OtherBenefits")
            C1.OtherDeductions = DT.Rows(0)("OtherDeductions")
            C1.RentRebate = DT.Rows(0)("RentRebate")
            C1.BasicYears = If(DT.Rows(0)("BasicYears") Is DBNull.Value, 0, DT.Rows(0)("BasicYears"))
            C1.PositionAllowance = If(DT.Rows(0)("PositionAllowance") Is DBNull.Value, 0, DT.Rows(0)("PositionAllowance"))
            C1.ResponsibilityRight = If(DT.Rows(0)("ResponsibilityRight") Is DBNull.Value, 0, DT.Rows(0)("ResponsibilityRight"))
            C1.FamilyAllowance = DT.Rows(0)("FamilyAllowance")
            C1.ChildrenAllowance = DT.Rows(0)("ChildrenAllowance")
            C1.MeritPay = DT.Rows(0)("MeritPay")
            C1.FreightAllowance = DT.Rows(0)("FreightAllowance")
            C1.GroceryRight = DT.Rows(0)("GroceryRight")
            C1.HourlyWages = DT.Rows(0)("HourlyWages")
            C1.DailyWages = DT.Rows(0)("DailyWages")
            C1.SeverancePay = DT.Rows(0)("SeverancePay")
            C1.LoanDeduction = DT.Rows(0)("LoanDeduction")
            ' The three factors are stored scaled by ten, so a stored 15 becomes 15 / 10 = 1.5
            ' before assignment.
            C1.DelayFactor = DT.Rows(0)("DelayFactor") / 10
            C1.MissionFactor = DT.Rows(0)("MissionFactor") / 10
            C1.OvertimeFactor = DT.Rows(0)("OvertimeFactor") / 10
            C1.WorkPlan = DT.Rows(0)("WorkPlan")
            C1.InsuranceDeduction = DT.Rows(0)("InsuranceDeduction")
            ' These optional columns are skipped when null, leaving the Contract's own defaults in
            ' place.
            If Not DT.Rows(0)("ComplementaryInsurance") Is DBNull.Value Then C1.ComplementaryInsurance = DT.Rows(0)("ComplementaryInsurance")
            If Not DT.Rows(0)("TaxDeduction") Is DBNull.Value Then C1.TaxDeduction = DT.Rows(0)("TaxDeduction")
            If Not DT.Rows(0)("OfficialSalary") Is DBNull.Value Then C1.OfficialSalary = DT.Rows(0)("OfficialSalary")
            If Not DT.Rows(0)("OfficialJobAllowance") Is DBNull.Value Then C1.OfficialJobAllowance = DT.Rows(0)("OfficialJobAllowance")
            If Not DT.Rows(0)("EffectiveDate") Is DBNull.Value Then C1.EffectiveDate = DT.Rows(0)("EffectiveDate")
            If Not DT.Rows(0)("DueDate") Is DBNull.Value Then C1.DueDate = DT.Rows(0)("DueDate")
            C1.ComplementaryInsuranceDeduction = DT.Rows(0)("ComplementaryInsuranceDeduction")
            C1.WorkhouseID = If(DT.Rows(0)("WorkhouseID") Is DBNull.Value, 0, DT.Rows(0)("WorkhouseID"))
            C1.CostCenterID = If(DT.Rows(0)("CostCenterID") Is DBNull.Value, 0, DT.Rows(0)("CostCenterID"))
            C1.HeadlineCostCenterID = If(DT.Rows(0)("HeadlineCostCenterID") Is DBNull.Value, 0, DT.Rows(0)("HeadlineCostCenterID"))
            ' Null or zero both become 1, so this value is never null or zero (0 gives 1, 3 stays
            ' 3).
            C1.LeaveClearanceInMonth = If(DT.Rows(0)("LeaveClearanceInMonth") Is DBNull.Value OrElse DT.Rows(0)("LeaveClearanceInMonth") = 0, 1, DT.Rows(0)("LeaveClearanceInMonth"))
            C1.LeaveBalance = If(DT.Rows(0)("LeaveBalance") Is DBNull.Value, 0, DT.Rows(0)("LeaveBalance"))
            C1.JobPosition = DBNulIntisNothing(DT.Rows(0)("JobPosition"))
        Catch ex As Exception
            ExMessageBox(ex, True)
        End Try
        Return C1
    End Function

    ''' <summary>
    ''' Writes the chosen grid to a comma-separated file: one header line, then one line per grid
    ''' row, with the same columns in each.
    ''' </summary>
    Private Sub Butt_ExcelExport_Click(sender As Button, e As EventArgs) Handles Butt_ExcelExport.Click, Butt_ExcelExport_C.Click
        Dim Str As String = ""
        Dim MyDataGrid As DataGridView
        Try
            If sender.Name = Butt_ExcelExport.Name Then
                '************************************************ Export Wages
                MyDataGrid = DGV_Wages
            ElseIf sender.Name = Butt_ExcelExport_C.Name Then
                '************************************************ Export Contract
                MyDataGrid = DGV_Contract
            End If
            Dim dlg As New SaveFileDialog
            ' Lets the user pick any file name; the stream below writes UTF-16 text with a
            ' byte-order mark.
            dlg.Filter = "۲ Files(*.csv)|*.csv|All Files|*.*"
            Dim s As String

            If dlg.ShowDialog() = DialogResult.OK Then
                Dim fw As New System.IO.StreamWriter(dlg.FileName, False, Encoding.Unicode)
                ' Index of the final exported column, so no comma follows the last field on any
                ' line.
                Dim LastExport As Integer = LastExportedColumn(MyDataGrid)
                For i = 0 To MyDataGrid.Columns.Count - 1
                    Dim cn As Boolean
                    If MyDataGrid.Columns(i).Visible Then
                        ' Action columns and the wage-ID column are skipped even when visible,
                        ' matching the rule in LastExportedColumn.
                        cn = Not (MyDataGrid.Columns(i).Name = EditCol.Name Or MyDataGrid.Columns(i).Name = PrintCol.Name Or MyDataGrid.Columns(i).Name = PrintOfficialCol.Name Or MyDataGrid.Columns(i).Name = DelCol.Name Or MyDataGrid.Columns(i).Name = WageIDCol.Name)
                    Else
                        cn = False
                    End If
                    If cn Then
                        s = MyDataGrid.Columns(i).HeaderText
                        If i <> LastExport Then
                            Str = Str & s & ","
                        Else
                            Str = Str & s
                        End If
                    End If
                Next
                fw.WriteLine(Str)
                Str = ""
                Dim cn2 As Boolean
                For i = 0 To MyDataGrid.Rows.Count - 1
                    For c = 0 To MyDataGrid.Columns.Count - 1
                        If MyDataGrid.Columns(c).Visible Then
                            cn2 = Not (MyDataGrid.Columns(c).Name = EditCol.Name Or MyDataGrid.Columns(c).Name = PrintCol.Name Or MyDataGrid.Columns(c).Name = PrintOfficialCol.Name Or MyDataGrid.Columns(c).Name = DelCol.Name Or MyDataGrid.Columns(c).Name = WageIDCol.Name)
                        Else
                            cn2 = False
                        End If
                        If cn2 Then
                            ' DBNull cell values and DBNull formatted values both export as an
                            ' empty field.
                            If Not (TypeOf MyDataGrid.Item(c, i).Value Is DBNull) Then
                                If Not MyDataGrid.Item(c, i).FormattedValue Is DBNull.Value Then
                                    Try
                                        ' Commas are removed so a value cannot split into extra
                                        ' fields, and the two Arabic-script separator characters
                                        ' are replaced with a hyphen.
                                        s = MyDataGrid.Item(c, i).FormattedValue.ToString.Replace(",", "").Replace("٬", "-").Replace("٫", "-")
                                    Catch ex As Exception
                                        ExMessageBox(ex, True)
                                    End Try
                                Else
                                    s = ""
                                End If
                            Else
                                s = ""
                            End If
                            If c <> LastExport Then
                                Str &= s & ","
                            Else
                                Str = Str & s
                            End If
                        End If
                    Next
                    fw.WriteLine(Str)
                    Str = ""
                Next
                fw.Close()
                MsgBox("اطلاعات با موفقیت خروجی گرفته شد ", vbMsgBoxRight Or vbMsgBoxRtlReading, "Nikuyar")
                ' Opens the written file with whatever application the system associates with its
                ' extension.
                Process.Start(dlg.FileName)
            End If
        Catch ex As Exception
            ' An error whose message contains "Missing File" is replaced with a message asking the
            ' user to close Excel before the general error report.
            If ex.Message.Contains("Missing File") Then
                ex = New Exception("اگر اکسل باز است لطفا آنرا ببندید")
            End If
            ExMessageBox(ex, False)
            Dim MsgResult As MsgBoxResult = MsgBox("خطا در خروجی گرفتن اطلاعات رخ داده است  " + ex.ToString, vbCritical Or vbQuestion Or vbMsgBoxRight Or vbMsgBoxRtlReading, "Nikuyar")
        Finally
            FileClose(1)
        End Try
    End Sub

    ''' <summary>
    ''' Scans from the right and returns the first column that passes the export filter; returns -1
    ''' when none do, so every exported field then gets a trailing comma.
    ''' </summary>
    Private Function LastExportedColumn(ByVal Grid As DataGridView) As Integer
        For i = Grid.Columns.Count - 1 To 0 Step -1
            Dim nm As String = Grid.Columns(i).Name
            If Grid.Columns(i).Visible AndAlso Not (nm = EditCol.Name Or nm = PrintCol.Name Or nm = PrintOfficialCol.Name Or nm = DelCol.Name Or nm = WageIDCol.Name) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' When True, the Sorted handler exits without renumbering.
    ''' </summary>
    Dim LetSort As Boolean

    ''' <summary>
    ''' Runs after any sort of the wages grid. It numbers the rows in their new order and then sorts
    ''' by the row-number column, which raises Sorted again; that second call exits early because
    ''' the sorted column is then the row-number column.
    ''' </summary>
    Private Sub DGV_Wages_ColumnHeaderMouseClick(ByVal sender As DataGridView, ByVal e As EventArgs) Handles DGV_Wages.Sorted
        If LetSort = True Or DGV_Wages.SortedColumn Is DGV_Wages.Columns(RadifCol.Name) Then Exit Sub
        ' A grid with fewer than two rows has nothing to reorder.
        If DGV_Wages.Rows.Count < 2 Then Exit Sub

        Dim counter As Integer = 1
        For i = 0 To DGV_Wages.Rows.Count - 1
            ' Rows whose name is the masked value keep their old number, but the counter still
            ' advances, so rows [A, masked, B] give A=1 and B=3.
            If DGV_Wages.Rows(i).Cells(FullNameCol.Name).Value <> "********" Then
                DGV_Wages.Rows(i).Cells(RadifCol.Name).Value = counter
            End If
            counter += 1
        Next

        DGV_Wages.Sort(DGV_Wages.Columns(RadifCol.Name), System.ComponentModel.ListSortDirection.Ascending)
        ' After sorting by row number ascending, row 0 gets the StyleTotal style.
        DGV_Wages.Rows(0).DefaultCellStyle = StyleTotal
        LetSort = False

    End Sub

    ''' <summary>
    ''' Prints whichever grid matches the button in landscape; the page layout uses a column count
    ''' equal to the number of visible columns, and an empty grid prints nothing.
    ''' </summary>
    Private Sub Butt_Print_Click(sender As Button, e As EventArgs) Handles Butt_Print.Click, Butt_Print_C.Click

        Dim PrDGV = New PrintDGVCopy("", "", "")
        PrDGV.Logo = ShopInfo.Lg
        PrDGV.Facture_Ima = ShopInfo.F_Ima
        PrDGV.Facture_Ima_Off = ShopInfo.F_Ima_Off
        Dim ShopName As String = ShopInfo.BusinessName

        Dim ColumnCount As Integer = Nothing

        ColumnCount = 0

        PrDGV.FastPrint = False
        PrDGV.ColumnCount = ColumnCount
        If sender.Name = Butt_Print.Name Then
            ' Only the wages printout declares one title row.
            PrDGV.TitleRowCount = 1
        End If

        PrDGV._PrintPageSetting = New Printing.PageSettings
        PrDGV._PrintPageSetting.Landscape = True
        If sender.Name = Butt_Print.Name Then
            If DGV_Wages.Rows.Count > 0 Then
                For I = 0 To DGV_Wages.Columns.Count - 1
                    If DGV_Wages.Columns(I).Visible Then
                        ColumnCount += 1
                    End If
                Next
                PrDGV.ColumnCount = ColumnCount
                PrDGV.PrintTheDataGridView(DGV_Wages, Nothing)
            End If

        ElseIf sender.Name = Butt_Print_C.Name Then
            If DGV_Contract.Rows.Count > 0 Then
                For I = 0 To DGV_Contract.Columns.Count - 1
                    If DGV_Contract.Columns(I).Visible Then
                        ColumnCount += 1
                    End If
                Next
                PrDGV.ColumnCount = ColumnCount
                PrDGV.PrintTheDataGridView(DGV_Contract, Nothing)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Opens the column chooser for the matching grid. On OK, the chosen display indexes, values
    ''' and names are saved in separate fields for each grid (the _A fields belong to the contract
    ''' grid), and the grid is taken back from the chooser.
    ''' </summary>
    Private Sub Butt_ColSelect_Click(sender As Button, e As EventArgs) Handles Butt_ColSelect.Click, Butt_ColSelect_C.Click
        ' Closes any instance left open before it is reused for this grid.
        Col_Chooser_Frm.Close()
        If sender.Name = Butt_ColSelect.Name Then
            Col_Chooser_Frm.DGV = DGV_Wages
            If Col_Chooser_Frm.ShowDialog() = DialogResult.OK Then
                CI_Display = Col_Chooser_Frm.Col_DisplayIndexes
                CI_Value = Col_Chooser_Frm.Col_Values
                CI_Name = Col_Chooser_Frm.Col_Name
                DGV_Wages = Col_Chooser_Frm.DGV
                ' The TotalRowStyle instance is not kept, so any effect on the grid comes from its
                ' constructor.
                Dim X112 As New TotalRowStyle(DGV_Wages)
            End If
        ElseIf sender.Name = Butt_ColSelect_C.Name Then
            Col_Chooser_Frm.DGV = DGV_Contract
            If Col_Chooser_Frm.ShowDialog() = DialogResult.OK Then
                CI_Display_A = Col_Chooser_Frm.Col_DisplayIndexes
                CI_Value_A = Col_Chooser_Frm.Col_Values
                CI_Name_A = Col_Chooser_Frm.Col_Name
                DGV_Contract = Col_Chooser_Frm.DGV
                Dim X112 As New TotalRowStyle(DGV_Contract)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the tax and insurance grid's data source for selected rows. A passing check shows a
    ''' confirmation prompt about printing the selection; otherwise the user gets an error saying
    ''' they may not print the insurance and tax statement.
    ''' </summary>
    Private Sub PrintOfficialButt_Click(sender As Object, e As EventArgs) Handles Butt_SaveInclude.Click
        If CheckOneSelect(DGV_Tax_Insurance.DataSource, "Select", False, Nothing) Then
            Dim Msg3 = MsgBox("از پرینت موارد انتخاب شده مطمئن هستید؟", vbMsgBoxRight Or vbMsgBoxRtlReading, "Nikuyar")

        Else
            MsgBox("اجازه چاپ صورتحساب بیمه و مالیات را ندارید!", vbCritical Or vbQuestion Or vbMsgBoxRight Or vbMsgBoxRtlReading, "Nikuyar")
        End If

    End Sub
End Class
End Namespace
