' Sets up the wage-entry form when it loads. It fills the headline cost-center and cost-center
' combos from the runtime employment list, the workhouse combo from the database, and the month
' combo from the twelve month names. It also decodes the fiscal year's per-month work-day counts
' from a stored byte array and loads the staff member's email and national code. The month handler
' runs before the staff fields are filled. A key filter for numeric text boxes completes the file.
Imports RenreNo.MenuPayroll
Namespace RenreNo
Partial Public Class AddWage
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Work days per month, where index 0 is the first month; every entry stays zero when the year
    ''' has no WorkDays row.
    ''' </summary>
    Private InitialWorkDays(11) As UInt32
    Private NeedToSave As Boolean

    Private dtEmployment As DataTable

    ''' <summary>
    ''' Stays 0 unless the selected fiscal year reports a positive number of leave hours.
    ''' </summary>
    Dim LeaveHoursPeriod As Integer

    Dim ThisWage As Wage

    Private Sub AddWage_Load() Handles Me.Load
        Try
            Me.KeyPreview = True

            If RunTime.SelectedFiscalYear.LeaveHoursInYear > 0 Then LeaveHoursPeriod = RunTime.SelectedFiscalYear.LeaveHoursInYear

            'Fill Combos
            Dim Dt As New DataTable
            Dim IsNew As Boolean = True
            If RunTimeEmployee.LstEmployment IsNot Nothing Then

                Dim LstCostCenter As New List(Of RunTimeEmployee.Employment)(RunTimeEmployee.LstEmployment)

                ' Headline cost centers are the employments with no headline link, meaning a null
                ' or empty Guid.
                Dim tmpCostCenter() As RunTimeEmployee.Employment = LstCostCenter.FindAll(Function(p) p.HeadlineEmploymentId = Nothing OrElse p.HeadlineEmploymentId = Guid.Empty).ToArray()
                Dt = New DataTable
                Dt.Columns.Add("Title")
                Dt.Columns.Add("Number", GetType(Integer))
                If tmpCostCenter.Length > 0 Then
                    For i As Integer = 0 To tmpCostCenter.Length - 1

                        Dim Drow As DataRow = Dt.NewRow
                        Drow("Title") = tmpCostCenter(i).PostTitle
                        Drow("Number") = tmpCostCenter(i).PostId
                        Dt.Rows.Add(Drow)
                    Next
                End If
                ' Sorting the default view is enough, because the combo binds through it and
                ' therefore lists titles alphabetically.
                Dt.DefaultView.Sort = "Title"

                CB_HeadlineCostCenter.DisplayMember = "Title"

                CB_HeadlineCostCenter.ValueMember = "Number"

                CB_HeadlineCostCenter.DataSource = Dt
                ' Assigning DBNull leaves the combo with no cost center chosen until the user
                ' picks one.
                CB_HeadlineCostCenter.SelectedValue = DBNull.Value

                ' Every employment with a non-empty title qualifies, including the headline ones
                ' listed above.
                Dim tmp() As RunTimeEmployee.Employment = LstCostCenter.FindAll(Function(p) p.PostTitle <> "" And p.PostTitle IsNot Nothing).ToArray()

                Dt = New DataTable
                Dt.Columns.Add("Title")
                Dt.Columns.Add("Number", GetType(Integer))
                If tmp.Length > 0 Then
                    For i As Integer = 0 To tmp.Length - 1

                        Dim Drow As DataRow = Dt.NewRow
                        Drow("Title") = tmp(i).PostTitle
                        Drow("Number") = tmp(i).PostId
                        Dt.Rows.Add(Drow)
                    Next
                End If
                Dt.DefaultView.Sort = "Title"

                CB_CostCenter.DisplayMember = "Title"

                CB_CostCenter.ValueMember = "Number"

                CB_CostCenter.DataSource = Dt
                CB_CostCenter.SelectedValue = DBNull.Value
            End If

            Dt = Clinic.GetDataTable("select * from Workhouse", True, True, True, 30UI, False, True)
            CB_Workhouse.ValueMember = "Number"
            CB_Workhouse.DisplayMember = "Title"
            CB_Workhouse.DataSource = Dt
            CB_Workhouse.SelectedValue = DBNull.Value

            Dt = Clinic.GetDataTable("select * from WorkDays Where FiscalYear=" & Year, True, True, True, 30UI, False, True)
            Dim b() As Byte
            If Dt IsNot Nothing AndAlso Dt.Rows.Count > 0 Then

                b = Dt.Rows(0).Item("Number")
                For i As Integer = 0 To 11
                    ' Each month takes four bytes, read with the most significant byte first. For
                    ' example, bytes 0,0,0,22 give 22 and bytes 0,0,1,2 give 258, so the column
                    ' must hold at least 48 bytes.
                    InitialWorkDays(i) = CType(((CType(b(i * 4 + 3), UInteger) + CType(b(i * 4 + 2), UInteger) * 256) + CType(b(i * 4 + 1), UInteger) * 65536) + CType(b(i * 4 + 0), UInteger) * 16777216, UInteger)
                Next

            End If

            Dt = New DataTable
            Dim c1 As DataColumn = Dt.Columns.Add("Title")
            Dim c2 As DataColumn = Dt.Columns.Add("Number")

            For i As Integer = 0 To 11
                Dim dr As DataRow = Dt.NewRow
                dr("Title") = Clinic.MonthNames(i)
                ' Two-digit strings, as the month's yyyyMM conditions and dates join them to the year.
                dr("Number") = (i + 1).ToString("00")
                Dt.Rows.Add(dr)
            Next

            CB_Month.ValueMember = "Number"
            CB_Month.DisplayMember = "Title"
            CB_Month.DataSource = Dt

            ' Month 1 needs no assignment, since the first row is already selected after binding.
            If Month > 1 Then CB_Month.SelectedValue = Month.ToString("00")
            NeedToSave = True
            ' Removing zeros and dashes leaves text only for a non-empty WageID. An existing wage
            ' therefore keeps its month, and the month combo is locked.
            If WageID.ToString().Replace("0", "").Replace("-", "") <> "" And CB_Month.SelectedValue <> "" Then
                CB_Month.SelectedValue = Month.ToString("00")
                CB_Month.Enabled = False
            End If
            ' The handler is invoked directly so month-dependent setup runs even when the
            ' selection never changed.
            CB_Month_SelectedValueChanged(CB_Month, Nothing)
            Txt_StaffName.Text = StaffName

            If StaffCode > 0 Then
                Dt = Clinic.GetDataTable("select Email,MelliCode from Staff where Number=" & StaffCode, True, True, True, 30UI, False, True)
                ' Column 0 is Email and column 1 is MelliCode, following the select list's order.
                If Dt.Rows.Count > 0 AndAlso Dt.Rows(0).Item(0) IsNot DBNull.Value Then
                    Txt_Email.Text = Dt.Rows(0).Item(0)
                End If

                If Dt.Rows.Count > 0 AndAlso Dt.Rows(0).Item(1) IsNot DBNull.Value Then
                    StaffMelliCode = Dt.Rows(0).Item(1)
                    ' The national code is also copied onto the wage record so it travels with the
                    ' saved wage.
                    ThisWage.StaffMelliCode = StaffMelliCode
                End If
            End If

            dtEmployment = Clinic.GetDataTable("Select * from Employment", True, True, True, 30UI, False, True)

            ' The reset runs only after both cost-center tables have been copied out of
            ' LstEmployment.
            RunTimeEmployee.ResetEmployment()
        Catch ex As Exception

            ' Any failure is shown to the user, and the remaining load steps are skipped.
            Clinic.ShowException(ex, True)


        End Try

    End Sub


    ''' <summary>
    ''' Rejects any key that is neither a number nor a control key, so Backspace still works.
    ''' Char.IsNumber also accepts non-Latin digits such as Arabic-Indic ones.
    ''' </summary>
    Private Sub NumberText_KeyPress(sender As TextBox, e As System.Windows.Forms.KeyPressEventArgs)
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
        If Char.IsLetter(e.KeyChar) Then
            e.Handled = True
        End If


    End Sub


End Class
End Namespace
