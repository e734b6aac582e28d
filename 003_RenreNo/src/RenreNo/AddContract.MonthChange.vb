Imports SergeUtils.EasySQL

Namespace RenreNo
Partial Public Class AddContract
    Inherits System.Windows.Forms.Form

    Private staff_id As Guid
    Private month_ids As String
    Private _IsReady As Boolean

    Private Sub CB_Month_SelectionChangeCommitted(sender As ComboBox, e As EventArgs) Handles CB_Month.SelectedIndexChanged

        If _IsReady = False Or CB_Month.SelectedValue Is DBNull.Value Or CB_Month.SelectedValue Is Nothing Then Return

        If CB_Month_End.SelectedIndex < CB_Month.SelectedIndex Then CB_Month_End.SelectedIndex = CB_Month.SelectedIndex

        month_ids = "" & Year & sender.SelectedValue & "01" & StaffCode
        Dim dtCheck As DataTable = Sql("select id from staff_month_salary where id = '" & month_ids & "'", True, True, True, 30UI, False, True)
        If dtCheck Is Nothing Then
            MsgBox(ErrSQLMsg, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا در دریافت اطلاعات")
        ElseIf dtCheck.Rows.Count = 0 Then
            month_ids = "" & Year & "_" & Year & sender.SelectedValue & "_" & Year & "_" & Year & "" & "_" & Year & "_" & Year & sender.SelectedValue & "01" & StaffCode
            dtCheck = Sql("select id from staff_month_salary where id = '" & month_ids & "'", True, True, True, 30UI, False, True)
            If dtCheck Is Nothing Then
                MsgBox(ErrSQLMsg, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا در دریافت اطلاعات")
            ElseIf dtCheck.Rows.Count = 0 Then
                staff_id = Nothing 'guid
                MsgBox("شخص مورد نظر در ماه " & CB_Month.Text & " دارای قرارداد نمی باشد !", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا در دریافت اطلاعات")
            Else
                Dim dtContract As DataTable = Sql("select staff.id, Staff.fullname , Staff.Mospand_Id ,contract.id, contract.start_from, contract.Date_Added_By, contract.Added_By_User, contract.Project_Code from contract,staff where staff.Date_Leave < contract.start_from and contract.id like '" & month_ids & "'", True, True, True, 30UI, False, True)
                DGV_ContractArchives.DataSource = dtContract
            End If
        Else
            Dim dtUsers As DataTable = Sql("select UserID,UserLogin from users", True, True, True, 30UI, False, True)
            UserIDColArchive.ValueMember = "UserID"
            UserIDColArchive.DisplayMember = "UserLogin"
            UserIDColArchive.DataSource = dtUsers
            dtUsers = Sql("select staff.id, Staff.fullname , Staff.Mospand_Id ,contract.id, contract.start_from, contract.Date_Added_By, contract.Added_By_User, contract.Project_Code from contract,staff where staff.Date_Leave < contract.start_from and contract.id like '" & month_ids & "'", True, True, True, 30UI, False, True)
            DGV_ContractArchives.DataSource = dtUsers
        End If
        ShowMonthSalary(dtCheck)

    End Sub

End Class
End Namespace
