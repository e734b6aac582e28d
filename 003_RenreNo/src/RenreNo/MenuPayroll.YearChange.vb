' Handles a change of year selection on the payroll menu by querying wage data and binding it to
' DGV_Wages, with a totals row placed at the top. When NewSalaryCalculation is set, it first
' rebuilds per-employee text lists from a tax and insurance query. Those lists are combined into
' FullStringXLSX, which the detailed query reuses. The selection and the two cost-center combo
' boxes decide between a summary query and a detailed query, and also which grid columns are
' shown. Any exception is handed to NikuErrorCatch.
Imports RenreNo.SharedFunctions

Imports LanviRa.LanviRa
Imports SergeUtils.EasyCompression
Imports SergeUtils.NumberFunctions

Imports Microsoft.VisualBasic.Logging
Imports CalraRel
Imports CalraRel.MarketDayFunctions
Imports OnBarcode.Barcode.Asp.Net

Imports SergeUtils

Namespace RenreNo
    Partial Public Class MenuPayroll
        Inherits Form

        ''' <summary>
        ''' The sender is typed as ComboBox, so SelectedValue is read directly; with late binding,
        ''' it is compared both as text and as a number in the code below.
        ''' </summary>
        Private Sub CB_Year_SelectedIndexChanged(sender As ComboBox, e As EventArgs)
            Dim TableToShow As DataTable = Nothing
            Try
                ' Both DBNull and Nothing are skipped, so a combo box with no data bound does
                ' nothing here.
                If sender.SelectedValue IsNot DBNull.Value AndAlso sender.SelectedValue IsNot Nothing Then

                    ' The five lists are reset before each rebuild because the loop below appends
                    ' with &=; without the reset, names would pile up across year changes.
                    If NewSalaryCalculation Then
                        FlaggedEmployees = ""
                        SecondFlaggedEmployees = ""
                        TaxFreeFoodEmployees = ""
                        TaxFreeFoodFromWages = ""
                        TaxFreeFoodOtherEmployees = ""

                        TableToShow = NikuData.ExecuteQuery("", True, True, True, 30, False, True)

                        ' The unfiltered tax and insurance table is shown as-is, and its rows also
                        ' drive the lists built below.
                        DGV_Tax_Insurance.DataSource = TableToShow

                        For ItemCounter As Integer = 0 To TableToShow.Rows.Count - 1
                            ' NameVaule and OtherNameValue are opposites: an ID containing "Z"
                            ' gets the prefix in the first and none in the second, and the reverse
                            ' otherwise.
                            Dim NameVaule As String =
                                If(TableToShow.Rows(ItemCounter)("ID").ToString.Contains("Z"), "Máme", "")

                            Dim OtherNameValue As String =
                                If(TableToShow.Rows(ItemCounter)("ID").ToString.Contains("Z"), "", "Máme")

                            Dim EmployeeIDExcChar As String
                            If TableToShow.Rows(ItemCounter)("ID") = "" Then
                                EmployeeIDExcChar = ""
                            Else
                                EmployeeIDExcChar = "(" & TableToShow.Rows(ItemCounter)("ID") & ")"
                            End If

                            ' Each flag is checked for DBNull before it is used as a Boolean,
                            ' because a DBNull value cannot be converted to a Boolean.
                            If TableToShow.Rows(ItemCounter)("") IsNot DBNull.Value AndAlso TableToShow.Rows(ItemCounter)("") Then
                                FlaggedEmployees &= NameVaule & EmployeeIDExcChar
                            End If

                            If TableToShow.Rows(ItemCounter)("") IsNot DBNull.Value AndAlso TableToShow.Rows(ItemCounter)("") Then
                                SecondFlaggedEmployees &= NameVaule & EmployeeIDExcChar
                            End If

                            ' The TaxFreeFood check matches the one further down, so the same
                            ' employees go into both food lists, each with its own prefix.
                            ' Checking that the column exists keeps a table without it from
                            ' throwing.
                            If TableToShow.Columns.Contains("TaxFreeFood") AndAlso TableToShow.Rows(ItemCounter)("TaxFreeFood") IsNot DBNull.Value AndAlso TableToShow.Rows(ItemCounter)("TaxFreeFood") Then
                                TaxFreeFoodEmployees &= NameVaule & EmployeeIDExcChar
                            End If

                            If TableToShow.Columns.Contains("TaxFreeHolidaysKindValues") AndAlso TableToShow.Rows(ItemCounter)("TaxFreeHolidaysKindValues") IsNot DBNull.Value AndAlso TableToShow.Rows(ItemCounter)("TaxFreeHolidaysKindValues") Then
                                TaxFreeFoodFromWages &= NameVaule & EmployeeIDExcChar
                            End If

                            If TableToShow.Columns.Contains("TaxFreeFood") AndAlso TableToShow.Rows(ItemCounter)("TaxFreeFood") IsNot DBNull.Value AndAlso TableToShow.Rows(ItemCounter)("TaxFreeFood") Then
                                TaxFreeFoodOtherEmployees &= OtherNameValue & EmployeeIDExcChar
                            End If
                        Next

                        Dim ColumnsFirst As String = ""
                        Dim ColumnsEmployees As String = "" & SecondFlaggedEmployees & "" & FlaggedEmployees & ""
                        Dim ColumnsLast As String = ""

                        ' FullStringXLSX is a field, so it keeps its value when
                        ' NewSalaryCalculation is false, and the detailed query at the end then
                        ' uses the last list built.
                        FullStringXLSX = "" & ColumnsFirst & ColumnsEmployees & ColumnsLast & "" & TaxFreeFoodOtherEmployees & "" & TaxFreeFoodEmployees & ""
                    End If

                    ' The staff list is loaded only once. A new BindingContext gives CB_Staff its
                    ' own currency manager, so its position is not shared with other controls
                    ' bound to the same table.
                    If CB_Staff.DataSource Is Nothing Then
                        TableToShow = NikuData.ExecuteQuery("", True, True, True, 30, False, True)
                        If TableToShow IsNot Nothing Then
                            CB_Staff.BindingContext = New BindingContext()
                            CB_Staff.ValueMember = ""
                            CB_Staff.DisplayMember = ""
                            CB_Staff.DataSource = TableToShow
                        End If
                    End If

                    ' The date column is hidden in both query branches below.
                    DGV_Wages.Columns(DateCol.Name).Visible = False

                    ' The clause starts from SelectedYear and the chosen value. The summary branch
                    ' may rebuild it, and both branches may add cost-center filters.
                    Dim WhereClause As String = "" & SelectedYear & sender.SelectedValue & ""

                    ' The summary branch is taken when the selection matches a fixed value, or
                    ' when either cost-center combo box holds 0. In this branch the edit, print,
                    ' official print and delete columns are hidden, and the other branch instead
                    ' calls ResetWageColumns.
                    If sender.SelectedValue = "" OrElse (CB_CostCenter.SelectedValue IsNot DBNull.Value AndAlso CB_CostCenter.SelectedValue IsNot Nothing AndAlso CB_CostCenter.SelectedValue = 0) OrElse (CB_HeadlineCostCenter.SelectedValue IsNot DBNull.Value AndAlso CB_HeadlineCostCenter.SelectedValue IsNot Nothing AndAlso CB_HeadlineCostCenter.SelectedValue = 0) Then
                        DGV_Wages.Columns(EditCol.Name).Visible = False
                        DGV_Wages.Columns(PrintCol.Name).Visible = False
                        DGV_Wages.Columns(PrintOfficialCol.Name).Visible = False
                        DGV_Wages.Columns(DelCol.Name).Visible = False

                        If sender.SelectedValue = "" Then
                            WhereClause = ""
                            WhereClause &= "" & SelectedYear
                        End If

                        ' A cost-center filter is added only for IDs above 0, because 0 is what
                        ' chose this branch. The If/Else picks how the connector is added, based
                        ' on whether the clause still equals its start value. CLng turns the ID
                        ' into a number before it is joined into the text.
                        If CB_CostCenter.SelectedValue IsNot DBNull.Value AndAlso CB_CostCenter.SelectedValue IsNot Nothing AndAlso CB_CostCenter.SelectedValue > 0 Then
                            If WhereClause = "" Then
                                WhereClause = ""
                            Else
                                WhereClause &= ""
                            End If
                            WhereClause &= "" & CLng(CB_CostCenter.SelectedValue)
                        End If

                        If CB_HeadlineCostCenter.SelectedValue IsNot DBNull.Value AndAlso CB_HeadlineCostCenter.SelectedValue IsNot Nothing AndAlso CB_HeadlineCostCenter.SelectedValue > 0 Then
                            If WhereClause = "" Then
                                WhereClause = ""
                            Else
                                WhereClause &= ""
                            End If
                            WhereClause &= "" & CLng(CB_HeadlineCostCenter.SelectedValue)
                        End If

                        Dim SummaryColumnsFirst As String = ""
                        Dim SummaryColumnsEmployees As String = "" & SecondFlaggedEmployees & "" & FlaggedEmployees & ""
                        Dim SummaryColumnsLast As String = ""

                        ' The column list depends on the same conditions that chose the branch,
                        ' and it also carries the employee lists built earlier.
                        Dim SummaryColumns As String = "" &
                            If(sender.SelectedValue = "", "", "") &
                            "" &
                            If(sender.SelectedValue = "", "",
                               If(CB_CostCenter.SelectedValue IsNot DBNull.Value AndAlso CB_CostCenter.SelectedValue IsNot Nothing AndAlso CB_CostCenter.SelectedValue = 0, "", "")) &
                            "" & SummaryColumnsFirst & SummaryColumnsEmployees & SummaryColumnsLast &
                            "" & TaxFreeFoodOtherEmployees & "" & TaxFreeFoodEmployees & ""

                        ' The three cases cover every way into this branch, so TableToShow is
                        ' always replaced by a new query result here.
                        If sender.SelectedValue = "" Then
                            TableToShow = NikuData.ExecuteQuery("" & SummaryColumns & "" & WhereClause & "", True, True, True, 30, False, True)
                        Else
                            If CB_CostCenter.SelectedValue IsNot DBNull.Value AndAlso CB_CostCenter.SelectedValue IsNot Nothing AndAlso CB_CostCenter.SelectedValue = 0 Then
                                TableToShow = NikuData.ExecuteQuery("" & SummaryColumns & "" & WhereClause & "", True, True, True, 30, False, True)
                            ElseIf CB_HeadlineCostCenter.SelectedValue IsNot DBNull.Value AndAlso CB_HeadlineCostCenter.SelectedValue IsNot Nothing AndAlso CB_HeadlineCostCenter.SelectedValue = 0 Then
                                TableToShow = NikuData.ExecuteQuery("" & SummaryColumns & "" & WhereClause & "", True, True, True, 30, False, True)
                            End If
                        End If
                    Else
                        ResetWageColumns(DGV_Wages, Nothing)

                        If CB_CostCenter.SelectedValue IsNot DBNull.Value AndAlso CB_CostCenter.SelectedValue IsNot Nothing AndAlso CB_CostCenter.SelectedValue > 0 Then
                            WhereClause &= "" & CLng(CB_CostCenter.SelectedValue)
                        End If

                        If CB_HeadlineCostCenter.SelectedValue IsNot DBNull.Value AndAlso CB_HeadlineCostCenter.SelectedValue IsNot Nothing AndAlso CB_HeadlineCostCenter.SelectedValue > 0 Then
                            WhereClause &= "" & CLng(CB_HeadlineCostCenter.SelectedValue)
                        End If

                        ' This is the detailed query, which uses FullStringXLSX and adds each
                        ' cost-center ID greater than 0 to the clause.
                        TableToShow = NikuData.ExecuteQuery("" & FullStringXLSX & "" & WhereClause & "", True, True, True, 30, False, True)
                    End If

                    ' Rows are numbered from 1. A query that returned Nothing would throw here,
                    ' and the outer Catch handles it.
                    For RowCounter As Integer = 0 To TableToShow.Rows.Count - 1
                        TableToShow.Rows(RowCounter)("") = RowCounter + 1
                        If sender.SelectedValue = "" Then
                            ' Mod binds tighter than +, so this computes (value Mod 100) - 1. A
                            ' value ending in 07 gives index 6 into NikuData.MonthNames.
                            TableToShow.Rows(RowCounter)("") = NikuData.MonthNames(CInt(-1 + TableToShow.Rows(RowCounter)(DateCol.DataPropertyName) Mod 100))
                        End If
                    Next

                    ' Every column not in the excluded list starts at 0. Excluded columns keep the
                    ' new row's default, so they are not summed.
                    Dim SummaryRow As DataRow = TableToShow.NewRow()

                    For Each SumColumn As DataColumn In TableToShow.Columns
                        If Not (SumColumn.ColumnName = "" Or SumColumn.ColumnName = "" Or SumColumn.ColumnName = "" Or SumColumn.ColumnName = "" Or SumColumn.ColumnName = "" Or SumColumn.ColumnName = "" Or SumColumn.ColumnName = "" Or SumColumn.ColumnName = "" Or SumColumn.ColumnName = "" Or SumColumn.ColumnName = "" Or SumColumn.ColumnName = "" Or SumColumn.ColumnName = "" Or SumColumn.ColumnName = "" Or SumColumn.ColumnName = "" Or SumColumn.ColumnName = "") Then
                            SummaryRow(SumColumn.ColumnName) = 0
                        End If
                    Next

                    For Each DataRowItem As DataRow In TableToShow.Rows
                        For Each RowColumn As DataColumn In TableToShow.Columns
                            If Not (RowColumn.ColumnName = "" Or RowColumn.ColumnName = "" Or RowColumn.ColumnName = "" Or RowColumn.ColumnName = "" Or RowColumn.ColumnName = "" Or RowColumn.ColumnName = "" Or RowColumn.ColumnName = "" Or RowColumn.ColumnName = "" Or RowColumn.ColumnName = "" Or RowColumn.ColumnName = "" Or RowColumn.ColumnName = "" Or RowColumn.ColumnName = "" Or RowColumn.ColumnName = "" Or RowColumn.ColumnName = "" Or RowColumn.ColumnName = "") Then
                                Try
                                    ' DBNull is added as 0. A column whose values cannot be added
                                    ' throws, and the empty Catch leaves its running total
                                    ' unchanged.
                                    SummaryRow(RowColumn.ColumnName) += If(DataRowItem(RowColumn.ColumnName) Is DBNull.Value, 0, DataRowItem(RowColumn.ColumnName))
                                Catch ex As Exception
                                End Try
                            End If
                        Next
                    Next

                    ' The row count is checked first so that the averages below never divide by
                    ' zero. The total is computed before the row is inserted, so the count covers
                    ' only the data rows.
                    If TableToShow.Rows.Count > 0 Then
                        SummaryRow("") = DBNull.Value
                        SummaryRow("") = ""
                        ' Two totals become averages. CInt rounds halves to the nearest even
                        ' number, so a total of 7 over 2 rows gives 3.5, which becomes 4, while 5
                        ' over 2 gives 2.5, which becomes 2.
                        SummaryRow("") = CInt(SummaryRow("") / TableToShow.Rows.Count)
                        SummaryRow("") = CInt(SummaryRow("") / TableToShow.Rows.Count)

                        For Each CheckColumn As DataColumn In TableToShow.Columns
                            ' Summary cells whose text matches a fixed value are cleared to
                            ' DBNull, and the matching grid column, if one exists, is hidden.
                            If SummaryRow(CheckColumn.ColumnName) IsNot DBNull.Value AndAlso SummaryRow(CheckColumn.ColumnName).ToString = "" Then
                                SummaryRow(CheckColumn.ColumnName) = DBNull.Value
                                If DGV_Wages.Columns.Contains(CheckColumn.ColumnName & "") Then
                                    DGV_Wages.Columns(CheckColumn.ColumnName & "").Visible = False
                                End If
                            End If
                        Next

                        ' Inserting at index 0 puts the totals above the data rows. With no rows,
                        ' no summary row is added.
                        TableToShow.Rows.InsertAt(SummaryRow, 0)
                    End If

                    DGV_Wages.DataSource = TableToShow

                    ' The staff selection is cleared after each rebinding.
                    CB_Staff.SelectedValue = DBNull.Value

                    ' WaitForLoad is set only after the grid has been bound without an exception.
                    WaitForLoad = True
                End If
            Catch ex As Exception
                NikuErrorCatch(ex, True)
            End Try
        End Sub

    End Class
End Namespace
