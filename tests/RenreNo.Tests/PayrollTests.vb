Imports System.IO
Imports System.Reflection
Imports RenreNo

''' <summary>
''' Payroll behind the licence check, signed in as a manager: the month's wage of a staff
''' contract, its save, its payslip on the printer stand-in (CUPS' PDF queue) and its e-mail.
''' </summary>
Public Class PayrollTests
    Private Const Year As Integer = 1403, Month As Integer = 7

    Public Sub New()
        GB.LoginOK = True
        GB.CurrentUser = New GB.UserInfo With {.UserName = "manager", .UserP = "Expenses", .AccessLevel = 0}
    End Sub

    ''' <summary>
    ''' A staff member with a contract for Mehr 1403, as the contract screen saves it: 200,000,000 a
    ''' month, 1,000,000 an hour, overtime at 1.4, Saturday to Wednesday 9:00 to 17:00; every day of the
    ''' year a working day, and the wage counted in the taxable and insurable bases. Returns the staff code.
    ''' </summary>
    Private Shared Function StaffWithContract() As Integer
        Dim staff As Integer = New Random().Next(1, Integer.MaxValue)
        Scalar("INSERT INTO Staff (Number, FullName, Email) VALUES (@p0, N'Sara', 'sara@example.org')", staff)
        Scalar("DELETE FROM WorkDays WHERE FiscalYear = @p0; INSERT INTO WorkDays (FiscalYear, Number) VALUES (@p0, @p1)", Year, Enumerable.Repeat(CByte(255), 48).ToArray())
        Scalar("DELETE FROM TotalTaxes; INSERT INTO TotalTaxes (EmployerIncomeTaxWage, EmployeeIncomeTaxWage) VALUES (1, 1)")
        Dim plan(35) As Byte
        plan(0) = 31
        For d As Integer = 0 To 6
            plan(1 + d) = 90 : plan(8 + d) = 170
        Next
        Scalar("INSERT INTO Contract (ID, StaffCode, EffectiveYear, EffectiveMonth, DueYear, DueMonth, EffectiveDate, DueDate, MonthlySalary, HourlyWages, BasicYears, OvertimeFactor, WorkPlan)" &
                " VALUES (@p0, @p1, @p2, 1, @p2, 12, @p3, @p4, 200000000, 1000000, 1000000, 14, @p5)", Guid.NewGuid(), staff, Year, Year * 100 + 1, Year * 100 + 12, plan)
        Return staff
    End Function

    ''' <summary>The wage screen of the month, as the payroll menu opens it from the staff list.</summary>
    Private Shared Function OpenWage(ByVal staff As Integer) As AddWage
        Dim frm As New AddWage With {.StaffCode = staff, .StaffName = "Sara", .Year = Year, .Month = Month}
        Assert.Empty(Answer(Sub() frm.Show()))
        Return frm
    End Function

    ''' <summary>
    ''' Runs a step, answering its message boxes (Yes when asked, else closing them) and printing each
    ''' print preview it opens when print is set; returns the boxes' texts.
    ''' </summary>
    Private Shared Function Answer(ByVal action As Action, Optional ByVal print As Boolean = False) As List(Of String)
        Dim texts As New List(Of String)
        Using closer As New Windows.Forms.Timer With {.Interval = 500}
            AddHandler closer.Tick,
                Sub()
                    For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                        If f.GetType().Name.Contains("MessageBox") Then
                            texts.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                            Dim yes As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "Yes")
                            If yes IsNot Nothing AndAlso Not texts.Last().Contains("چاپ") Then yes.PerformClick() Else f.Close()
                        ElseIf TypeOf f Is PrintPreviewDialog AndAlso f.Visible Then
                            ' Its print button, as .NET's does it (Mono's does nothing and keeps the preview's
                            ' print controller): the previewed document to the printer.
                            Dim doc As Drawing.Printing.PrintDocument = CType(f, PrintPreviewDialog).Document
                            If print Then doc.PrintController = New Drawing.Printing.StandardPrintController() : doc.Print()
                            f.Close()
                        End If
                    Next
                End Sub
            closer.Start()
            action()
            closer.Stop()
        End Using
        Return texts
    End Function

    <Fact>
    Public Sub Month_wage_is_calculated_from_the_contract_refusing_more_mission_than_duty_hours_and_saved()
        Dim staff As Integer = StaffWithContract()
        Using frm As AddWage = OpenWage(staff)
            ' Saturday to Wednesday of Mehr 1403 (from Sunday the 1st): 22 days of 8 hours.
            Assert.Equal((176D).ToString("N1"), frm.Txt_DutyHours.Text)
            frm.NUD_MissionHours.Value = 100
            frm.NUD_VacationHours.Value = 100
            Dim shown As List(Of String) = Answer(Sub() frm.CalculateWageButt.PerformClick())
            Assert.Equal({"LeaveMissionsMoreThanTotalMonthHours"}, shown)
            Assert.Equal("0", frm.Txt_Wage.Text)

            ' 170 work and 10 vacation hours of 176: 6 hours are deducted and none is overtime.
            frm.NUD_MissionHours.Value = 0
            frm.NUD_VacationHours.Value = 10
            frm.NUD_WorkHours.Value = 170
            Answer(Sub() frm.CalculateWageButt.PerformClick())
            Assert.Equal({6D, 0D}, {CDec(frm.Txt_DeductionHours.Text), CDec(frm.Txt_OvertimeHours.Text)})

            frm.NUD_MissionHours.Value = 0
            frm.NUD_VacationHours.Value = 0
            frm.NUD_WorkHours.Value = 186
            Answer(Sub() frm.CalculateWageButt.PerformClick())
            ' 10 hours of overtime at 1.4: 200,000,000 + 14,000,000; insurance 7% of it; tax of 1403
            ' on it less the insurance: 10% from 120,000,000 and 15% from 165,000,000.
            Assert.Equal(214000000.ToString("N0"), frm.Txt_Wage.Text)
            Assert.Equal(14980000.ToString("N0"), frm.Txt_InsuranceDeduction.Text)
            Assert.Equal(9603000.ToString("N0"), frm.Txt_TaxDeduction.Text)
            Assert.Equal(190417000.ToString("N0"), frm.Txt_NetPay.Text)

            Answer(Sub() frm.SaveButt.PerformClick())
            Assert.Equal(190417000L, CLng(Scalar("SELECT NetPay FROM Wage WHERE StaffCode = @p0 AND Year = @p1 AND Month = @p2", staff, Year, Month)))
            Assert.Equal(100D, CDec(Scalar("SELECT OvertimeHours FROM Wage WHERE StaffCode = @p0", staff)))
        End Using
    End Sub

    <Fact>
    Public Sub Payslips_plain_and_official_of_a_saved_wage_print_to_the_printer()
        Using frm As AddWage = OpenWage(StaffWithContract())
            Assert.Equal({"WageNotSaved"}, Answer(Sub() frm.PrintButt.PerformClick()))
            frm.NUD_WorkHours.Value = 176
            Answer(Sub() frm.CalculateWageButt.PerformClick())
            Answer(Sub() frm.SaveButt.PerformClick())
            Dim before As HashSet(Of String) = PdfPrinter.Existing()
            Answer(Sub() frm.PrintButt.PerformClick(), print:=True)
            ' The payslips' titles are drawn at a point, so they are in the PDFs' text.
            Assert.NotNull(PdfPrinter.PrintedPdf(before, containing:="titlepaymentpay"))
            before = PdfPrinter.Existing()
            Answer(Sub() frm.PrintButt_Official.PerformClick(), print:=True)
            Assert.NotNull(PdfPrinter.PrintedPdf(before, containing:="حساب"))
        End Using
    End Sub

    ''' <summary>The messages the SMTP stand-in (stubs/Smtp, which the program's mail settings name) has kept.</summary>
    Private Shared Function KeptMails() As String()
        Dim root As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not File.Exists(Path.Combine(root.FullName, "App.sln"))
            root = root.Parent
        End While
        Dim folder As String = Path.Combine(root.FullName, "stubs", ".smtp")
        Return If(Directory.Exists(folder), Directory.GetFiles(folder, "*.eml"), {})
    End Function

    <Fact>
    Public Sub Payslip_email_reaches_the_mail_server_with_the_official_payslips_page_picture()
        Using frm As AddWage = OpenWage(StaffWithContract())
            frm.NUD_WorkHours.Value = 176
            Answer(Sub() frm.CalculateWageButt.PerformClick())
            Answer(Sub() frm.SaveButt.PerformClick())
            Dim before As String() = KeptMails()
            Answer(Sub() frm.Butt_SendEmail.PerformClick())
            ' The print library's picture of the official payslip's landscape page, sent to the staff member.
            Assert.True(frm.PB_Image.Image.Width > frm.PB_Image.Image.Height)
            Dim mail As String = File.ReadAllText(KeptMails().Except(before).Single())
            Assert.Contains("X-Envelope-To: sara@example.org", mail)
            Assert.Contains("content-type: image/jpeg", mail, StringComparison.OrdinalIgnoreCase)
        End Using
    End Sub
End Class
