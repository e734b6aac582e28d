' Checks the add-customer form's fields and, if every check passes, saves the customer through
' DB.AddNewCustomer and then acts on the result according to the current user's permission. The
' checks run in a fixed order. First come numeric-format tests, each in its own Try so that a
' failed conversion shows its own message. Then come required fields and lengths, the email's
' shape, the province choice and a duplicate-code lookup through DB.GetCustomers. Only then are
' the extra phone numbers joined and the date fields built. The permission decides whether the
' form closes, fills CurrentCustomerCard and the call-center info text, or offers to reset for
' another entry.
Imports System.Data.SqlClient
Imports MD = RenreNo.DataBase.MainDB
Imports RenreNo.DataBase

Namespace RenreNo
Partial Public Class AddCustomer
    Inherits Form

    ''' <summary>
    ''' Every failing check ends the handler with Exit Sub, so DB.AddNewCustomer runs only when all
    ''' checks pass. Unexpected errors after the format checks go to ThrowException.
    ''' </summary>
    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        Try
            ' Underscores are removed before the emptiness test, so a box holding only underscore
            ' placeholders counts as empty and skips the check.
            If MobileTxt.Text.Replace("_", "") <> "" Then
                ' Assigning the text to a Long forces a string-to-number conversion, and the value
                ' is then discarded. "0912345678" converts, but "0912_45" or text beyond Long's
                ' range throws, and the Catch shows the mobile-specific message.
                Dim ch As Long = MobileTxt.Text
            End If
        Catch ex As Exception
            MsgBox(My.Resources._08, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.Resources._0)
            Exit Sub
        End Try
        Try
            If PhoneTxt.Text.Replace("_", "") <> "" Then
                ' Same conversion test as for the mobile field, with its own message.
                Dim ch As Long = PhoneTxt.Text
            End If
        Catch ex As Exception
            MsgBox(My.Resources._09, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.Resources._0)
            Exit Sub
        End Try
        Try
            If PostalCodeTxt.Text.Replace("_", "") <> "" Then
                Dim ch As Long = PostalCodeTxt.Text
            End If
        Catch ex As Exception
            MsgBox(My.Resources._05, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.Resources._0)
            Exit Sub
        End Try
        Try
            If NationalIDTxt.Text.Replace("_", "") <> "" Then
                Dim ch As Long = NationalIDTxt.Text
            End If
        Catch ex As Exception
            MsgBox(My.Resources._10, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.Resources._0)
            Exit Sub
        End Try
        Try
            If CourierCostTxt.Text.Replace("_", "") <> "" Then
                ' Underscores and commas are stripped before converting, so "12,500" becomes 12500
                ' and passes. The other fields convert their raw text.
                Dim ch As Long = CourierCostTxt.Text.Replace("_", "").Replace(",", "")
            End If
        Catch ex As Exception
            MsgBox(My.Resources._20, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.Resources._0)
            Exit Sub
        End Try
        Try
            ' -1 marks a customer with no typed code. Later steps use it to skip the duplicate
            ' lookup and to take the code from the saved row. Non-numeric text here throws into
            ' the outer Catch.
            If CustomerCodeTxt.Text = "" Then
                CustomerCode = -1
            Else
                CustomerCode = CustomerCodeTxt.Text
            End If
            If FullNameTxt.Text.Replace("_", "") = "" Then
                MsgBox(My.Resources._11, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.Resources._0)
                Exit Sub
            End If
            ' Leaving both phone and mobile empty is allowed only if the user answers Yes. AndAlso
            ' makes the prompt appear only when both are empty.
            If PhoneTxt.Text.Replace("_", "") = "" AndAlso MobileTxt.Text.Replace("_", "") = "" AndAlso MsgBox(My.Resources._13, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.YesNo, My.Resources._0) <> MsgBoxResult.Yes Then Exit Sub
            ' Length limits apply only to filled fields and count the full text, placeholders
            ' included: phone and postal code need at least 4 characters, mobile 11, national ID
            ' 10.
            If PhoneTxt.Text.Replace("_", "") <> "" And PhoneTxt.Text.Length < 4 Then
                MsgBox(My.Resources._15, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.Resources._0)
                Exit Sub
            End If
            If PostalCodeTxt.Text.Replace("_", "") <> "" And PostalCodeTxt.Text.Length < 4 Then
                MsgBox(My.Resources._03, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.Resources._0)
                Exit Sub
            End If
            If MobileTxt.Text.Replace("_", "") <> "" And MobileTxt.Text.Length < 11 Then
                MsgBox(My.Resources._06, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.Resources._0)
                Exit Sub
            End If
            ' This failure reuses the message shown for a non-numeric national ID.
            If NationalIDTxt.Text.Replace("_", "") <> "" And NationalIDTxt.Text.Length < 10 Then
                MsgBox(My.Resources._10, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.Resources._0)
                Exit Sub
            End If
            If Txt_Email.Text IsNot DBNull.Value = True Then
                Dim At As Boolean = Txt_Email.Text.Replace("_", "") <> ""
                If At Then
                    At = Not (Txt_Email.Text.Split("@").Length = 2 AndAlso Txt_Email.Text.Split("@")(1).Length >= 7 AndAlso Txt_Email.Text.Split("@")(1).Split(".").Length = 2)
                End If
                If At Then
                    MsgBox(My.Resources._41, MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, My.Resources._0)
                    Exit Sub
                End If
            End If
            ' The empty Then branch lets a numeric province selection through; anything else stops
            ' the save.
            If CBProvince IsNot Nothing AndAlso CBProvince.SelectedValue IsNot DBNull.Value AndAlso IsNumeric(CBProvince.SelectedValue) Then

            Else
                MsgBox(My.Resources._42, MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, My.Resources._0)
                Exit Sub
            End If
            ' Only a typed code is checked for duplicates. Any existing row with that code stops
            ' the save. The filter is built by inserting the column name and the numeric code into
            ' the string.
            If CustomerCode > -1 Then
                Dim FoundDT As DataTable
                If RB_Legal.Checked Then
                    FoundDT = DB.GetCustomers($"{CC_CustomerCode} = {CustomerCode}", True, True, True, 30UI, False, True)
                Else
                    FoundDT = DB.GetCustomers($"{CC_CustomerCode} = {CustomerCode}", True, True, True, 30UI, False, True)
                End If
                If FoundDT.Rows.Count > 0 Then
                    MsgBox(My.Resources._01, MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, My.Resources._0)
                    Exit Sub
                End If
            End If
            ElseTels = ""
            For i As Integer = 0 To DGVTels.RowCount - 2
                If DGVTels.Rows(i).Cells(Column1.Name).Value.ToString.Replace("_", "") <> "" Then
                    ElseTels &= DGVTels.Rows(i).Cells(Column1.Name).Value
                    ElseTels &= ","
                End If
            Next
            If ElseTels.Contains(",") Then ElseTels = ElseTels.Substring(0, ElseTels.Length - 1)
            ' Both dates stay 0 unless all three of their year, month and day boxes have a
            ' selection.
            Dim Insurance_Date As Integer
            Dim insurer_Date As Integer
            Dim Dt As New DataTable
            If CB_I_Insurance_Year.SelectedItem IsNot Nothing And CB_I_Insurance_Month.SelectedItem IsNot Nothing And CB_I_Insurance_Day.SelectedItem IsNot Nothing Then
                ' The three selections are joined as text and then converted to an Integer, so how
                ' the items are written decides the digits. Month "3" and day "4" produce
                ' different digits than "03" and "04".
                Insurance_Date = CB_I_Insurance_Year.SelectedItem & CB_I_Insurance_Month.SelectedItem & CB_I_Insurance_Day.SelectedItem
            End If
            If CB_I_Word_Year.SelectedItem IsNot Nothing And CB_I_Word_Month.SelectedItem IsNot Nothing And CB_I_Word_Day.SelectedItem IsNot Nothing Then
                insurer_Date = CB_I_Word_Year.SelectedItem & CB_I_Word_Month.SelectedItem & CB_I_Word_Day.SelectedItem
            End If
            ' Unset optional values are sent as DBNull: a discount of -1, an empty courier cost,
            ' an unpicked month or day, and no company or neighbourhood. Empty insurance code and
            ' SSN fields become 0. The month is SelectedIndex + 1 joined to the day text, so index
            ' 2 with day "5" gives "35". A returned Nothing means the save failed.
            Dt = DB.AddNewCustomer(FullNameTxt.Text, PhoneTxt.Text, MobileTxt.Text, AddressTxt.Text, ElseTels, NationalIDTxt.Text.Replace("_", ""), DescriptionTxt.Text, FavoriteFoodTxt.Text, CharacterTypeTxt.Text, CulturalBrigadeTxt.Text, EconomicBrigadeTxt.Text, IIf(DiscountPer.Value = -1, DBNull.Value, DiscountPer.Value), IIf(CourierCostTxt.Text.Replace("_", "").Replace(",", "") = "", DBNull.Value, CourierCostTxt.Text.Replace("_", "").Replace(",", "")), CBSex.Checked, RB_Legal.Checked, CB_PSP.Checked, CBMarried.Checked, CBInfant.Checked, CBChild.Checked, If(CBBirthdateMonth.SelectedItem Is Nothing Or CBBirthdateDay.SelectedItem Is Nothing, DBNull.Value, CBBirthdateMonth.SelectedIndex + 1 & CBBirthdateDay.SelectedItem), If(CBMarriedDateMonth.SelectedItem Is Nothing Or CBMarriedDateDay.SelectedItem Is Nothing, DBNull.Value, CBMarriedDateMonth.SelectedIndex + 1 & CBMarriedDateDay.SelectedItem), If(CBCompany.SelectedValue Is Nothing, DBNull.Value, CBCompany.SelectedValue), If(CBNeighbourhood.SelectedValue Is Nothing, DBNull.Value, CBNeighbourhood.SelectedValue), CustomerCode, Convert.ToInt16(NUDAge.Value), PostalCodeTxt.Text, IIf(Txt_InsuranceCode.Text = "", 0, Txt_InsuranceCode.Text), insurer_Date, Insurance_Date, FatherNameTxt.Text, IIf(Txt_SSN.Text = "", 0, Txt_SSN.Text), IIf(Txt_SSN_SN.Text = "", 0, Txt_SSN_SN.Text), Txt_BirthCertificateIssuePlace.Text, 0, Txt_Email.Text, CBProvince.SelectedValue)

            If Dt IsNot Nothing Then
                ' The branch depends on which control name the user's permission equals.
                If User_Permission = CallCenterMain.ValtetecSave.Name = True Or User_Permission = CallCenterMain.SalesMan.Name = True Then
                    ' For a new customer, the code assigned by the save is read from the first
                    ' returned row.
                    If CustomerCode = -1 Then CustomerCode = Dt.Rows(0)(CC_CustomerCode)
                    DialogResult = DialogResult.OK
                    ' The saved message appears only when a code was typed; the form closes either
                    ' way.
                    If CustomerCodeTxt.Text <> "" Then MsgBox(My.Resources._62, MsgBoxStyle.MsgBoxRtlReading, My.Resources._1)
                    Close()
                ElseIf User_Permission = CallCenterMain.CallCenter.Name = True Then
                    If CustomerCode = -1 Then CustomerCode = Dt.Rows(0)(CC_CustomerCode)
                    ' CurrentCustomerCard is filled from the saved row. Nullable columns are
                    ' copied only when they hold a value; otherwise the card keeps its previous
                    ' value.
                    CurrentCustomerCard.Name = Dt.Rows(0)(CC_FullName)
                    CurrentCustomerCard._CustomerCard = Dt.Rows(0)(CC_CustomerCode)
                    If Dt.Rows(0)(CC_LastOrderDate) IsNot Nothing AndAlso Dt.Rows(0)(CC_LastOrderDate) IsNot DBNull.Value Then CurrentCustomerCard.LastOrderDate = Dt.Rows(0)(CC_LastOrderDate)
                    If Dt.Rows(0)(CC_State) IsNot Nothing AndAlso Dt.Rows(0)(CC_State) IsNot DBNull.Value Then CurrentCustomerCard.State = Dt.Rows(0)(CC_State)
                    If Dt.Rows(0)(CC_FinancialTrackingStatus) IsNot Nothing AndAlso Dt.Rows(0)(CC_FinancialTrackingStatus) IsNot DBNull.Value Then CurrentCustomerCard.FinancialTrackingStatus = Dt.Rows(0)(CC_FinancialTrackingStatus)
                    If Dt.Rows(0)(CC_TotalDebitPrice) IsNot Nothing AndAlso Dt.Rows(0)(CC_TotalDebitPrice) IsNot DBNull.Value Then CurrentCustomerCard.FinancialDebitPrice = Dt.Rows(0)(CC_TotalDebitPrice)
                    If Dt.Rows(0)(CC_TotalDebitDate) IsNot Nothing AndAlso Dt.Rows(0)(CC_TotalDebitDate) IsNot DBNull.Value Then CurrentCustomerCard.FinancialDebitDate = Dt.Rows(0)(CC_TotalDebitDate)
                    If Dt.Rows(0)(CCTAG.Name) IsNot Nothing AndAlso Dt.Rows(0)(CCTAG.Name) IsNot DBNull.Value AndAlso Dt.Rows(0)(CCTAG.Name) <> "" Then
                        CurrentCustomerCard.NotSendReason = Dt.Rows(0)(CCTAG.Name)
                    ElseIf Dt.Rows(0)(CCTAG.Name) IsNot Nothing AndAlso Dt.Rows(0)(CCTAG.Name) IsNot DBNull.Value AndAlso Dt.Rows(0)(CCTAG.Name) <> "" Then
                        CurrentCustomerCard.NotSendReason = Dt.Rows(0)(CCTAG.Name)
                    End If
                    ' The label becomes visible only in sound mode or a non-manual caller mode,
                    ' but its text is refreshed in every case.
                    If DB.AppSetting.ModSound OrElse Not DB.AppSetting.CallerMode = DB.CallerModes.Manual Then CallCenterMain.CallCenterPage.CustomerInfoText.Visible = True
                    CallCenterMain.CallCenterPage.CustomerInfoText.Text = My.Resources._58 & CurrentCustomerCard.Name & My.Resources._57 & CurrentCustomerCard._CustomerCard & My.Resources._65 & CurrentCustomerCard.NotSendReason & My.Resources._82 & CurrentCustomerCard.LastOrderDate
                    DialogResult = DialogResult.OK
                Else
                    ' For other permissions, a new entry with no typed code asks whether to add
                    ' another. Yes clears the form through ResetAll and keeps it open; No closes
                    ' it.
                    If CustomerCodeTxt.Text = "" Then
                        If MsgBox(My.Resources._16, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.Resources._1) = MsgBoxResult.Yes Then
                            ResetAll()
                        Else
                            If CustomerCodeTxt.Text <> "" Then
                                MsgBox(My.Resources._62, MsgBoxStyle.MsgBoxRtlReading, My.Resources._1)
                                DialogResult = DialogResult.OK
                            End If
                            Close()
                        End If
                    Else
                        If CustomerCodeTxt.Text <> "" Then
                            MsgBox(My.Resources._62, MsgBoxStyle.MsgBoxRtlReading, My.Resources._1)
                            DialogResult = DialogResult.OK
                        End If
                        Close()
                    End If
                End If
            Else
                ' A failed save shows the error text, style and title kept by DB, and the form
                ' stays open for correction.
                MsgBox(DB.ErrorMessage, DB.ErrorStyle, DB.ErrorTitle)
            End If
        Catch ex As Exception
            ' Any other exception, such as an invalid customer code, goes to ThrowException with
            ' True.
            ThrowException(ex, True)
        End Try
    End Sub
End Class
End Namespace
