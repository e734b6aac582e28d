Imports System.Data.SqlClient
Imports System.Data.OleDb

Namespace RenreNo
Partial Public Class MenuPayroll
    Inherits Form

    Private Sub Butt_Add_Click(sender As Object, e As EventArgs) Handles Butt_Add.Click
        If CB_Month.SelectedValue Is Nothing OrElse CB_Month.SelectedValue Is DBNull.Value Then
            MsgBox("لم تقم باختيار الشهر ، يجب تحديد شهر و سنة أولاً", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
            Return
        End If
        Dim openFile As New OpenFileDialog
        openFile.Filter = "Excel 2003 (*.xls)|*.xls|Excel 2007 or later (*.xlsx)|*.xlsx"
        openFile.FilterIndex = 3
        openFile.RestoreDirectory = True
        If openFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim dtbl As New DataTable
            Dim con As OleDbConnection = New OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;" & _
                                                             "Data Source=" & openFile.FileName & _
                                                             ";Extended Properties=""Excel 12.0;IMEX=1"";")
            Try
                con.Open()
            Catch ex As Exception
                MsgBox("تعذر قراءة الملف المختار", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                Return
            End Try
            For Each tempDataRow As DataRow In con.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"}).Rows
                Dim tableName As String = tempDataRow("TABLE_NAME").ToString()
                If tableName.EndsWith("_") Then Continue For
                Try
                    Dim obj_OleDbDataAdapter As New OleDbDataAdapter("SELECT * FROM [" & tableName & "]", con)
                    Dim recordsCount As Integer = obj_OleDbDataAdapter.Fill(dtbl)
                    Exit For
                Catch ex As Exception
                    con.Close()
                    Dim result As MsgBoxResult
                    result = MsgBox("صيغة الملف لا يمكن قراءتها أو ربما يكون تالف", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                    Return
                End Try
            Next
            con.Close()
            If dtbl Is Nothing OrElse dtbl.Rows.Count = 0 Then
                Dim result As MsgBoxResult
                result = MsgBox("لا يوجد بيانات في الملف", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
            Else
                Dim NotAvailableCode As String = ""
                For RowIndex As Integer = dtbl.Rows.Count - 1 To 0 Step -1
                    If String.IsNullOrEmpty(dtbl.Rows(RowIndex)(PayrollColums.EmployeeCode).ToString) Then
                        Dim result As MsgBoxResult
                        result = MsgBox("")
                    ElseIf String.IsNullOrEmpty(dtbl.Rows(RowIndex)(PayrollColums.NamedIn640).ToString) Then
                        MsgBox("(" & dtbl.Rows(RowIndex)(PayrollColums.EmployeeCode) & ")" & " لم يتم إدخال الأسم ، لم يتم إدخال الاسم داخل ملف الاكسل", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                        Return
                    ElseIf String.IsNullOrEmpty(dtbl.Rows(RowIndex)(PayrollColums.Salary).ToString) Then
                        Dim result As MsgBoxResult
                        result = MsgBox("(" & dtbl.Rows(RowIndex)(PayrollColums.EmployeeCode) & ")" & " لم يتم إدخال الاسم ، لم يتم إدخال الراتب الاساسي داخل ملف الاكسل", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                        Return
                    ElseIf String.IsNullOrEmpty(dtbl.Rows(RowIndex)(PayrollColums._Working).ToString) Then
                        Dim result As MsgBoxResult
                        result = MsgBox("(" & dtbl.Rows(RowIndex)(PayrollColums.EmployeeCode) & ")" & " لم يتم إدخال الاسم ، لم يتم إدخال أيام العمل داخل ملف الاكسل", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                        Return
                    ElseIf String.IsNullOrEmpty(dtbl.Rows(RowIndex)(PayrollColums.Projected).ToString) Then
                        Dim result As MsgBoxResult
                        result = MsgBox("(" & dtbl.Rows(RowIndex)(PayrollColums.EmployeeCode) & ")" & " لم يتم إدخال الاسم ، لم يتم الضمان داخل ملف الاكسل", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                        Return
                    ElseIf String.IsNullOrEmpty(dtbl.Rows(RowIndex)(PayrollColums.Letter).ToString) Then
                        Dim result As MsgBoxResult
                        result = MsgBox("(" & dtbl.Rows(RowIndex)(PayrollColums.EmployeeCode) & ")" & " لم يتم إدخال الاسم ، لم يتم إدخال المخالفة الادارية داخل ملف الاكسل", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                        Return
                    ElseIf String.IsNullOrEmpty(dtbl.Rows(RowIndex)(PayrollColums.Tehnd).ToString) Then
                        Dim result As MsgBoxResult
                        result = MsgBox("(" & dtbl.Rows(RowIndex)(PayrollColums.EmployeeCode) & ")" & " لم يتم إدخال الاسم ، لم يتم ادخال التهنيد داخل ملف الاكسل", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                        Return
                    ElseIf String.IsNullOrEmpty(dtbl.Rows(RowIndex)(PayrollColums.Trasaque).ToString) Then
                        Dim result As MsgBoxResult
                        result = MsgBox("(" & dtbl.Rows(RowIndex)(PayrollColums.EmployeeCode) & ")" & " لم يتم إدخال الاسم ، لم يتم إدخال التصرف داخل ملف الاكسل", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                        Return
                    ElseIf String.IsNullOrEmpty(dtbl.Rows(RowIndex)(PayrollColums.Mission).ToString) Then
                        Dim result As MsgBoxResult
                        result = MsgBox("(" & dtbl.Rows(RowIndex)(PayrollColums.EmployeeCode) & ")" & " لم يتم إدخال الاسم ، لم يتم إدخال البعثه داخل ملف الاكسل", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                        Return
                    ElseIf String.IsNullOrEmpty(dtbl.Rows(RowIndex)(PayrollColums.Remark).ToString) Then
                        Dim result As MsgBoxResult
                        result = MsgBox("(" & dtbl.Rows(RowIndex)(PayrollColums.EmployeeCode) & ")" & " لم يتم إدخال الاسم ، لم يتم إدخال الملاحظات داخل ملف الاكسل", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                        Return
                    End If
                    Dim SelectEmployee As String = "" & SelectedYear & "" & SelectedYear & CB_Month.SelectedValue & "" & CurrentYear & "" & CurrentYear & CB_Month.SelectedValue & _
                                                   PayrollColums._ValtetecID & " = @ValtetecID" & ""
                    Dim EmployeeDetail As DataTable = ExecuteQuery("SELECT TOP (1) dbo.Employee.ValtetecID, dbo.Employee.CompKey, dbo.Company.FullName as CompanyName, " & _
                                                                "dbo.Employee.FullName, dbo.Employee.hireDate, dbo.Employee.firedate, " & _
                                                                "dbo.Employee.rehiredate, dbo.EmployeeInfo.JobTitle, dbo.Employee.CompLName, dbo.EmployeeInfo.JobDepartment, " & _
                                                                "dbo.Employee.SSN, dbo.Employee.MaritalStatus, dbo.EmployeeInfo.WagesNotes " & _
                                                          "FROM dbo.Employee INNER JOIN " & _
                                                                "dbo.EmployeeInfo ON dbo.Employee.ValtetecID = dbo.EmployeeInfo.ValtetecID LEFT JOIN " & _
                                                                "dbo.Company ON dbo.Employee.CompKey = dbo.Company.CompKey " & _
                                                          "WHERE " & SelectEmployee, True, True, True, 30, False, True, {New SqlParameter("@ValtetecID", dtbl.Rows(RowIndex)(PayrollColums.NamedIn640))})
                    Dim _Result As MsgBoxResult
                    If EmployeeDetail.Rows.Count = 0 Then
                        _Result = MsgBox("(" & dtbl.Rows(RowIndex)(PayrollColums.EmployeeCode) & ")" & " لم يتم العثور عليه (N) لرقم " & MONTH_NAME_ARABIC(CInt(CB_Month.SelectedValue) - 1) & " راتب شهر  ، هل تريد الاستمرار بدون حال الموظف؟", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                        If _Result = MsgBoxResult.Yes Then
                            dtbl.Rows.RemoveAt(RowIndex)
                            Continue For
                        Else
                            Return
                        End If
                    Else
                        Dim _AlreadyExist As String = " AND dbo.Payroll." & PayrollColums._PayrollYear & " = " & SelectedYear & CB_Month.SelectedValue & _
                                                      " AND dbo.Payroll." & PayrollColums._ValtetecID & " = @ValtetecID"
                        Dim AlreadyExist As DataTable = ExecuteQuery("SELECT * FROM Payroll WHERE dbo.Payroll.Sum19 = 1" & _AlreadyExist, True, True, True, 30, False, True, {New SqlParameter("@ValtetecID", dtbl.Rows(RowIndex)(PayrollColums.NamedIn640))})
                        If AlreadyExist.Rows.Count > 0 AndAlso AlreadyExist.Rows(0)(0) > 0 Then
                            _Result = MsgBox("(" & dtbl.Rows(RowIndex)(PayrollColums.EmployeeCode) & ")" & " لم يتم العثور عليه (N) لرقم " & MONTH_NAME_ARABIC(CInt(CB_Month.SelectedValue) - 1) & " راتب شهر  ، هل تريد الاستمرار بدون حال الموظف؟", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                            If _Result = MsgBoxResult.Yes Then
                                dtbl.Rows.RemoveAt(RowIndex)
                                Continue For
                            Else
                                Return
                            End If
                        End If
                        Dim NamedLength As Integer = dtbl.Rows(RowIndex)(PayrollColums.EmployeeCode).ToString.Length
                        NotAvailableCode &= "(" & dtbl.Rows(RowIndex)(PayrollColums.EmployeeCode).ToString.Substring(0, If(NamedLength > 16, 16, NamedLength)) & "," & _
                                                Convert.ToDecimal(dtbl.Rows(RowIndex)(PayrollColums.Salary)).ToString("F0") & "," & _
                                                Convert.ToDecimal(dtbl.Rows(RowIndex)(PayrollColums._Working)).ToString("F0") & "," & _
                                                Convert.ToDecimal(dtbl.Rows(RowIndex)(PayrollColums.Projected)).ToString("F0") & "," & _
                                                Convert.ToDecimal(dtbl.Rows(RowIndex)(PayrollColums.Tehnd)).ToString("F0") & "," & _
                                                Convert.ToDecimal(dtbl.Rows(RowIndex)(PayrollColums.Mission)).ToString("F0") & "," & _
                                                dtbl.Rows(RowIndex)(PayrollColums.Trasaque)
                    End If
                Next
                If dtbl.Rows.Count = 0 Then
                    Dim result As MsgBoxResult
                    result = MsgBox("لا يوجد بيانات في الملف", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                    Return
                End If
                If MsgBox("متأكد من ترحيل البيانات؟" & NotAvailableCode, MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption) = MsgBoxResult.Yes Then
                    Dim Flag As Boolean = True
                    Dim AlreadySentIDs As String = ""
                    For i As Integer = 0 To dtbl.Rows.Count - 1
                        Dim SelectEmployee As String = "" & SelectedYear & "" & SelectedYear & CB_Month.SelectedValue & "" & SelectedYear & "" & SelectedYear & CB_Month.SelectedValue & _
                                                       PayrollColums._ValtetecID & " = @ValtetecID" & ""
                        Dim EmployeeDetail As DataTable = ExecuteQuery("SELECT TOP (1) dbo.Employee.ValtetecID, dbo.Employee.CompKey, dbo.Company.FullName as CompanyName, " & _
                                                                "dbo.Employee.FullName, dbo.Employee.hireDate, dbo.Employee.firedate, " & _
                                                                "dbo.Employee.rehiredate, dbo.EmployeeInfo.JobTitle, dbo.Employee.CompLName, dbo.EmployeeInfo.JobDepartment, " & _
                                                                "dbo.Employee.SSN, dbo.Employee.MaritalStatus, dbo.EmployeeInfo.WagesNotes " & _
                                                          "FROM dbo.Employee INNER JOIN " & _
                                                                "dbo.EmployeeInfo ON dbo.Employee.ValtetecID = dbo.EmployeeInfo.ValtetecID LEFT JOIN " & _
                                                                "dbo.Company ON dbo.Employee.CompKey = dbo.Company.CompKey " & _
                                                          "WHERE " & SelectEmployee, True, True, True, 30, False, True, {New SqlParameter("@ValtetecID", dtbl.Rows(i)(PayrollColums.NamedIn640))})
                        If EmployeeDetail.Rows.Count > 0 Then
                            If EmployeeDetail.Rows(0)(PayrollColums.IN_Vig) Is DBNull.Value Then
                                Dim result As MsgBoxResult
                                result = MsgBox("(" & dtbl.Rows(i)(PayrollColums.EmployeeCode) & ")" & " لم يتم إدخال بيانات الأنتداب بشكل كامل في النظام", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                                Return
                            End If
                            If EmployeeDetail.Rows(0)(PayrollColums.OUT_Vig) Is DBNull.Value Then
                                MsgBox("(" & dtbl.Rows(i)(PayrollColums.EmployeeCode) & ")" & " لم يتم إدخال بيانات الأنتداب بشكل كامل في النظام", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                                Return
                            End If
                            If EmployeeDetail.Rows(0)(PayrollColums.PayDate) Is DBNull.Value Then
                                Dim result As MsgBoxResult
                                result = MsgBox("(" & dtbl.Rows(i)(PayrollColums.EmployeeCode) & ")" & " يرجى تعبئة تاريخ الصرف في شاشة الإدخال", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                                Return
                            End If
                            AlreadySentIDs &= "" & CurrentUserID & "," & SelectedYear & CB_Month.SelectedValue & ":" & EmployeeDetail.Rows(0)("ValtetecID").ToString & "" & "," & _
                                CLng(dtbl.Rows(i)(PayrollColums.NamedIn640)) & "," & _
                                EmployeeDetail.Rows(0)(PayrollColums.OUT_Vig) & "," & _
                                EmployeeDetail.Rows(0)(PayrollColums.IN_Vig) & "," & _
                                EmployeeDetail.Rows(0)(PayrollColums.PayDate) & "," & _
                                EmployeeDetail.Rows(0)("CompKey") & "," & _
                                EmployeeDetail.Rows(0)("CompanyName") & "," & _
                                dtbl.Rows(i)(PayrollColums.Salary) * 10 & "," & _
                                dtbl.Rows(i)(PayrollColums.InsuranceSalary) * 10 & "" & "," & _
                                dtbl.Rows(i)(PayrollColums.Projected) * 10 & "" & "," & _
                                (dtbl.Rows(i)(PayrollColums.Projected) - dtbl.Rows(i)(PayrollColums.Letter)) * 10 & "" & "," & _
                                dtbl.Rows(i)(PayrollColums._Working) * 10 & "," & _
                                dtbl.Rows(i)(PayrollColums.Tehnd) * 10 & "" & "" & "" & "" & "" & "," & _
                                dtbl.Rows(i)(PayrollColums.Remark) & "," & _
                                EmployeeDetail.Rows(0)("FullName") & "," & _
                                EmployeeDetail.Rows(0)("hireDate") & "," & _
                                EmployeeDetail.Rows(0)("firedate") & "," & _
                                EmployeeDetail.Rows(0)("rehiredate") & "," & _
                                EmployeeDetail.Rows(0)("JobTitle") & "," & _
                                EmployeeDetail.Rows(0)("CompLName") & "," & _
                                EmployeeDetail.Rows(0)("JobDepartment") & "," & _
                                EmployeeDetail.Rows(0)("SSN") & "," & _
                                EmployeeDetail.Rows(0)("MaritalStatus") & "" & "" & "," & _
                                EmployeeDetail.Rows(0)("WagesNotes") & "" & "," & _
                                EmployeeDetail.Rows(0)(PayrollColums.TaxInsurance) & "," & _
                                dtbl.Rows(i)(PayrollColums.Trasaque) & "" & "" & "" & "" & "" & "" & "" & ""
                        End If
                    Next
                    If AlreadySentIDs <> "" Then
                        If ClsMain.ReturnDataTable(AlreadySentIDs, False, True, True, 30, False, True) Then
                            Dim result As MsgBoxResult
                            result = MsgBox("تم ترحيل قيود الراتب المؤقت بنجاح", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                            If Not CB_Month.SelectedValue Is Nothing Then
                                SelectedMonth_CB(CB_Month, Nothing)
                            End If
                        Else
                            Dim result As MsgBoxResult
                            result = MsgBox("لم يتم سترداد المعلومات من السيرفر", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MSG_Caption)
                        End If
                    End If
                End If
            End If
        End If
    End Sub

End Class
End Namespace
