' Handles part of a wage-entry form: printing an official payslip for the current wage, listing
' absence details, and tidying numeric inputs once they are validated. CurrentWage and Contract
' must be set before printing or listing absences. The three parallel lists hold the rows that the
' absence list shows. imageArray keeps the rendered payslip pages, and the first page is shown in
' PB_Image.
Imports RenreNo.MenuPayroll
Imports SergeUtils

Namespace RenreNo
Partial Public Class AddWage
    Inherits System.Windows.Forms.Form

    Private Contract As MenuPayroll.Contract

    ''' <summary>
    ''' AuditID, ChangeID and ChangeType are read by the same index, so ChangeID and ChangeType need
    ''' at least as many items as AuditID.
    ''' </summary>
    Private AuditID As List(Of Integer)
    Private ChangeID As List(Of Integer)
    Private ChangeType As List(Of String)

    Private CurrentWage As Wage 'stores the current wage.
    Dim imageArray As System.Drawing.Image()

    Private Sub PrintButt_Official_Click(sender As Object, e As EventArgs) Handles PrintButt_Official.Click
        ' A WageID made only of zeros and dashes counts as unsaved: for example, "0" reduces to an
        ' empty text and is not printed, while "120" reduces to "12" and is printed.
        If CurrentWage.WageID.ToString.Replace("0", "").Replace("-", "") <> "" Then
            imageArray = Print_Payslip_Official(CurrentWage, Contract, False, False)
            If imageArray IsNot Nothing AndAlso imageArray.Length > 0 Then
                PB_Image.Image = imageArray(0)
            End If
        Else
            Dim MSGresult = MsgBox("", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + vbCritical + vbQuestion, ("يجب أولآ حفظ بيانات الحساب والطباعة الرسمية تتطلب حفظ اسم المستخدم وكلمة المرور عند انتهاء و تسليم العمل اليومي"))
        End If
    End Sub

    Private Sub NUD_VacationHours_Validated(sender As Object, e As EventArgs) Handles NUD_VacationHours.Validated, NUD_DelayHours.Validated, NUD_WorkHours.Validated, NUD_MissionHours.Validated, NUD_LeaveHours.Validated
        ' A cleared box gets Value 0, and then its Text is emptied again so the box still looks
        ' blank.
        If sender.Text = "" Then
            sender.Value = 0
            sender.Text = ""
        End If
    End Sub


    Private Sub Butt_Leave_Click(sender As Object, e As EventArgs) Handles Butt_Leave.Click
        Dim MSG As String = If(Contract.LeaveBalance = 0, "", "النسبة الثابتة التي يتم حسم الغياب منها:" & vbTab & Contract.LeaveBalance & vbNewLine)

        MSG &= "تفاصيل الساعات والدقائق و الثواني المحسوبة غيابيا كروندات والمقابل غيابيا بالايام" & vbNewLine

        For i = 0 To AuditID.Count - 1
            ' The / operator gives a fractional result here, so a stored 25 is shown as 2.5.
            MSG &= ChangeType(i) & vbTab & AuditID(i) / 10 & vbTab & ChangeID(i) / 10 & vbNewLine
        Next
        MsgBox(MSG, MsgBoxStyle.OkOnly, "تفاصيل الغياب")
    End Sub

    ''' <summary>
    ''' Formats the raw number into a number with commas.
    ''' </summary>
    ''' <param name="sender">the object that defines the textbox.</param>
    ''' <param name="e"></param>
    Private Sub GenericWageBox_Validated(sender As TextBox, e As EventArgs) Handles Txt_SeverancePay.Validated, Txt_LoanDeduction.Validated, Txt_ComplementaryInsuranceDeduction.Validated, Txt_InsuranceDeduction.Validated, Txt_OtherBenefits.Validated, Txt_FreightAllowance.Validated, Txt_ChildrenAllowance.Validated, Txt_RentRebate.Validated, Txt_GroceryRight.Validated, Txt_MonthlySalary.Validated, Txt_HourlyWages.Validated, Txt_MeritPay.Validated, Txt_AdvancePaymentDeduction.Validated, Txt_Loan.Validated, Txt_Porsant.Validated, Txt_BasicYears.Validated, Txt_PositionAllowance.Validated, Txt_ResponsibilityRight.Validated, Txt_DailyWages.Validated
        If sender.Text.Replace(",", "") = "" Then
            'basic.text = 0 for all textboxes
            sender.Text = 0
        End If
        ' Commas are removed before conversion, so "1,200" becomes 1200. Text such as "1.5" or
        ' letters makes Convert.ToInt64 throw.
        sender.Text = Convert.ToInt64(sender.Text.Replace(",", "")).ToString("")
    End Sub
End Class
End Namespace
