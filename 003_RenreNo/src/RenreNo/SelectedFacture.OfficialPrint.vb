' Prints an official facture by placing each value at a fixed spot on the page. It first checks
' that a facture row and at least one listed item exist. One shared input dialog is then
' reconfigured and shown up to four times, for the print date, a free text line, and the X and Y
' offsets. Each answer feeds a PrintDGVCopy whose Print_List gets one positioned text entry per
' value: header fields, up to seven item rows, a totals row and the free text, every rectangle
' shifted by the chosen offset. PrintOfficialDate and My.Settings.PrintOfficialtext keep their
' values between runs, so each later print starts from the last date and text used.
Imports System.Data.OleDb
Imports System.Drawing
Imports LanviRa
Imports SergeUtils
Imports System.Drawing.Printing


Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Every Print_Text entry below follows the same pattern: a new object, its text, alignment,
    ''' direction, font and a rectangle built from Tax_Place plus fixed offsets, then it is appended
    ''' to Print3.Print_List. Moving a field on paper means changing only that entry's offsets.
    ''' Changing the whole page position means changing Tax_Place.
    ''' </summary>
    Private Sub Butt_PrintOfficial_Click(sender As Object, e As EventArgs) Handles Butt_PrintOfficial.Click
        'Print the  Facture Borderou
        Dim Answer As MsgBoxResult
        ' Holds the free text from the second dialog and is printed as the last line under the
        ' totals. It stays Nothing when that dialog is cancelled.
        Dim Ch1 As String
        ' Guard: nothing is printed without a selected facture record (ro) or without at least one
        ' row in the items grid. The user only gets an error box.
        If ro Is Nothing Or DGV_SelectedStuffs.RowCount = 0 Then
            Answer = MsgBox(LabelsDic!PrintFacture.AText, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, LabelsDic!ErrorTitle.AText)
            Exit Sub
        End If
        ' theInputBox is one shared form reused for every prompt here. It is closed before each
        ' reconfiguration, so every ShowDialog starts from the settings written in the With block
        ' that follows.
        theInputBox.Close()
        'بيان القيمة من اللصق او من المستخدم في المربع حول اثبات المستحقات
        With theInputBox
            .Text = LabelsDic!DateIns.AText ' "اليوم"
            .Label23.Visible = False
            .Label24.Visible = True
            .LbBankID.Visible = False
            .Panel_Date.Visible = True
            .CB_Initial_Day.Visible = True
            .CB_Initial_Month.Visible = True
            .CB_Initial_Year.Visible = True
            .CB_Initial_Year.Enabled = False
            ' FactureDate \ 10000 drops the last four digits of FactureDate. That quotient is
            ' pre-selected in the year combo, and the combo is disabled, so the print date always
            ' stays in the facture's year.
            .CB_Initial_Year.SelectedItem = FactureDate \ 10000

            .CBBankID.Visible = False
            .InputTxt.Visible = False
            ' The dialog opens on the date used by the previous official print when one was stored
            ' (greater than 0), otherwise on the facture's own date.
            .Defualt_Date = If(PrintOfficialDate > 0, PrintOfficialDate, FactureDate)
            .InputLb.Text = LabelsDic!DayPrintPicker.AText ' "تاريخ الطباعة: "
        End With
        'Check if the Date Value is currect
        Do
            ' Three exits: OK with numeric day and month stores the new date; Cancel leaves
            ' PrintOfficialDate as it was; OK with a non-numeric day or month shows an error and
            ' shows the dialog again.
            If theInputBox.ShowDialog() = Windows.Forms.DialogResult.OK Then
                If IsNumeric(theInputBox.CB_Initial_Month.SelectedItem) And IsNumeric(theInputBox.CB_Initial_Day.SelectedItem) Then
                    ' Built by string concatenation: the facture year part, then the selected
                    ' month text, then the day text. The result is stored back into
                    ' PrintOfficialDate and later formatted with the DayFormat label.
                    PrintOfficialDate = (FactureDate \ 10000) & theInputBox.CB_Initial_Month.SelectedItem & theInputBox.CB_Initial_Day.SelectedItem
                    Exit Do
                End If
            Else
                Exit Do
            End If
            Answer = MsgBox(LabelsDic!PrintOfficialDateError.AText, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LabelsDic!ErrorTitle.AText) 'اعد ادخال تاريخ اثبات المستحقات
        Loop
        ' Reset so that a cancelled text prompt leaves nothing for the last printed line.
        Ch1 = Nothing

        'use theInputBox for input Value for the المحكمة التجارية
        theInputBox.Close()
        ' Second prompt: the date pickers are hidden and only the text box is shown, up to 200
        ' characters. It is pre-filled with the text saved in the settings last time.
        With theInputBox
            .Text = LabelsDic!FactureOff.AText
            .Label23.Visible = False
            .Label24.Visible = False
            .LbBankID.Visible = False
            .Panel_Date.Visible = True
            .CB_Initial_Day.Visible = False
            .CB_Initial_Month.Visible = False
            .CB_Initial_Year.Visible = False
            .CB_Initial_Year.Enabled = False
            .CBBankID.Visible = False
            .InputTxt.Visible = True
            .InputTxt.MaxLength = 200
            .Defualt_Txt = My.Settings.PrintOfficialtext
            .InputLb.Text = LabelsDic!FactureOffAdd.AText ' "اضافة على المحكمة"
        End With
        If theInputBox.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Ch1 = theInputBox.InputTxt.Text
            My.Settings.PrintOfficialtext = Ch1
        End If

        ' The page-wide offset added to every rectangle below. The default (-25, -30) moves the
        ' whole print 25 units left and 30 units up. The next two prompts let the user replace X
        ' and Y.
        Dim Tax_Place As New Point(-25, -30)

        With theInputBox
            ' NumberOnly and Minus are set for both offset prompts, and MaxLength 3 limits input
            ' to values such as -99 or 120.
            .NumberOnly = True
            .Minus = True
            .Text = LabelsDic!FactureOffXY.AText 'XY
            .Label23.Visible = False
            .Label24.Visible = False
            .LbBankID.Visible = False
            .Panel_Date.Visible = True
            .Defualt_Txt = Tax_Place.X
            .CB_Initial_Day.Visible = False
            .CB_Initial_Month.Visible = False
            .CB_Initial_Year.Visible = False
            .CB_Initial_Year.Enabled = False
            .CB_Initial_Year.SelectedItem = FactureDate \ 10000

            .CBBankID.Visible = False
            .InputTxt.Visible = True
            .InputTxt.MaxLength = 3
            .InputLb.Text = LabelsDic!FactureOffX.AText ' X
        End With
        If theInputBox.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The text is assigned straight to the integer field through Visual Basic's implicit
            ' string-to-number conversion. On Cancel the default X stays.
            Tax_Place.X = theInputBox.InputTxt.Text
        End If
        With theInputBox
            .NumberOnly = True
            .Minus = True
            .Text = LabelsDic!FactureOffXY.AText 'XY
            .Label23.Visible = False
            .Label24.Visible = False
            .LbBankID.Visible = False
            .Panel_Date.Visible = True
            .Defualt_Txt = Tax_Place.Y
            .CB_Initial_Day.Visible = False
            .CB_Initial_Month.Visible = False
            .CB_Initial_Year.Visible = False
            .CB_Initial_Year.Enabled = False
            .CB_Initial_Year.SelectedItem = FactureDate \ 10000

            .CBBankID.Visible = False
            .InputTxt.Visible = True
            .InputTxt.MaxLength = 3
            .InputLb.Text = LabelsDic!FactureOffY.AText ' Y
        End With
        If theInputBox.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The same for Y. Cancel keeps -30.
            Tax_Place.Y = theInputBox.InputTxt.Text
        End If
        ' Row height for the header fields. It is changed to 28 before the item table.
        Dim Tax_Rowheight As Integer = 30
        ' Passed to every entry's Rect flag. Setting it to True draws each rectangle's frame,
        ' which helps when adjusting offsets.
        Dim DrawBorder As Boolean = False

        ' The print job object. The same label text is passed for the first two arguments and the
        ' official font label for the third; only the shown members are set afterwards.
        Dim Print3 As New PrintDGVCopy(LabelsDic!Facile_Import.AText, LabelsDic!Facile_Import.AText, LabelsDic!Font_Official.AText)

        Print3.Logo = My.Resources.Facile_Logo
        Print3.Facture_Ima = My.Resources.Facture_paper
        Print3.Facture_Ima_Off = My.Resources.Facture_paper_offical
        Print3.NewFontRows = New Drawing.Font(LabelsDic!Facile_Import.AText, 10, FontStyle.Regular)
        ' This one variable is reassigned to a fresh Print_Text before each field. Reusing the old
        ' object would change an entry already added to the list.
        Dim Print_TestP3 As New PrintDGVCopy.Print_Text

        'Date of Today
        Print_TestP3.Text = PrintOfficialDate.ToString(LabelsDic!DayFormat.AText)
        Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
        Print_TestP3.Direction = PrintDGVCopy.RTLDirection.LTR
        Print_TestP3.Font = New Drawing.Font(LabelsDic!Font_Official.AText, 11, FontStyle.Regular)
        ' With the default offset, the date box sits at (-25+35, -30+75) = (10, 45), 150 wide and
        ' 30 high.
        Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 35, Tax_Place.Y + 75, 150, Tax_Rowheight)
        Print_TestP3.Rect = DrawBorder
        Print3.Print_List.Add(Print_TestP3)

        'PreText
        Print_TestP3 = New PrintDGVCopy.Print_Text
        Print_TestP3.Text = My.Settings.PrintOfficialtext
        Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
        Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
        Print_TestP3.Font = New Drawing.Font(LabelsDic!Font_Official.AText, 11, FontStyle.Regular)
        Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 680, Tax_Place.Y + 260, 300, Tax_Rowheight)
        Print_TestP3.Rect = DrawBorder
        Print3.Print_List.Add(Print_TestP3)


        'InvoiceNumber
        If FactureNb IsNot Nothing AndAlso IsNumeric(FactureNb) Then
            Print_TestP3 = New PrintDGVCopy.Print_Text
            Print_TestP3.Text = Convert.ToUInt64(FactureNb).ToString(LabelsDic!FormatTTC.AText)
            Print_TestP3.Alignment = PrintDGVCopy.Alignment.Left
            Print_TestP3.Direction = PrintDGVCopy.RTLDirection.LTR
            Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 16, FontStyle.Regular)
            ' This box and the next three are 20 units taller (50 instead of 30) to fit the larger
            ' 16 to 19 point fonts.
            Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 378, Tax_Place.Y + 255, 220, Tax_Rowheight + 20)
            Print_TestP3.Rect = DrawBorder
            Print3.Print_List.Add(Print_TestP3)
        End If

        'TTCTtext


        If CustomerTerm1 IsNot Nothing AndAlso IsNumeric(CustomerTerm1) Then
            Print_TestP3 = New PrintDGVCopy.Print_Text
            Print_TestP3.Text = Convert.ToUInt64(CustomerTerm1).ToString(LabelsDic!FormatTTCTxt.AText)
            Print_TestP3.Alignment = PrintDGVCopy.Alignment.Left
            Print_TestP3.Direction = PrintDGVCopy.RTLDirection.LTR
            Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 19, FontStyle.Regular)
            Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 382, Tax_Place.Y + 280, 220, Tax_Rowheight + 20)
            Print_TestP3.Rect = DrawBorder
            Print3.Print_List.Add(Print_TestP3)
        End If

        If TelCustumber IsNot Nothing AndAlso IsNumeric(TelCustumber) Then
            Print_TestP3 = New PrintDGVCopy.Print_Text
            Print_TestP3.Text = Convert.ToUInt64(TelCustumber).ToString(LabelsDic!FormatTelB.AText)
            Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
            Print_TestP3.Direction = PrintDGVCopy.RTLDirection.LTR
            Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 17, FontStyle.Regular)
            Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 135, Tax_Place.Y + 255, 146, Tax_Rowheight + 20)
            Print_TestP3.Rect = DrawBorder
            Print3.Print_List.Add(Print_TestP3)
        End If

        If FaxCustumber IsNot Nothing AndAlso IsNumeric(FaxCustumber) Then
            Print_TestP3 = New PrintDGVCopy.Print_Text
            Print_TestP3.Text = Convert.ToUInt64(FaxCustumber).ToString(LabelsDic!FormatFaxB.AText)
            Print_TestP3.Alignment = PrintDGVCopy.Alignment.Left
            Print_TestP3.Direction = PrintDGVCopy.RTLDirection.LTR
            Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 18, FontStyle.Regular)
            Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 72, Tax_Place.Y + 280, 220, Tax_Rowheight + 20)
            Print_TestP3.Rect = DrawBorder
            Print3.Print_List.Add(Print_TestP3)
        End If


        'AdressCustumber
        If AdressCustumber IsNot Nothing Then
            Print_TestP3 = New PrintDGVCopy.Print_Text
            Print_TestP3.Text = AdressCustumber
            Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
            Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
            Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 12, FontStyle.Regular)
            ' The address box is only 100 units wide. There is no numeric check here; only a
            ' Nothing value skips it.
            Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 930, Tax_Place.Y + 285, 100, Tax_Rowheight)
            Print_TestP3.Rect = DrawBorder
            Print3.Print_List.Add(Print_TestP3)
        End If


        ''NameCustumber

        If CustumberName IsNot Nothing AndAlso CustumberName <> "" Then
            Dim PP As String = ""
            ' A name such as "Part_Rest" whose first segment before "_" is under 20 characters has
            ' that segment printed in its own small box at X+790.
            If CustumberName.Split("_"c).Length > 1 AndAlso CustumberName.Split("_"c)(0).Length < 20 Then
                Print_TestP3 = New PrintDGVCopy.Print_Text
                Print_TestP3.Text = CustumberName.Split("_"c)(0)
                ' PP is the first segment followed by the Fy label text. The full-name entry below
                ' removes every occurrence of PP from the name. If the name does not contain that
                ' exact sequence, the full name prints unchanged.
                PP = Print_TestP3.Text & LabelsDic!Fy.AText
                Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
                Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
                Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 12, FontStyle.Regular)
                Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 790, Tax_Place.Y + 285, 100, Tax_Rowheight)
                Print_TestP3.Rect = DrawBorder
                Print3.Print_List.Add(Print_TestP3)
            End If
            Print_TestP3 = New PrintDGVCopy.Print_Text
            ' An empty PP means no split happened, so the whole name goes into the wide 715-unit
            ' box.
            If PP = "" Then
                Print_TestP3.Text = CustumberName
            Else
                Print_TestP3.Text = CustumberName.Replace(PP, "")
            End If
            Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
            Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
            Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 10, FontStyle.Regular)
            Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 370, Tax_Place.Y + 311, 715, Tax_Rowheight + 10)
            Print_TestP3.Rect = DrawBorder
            Print3.Print_List.Add(Print_TestP3)
        End If

        ''table:

        'Temp Show colomns:
        DGV_SelectedStuffs.Columns(TotalPriceAfterDiscountCol.Name).Visible = True
        DGV_SelectedStuffs.Columns(TotalPriceCol.Name).Visible = True
        DGV_SelectedStuffs.Columns(TotalPriceBeforeCol.Name).Visible = True
        DGV_SelectedStuffs.Columns(DiscountValueCol.Name).Visible = True
        DGV_SelectedStuffs.Columns(TDiscountValueCol.Name).Visible = True
        DGV_SelectedStuffs.Columns(TaxValueCol.Name).Visible = True
        DGV_SelectedStuffs.Columns(TaxCol.Name).Visible = False
        DGV_SelectedStuffs.Columns(DiscountPerCol.Name).Visible = False

        ' Item table layout: the first row starts 433 units below Tax_Place.Y and each row takes
        ' 28 plus a 3-unit gap. With Y = -30, row i_ = 2 sits at -30 + 433 + 2*31 = 465.
        Dim TableStY As Integer = 433
        Tax_Rowheight = 28
        Dim TableSpac As Integer = 3
        For i_ As Integer = 0 To DataGV_AllStuffs.Count - 1
            ' The paper form has room for seven item rows (indexes 0 to 6). Any further items are
            ' left off the print, while the totals below still come from the form's total boxes.
            If i_ > 6 Then Exit For 'only 7
            'Item Num:
            If DataGV_AllStuffs(i_).ItemNumber IsNot Nothing Then
                Print_TestP3 = New PrintDGVCopy.Print_Text
                Print_TestP3.Text = DataGV_AllStuffs(i_).ItemNumber
                Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
                Print_TestP3.Direction = PrintDGVCopy.RTLDirection.LTR
                Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 10, FontStyle.Regular)
                ' The columns run right to left on the page: item number at X+1060, then name,
                ' unit quantity, quantity label, unit price, line total, discount, price before
                ' tax, tax and total at X+65.
                Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 1060, Tax_Place.Y + TableStY + (i_ * (Tax_Rowheight + TableSpac)), 45, Tax_Rowheight)
                Print_TestP3.Rect = DrawBorder
                Print3.Print_List.Add(Print_TestP3)
            End If

            'Item Name and Description
            Print_TestP3 = New PrintDGVCopy.Print_Text
            ' The pre-name is used when JustDescription is set, otherwise the device name,
            ' followed by the Fy label. The description is appended only when the on-screen
            ' description column is wider than 5 pixels and the item has one.
            Print_TestP3.Text = (If(JustDescription, DataGV_AllStuffs(i_).DevicePreName, DataGV_AllStuffs(i_).DeviceName)) & LabelsDic!Fy.AText & If(DGV_SelectedStuffs.Columns(DesCol.Name).Width > 5 AndAlso DataGV_AllStuffs(i_).Description IsNot Nothing, DataGV_AllStuffs(i_).Description, "")
            Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
            Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
            Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 10, FontStyle.Regular)
            Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 760, Tax_Place.Y + TableStY + (i_ * (Tax_Rowheight + TableSpac)), 290, Tax_Rowheight)
            Print_TestP3.Rect = DrawBorder
            ' This is the only entry given a Font_Size_Min, here 7, because it is the cell whose
            ' text length varies most.
            Print_TestP3.Font_Size_Min = 7
            Print3.Print_List.Add(Print_TestP3)

            'Unit Quantity
            Print_TestP3 = New PrintDGVCopy.Print_Text
            Print_TestP3.Text = DataGV_AllStuffs(i_).Unit_Quantity.ToString(LabelsDic!FormatN0.AText)
            Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
            Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
            Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 11, FontStyle.Regular)
            Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 710, Tax_Place.Y + TableStY + (i_ * (Tax_Rowheight + TableSpac)), 46, Tax_Rowheight)
            Print_TestP3.Rect = DrawBorder
            Print3.Print_List.Add(Print_TestP3)

            '(Quantity) العدد
            Print_TestP3 = New PrintDGVCopy.Print_Text

            ' The quantity label column prints the same UnitQu label text on every row.
            Print_TestP3.Text = LabelsDic!UnitQu.AText

            Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
            Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
            Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 11, FontStyle.Regular)
            Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 670, Tax_Place.Y + TableStY + (i_ * (Tax_Rowheight + TableSpac)), 37, Tax_Rowheight)
            Print_TestP3.Rect = DrawBorder
            Print3.Print_List.Add(Print_TestP3)

            'Unit price سعر الواحدة
            Print_TestP3 = New PrintDGVCopy.Print_Text
            ' Items flagged Unit_skip_TAX show the Free label instead of a unit price. The line
            ' total and the columns after it still use Unit_Price.
            If DataGV_AllStuffs(i_).Unit_skip_TAX Then
                Print_TestP3.Text = LabelsDic!Free.AText
            Else
                Print_TestP3.Text = DataGV_AllStuffs(i_).Unit_Price.ToString(LabelsDic!FormatN0.AText)
            End If
            Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
            Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
            Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 11, FontStyle.Regular)
            Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 590, Tax_Place.Y + TableStY + (i_ * (Tax_Rowheight + TableSpac)), 77, Tax_Rowheight)
            Print_TestP3.Rect = DrawBorder
            Print3.Print_List.Add(Print_TestP3)

            'TotalPriceBeforeTax
            Print_TestP3 = New PrintDGVCopy.Print_Text
            ' Line total before discount is price times quantity. Example: 1000 * 3 = 3000.
            Print_TestP3.Text = (DataGV_AllStuffs(i_).Unit_Price * DataGV_AllStuffs(i_).Unit_Quantity).ToString(LabelsDic!FormatN0.AText)
            Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
            Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
            Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 11, FontStyle.Regular)
            Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 495, Tax_Place.Y + TableStY + (i_ * (Tax_Rowheight + TableSpac)), 92, Tax_Rowheight)
            Print_TestP3.Rect = DrawBorder
            Print3.Print_List.Add(Print_TestP3)

            'Discount
            Print_TestP3 = New PrintDGVCopy.Print_Text
            ' Discount amount is the line total times Discount_Per / 100. With 10 percent: 3000 *
            ' 10 / 100 = 300.
            Print_TestP3.Text =
                ((((DataGV_AllStuffs(i_).Unit_Price * DataGV_AllStuffs(i_).Unit_Quantity) * DataGV_AllStuffs(i_).Discount_Per) / 100).ToString(LabelsDic!FormatN0.AText))
            Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
            Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
            Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 11, FontStyle.Regular)
            Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 435, Tax_Place.Y + TableStY + (i_ * (Tax_Rowheight + TableSpac)), 63, Tax_Rowheight)
            Print_TestP3.Rect = DrawBorder
            Print3.Print_List.Add(Print_TestP3)

            'Price before Tax:سعر ماقبل الضريبة
            Print_TestP3 = New PrintDGVCopy.Print_Text
            ' After discount: 3000 * (1 - 10/100) = 2700.
            Print_TestP3.Text =
                (((DataGV_AllStuffs(i_).Unit_Price * DataGV_AllStuffs(i_).Unit_Quantity) * (1 - (DataGV_AllStuffs(i_).Discount_Per / 100))).ToString(LabelsDic!FormatN0.AText))
            Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
            Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
            Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 11, FontStyle.Regular)
            Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 317, Tax_Place.Y + TableStY + (i_ * (Tax_Rowheight + TableSpac)), 115, Tax_Rowheight)
            Print_TestP3.Rect = DrawBorder
            Print3.Print_List.Add(Print_TestP3)

            'Tax
            Print_TestP3 = New PrintDGVCopy.Print_Text
            ' Tax is charged on the discounted amount. With Tax_Per 19: 2700 * 19 / 100 = 513.
            Print_TestP3.Text =
               (((((DataGV_AllStuffs(i_).Unit_Price * DataGV_AllStuffs(i_).Unit_Quantity) * (1 - (DataGV_AllStuffs(i_).Discount_Per / 100))) * DataGV_AllStuffs(i_).Tax_Per) / 100).ToString(LabelsDic!FormatN0.AText))
            Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
            Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
            Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 11, FontStyle.Regular)
            Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 200, Tax_Place.Y + TableStY + (i_ * (Tax_Rowheight + TableSpac)), 115, Tax_Rowheight)
            Print_TestP3.Rect = DrawBorder
            Print3.Print_List.Add(Print_TestP3)

            'TotalPrice:
            Print_TestP3 = New PrintDGVCopy.Print_Text
            ' Total is the discounted amount with tax added: 2700 * (1 + 19/100) = 3213. It is
            ' computed again from the raw fields, not by summing the previous entries.
            Print_TestP3.Text =
               ((((DataGV_AllStuffs(i_).Unit_Price * DataGV_AllStuffs(i_).Unit_Quantity) * (1 - (DataGV_AllStuffs(i_).Discount_Per / 100))) * (1 + (DataGV_AllStuffs(i_).Tax_Per / 100))).ToString(LabelsDic!FormatN0.AText))
            Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
            Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
            Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 11, FontStyle.Regular)
            Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 65, Tax_Place.Y + TableStY + (i_ * (Tax_Rowheight + TableSpac)), 132, Tax_Rowheight)
            Print_TestP3.Rect = DrawBorder
            Print3.Print_List.Add(Print_TestP3)
        Next

        'total
        Print_TestP3 = New PrintDGVCopy.Print_Text
        Print_TestP3.Text = PriceTxt.Text
        Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
        Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
        Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 11, FontStyle.Regular)
        ' The totals row uses row index 7, just below the last item slot, with the same X and
        ' width as the matching item columns. With Y = -30: -30 + 433 + 7*31 = 620.
        Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 495, Tax_Place.Y + TableStY + (7 * (Tax_Rowheight + TableSpac)), 92, Tax_Rowheight)
        Print_TestP3.Rect = DrawBorder
        Print3.Print_List.Add(Print_TestP3)


        'Total Dis
        Print_TestP3 = New PrintDGVCopy.Print_Text
        ' Total discount is DiscountTxt plus TDiscountTxt, each with the currency label removed.
        ' Either one counts as 0 when it is not numeric. Example: "500" and "200" print as 700.
        Print_TestP3.Text = (Convert.ToInt64(If(IsNumeric(DiscountTxt.Text.Replace(LabelsDic!Currency.AText, "")), DiscountTxt.Text.Replace(LabelsDic!Currency.AText, ""), 0)) + Convert.ToInt64(If(IsNumeric(TDiscountTxt.Text.Replace(LabelsDic!Currency.AText, "")), TDiscountTxt.Text.Replace(LabelsDic!Currency.AText, ""), 0)) _
            ).ToString(LabelsDic!FormatN0.AText)
        Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
        Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
        Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 11, FontStyle.Regular)
        Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 435, Tax_Place.Y + TableStY + (7 * (Tax_Rowheight + TableSpac)), 63, Tax_Rowheight)
        Print_TestP3.Rect = DrawBorder
        Print3.Print_List.Add(Print_TestP3)

        Print_TestP3 = New PrintDGVCopy.Print_Text
        ' Amount before tax is PriceTxt minus DiscountTxt, each stripped of the currency label and
        ' taken as 0 when not numeric. Example: 5000 - 500 = 4500.
        Print_TestP3.Text = Convert.ToInt64(If(IsNumeric(PriceTxt.Text.Replace(LabelsDic!Currency.AText, "")), PriceTxt.Text.Replace(LabelsDic!Currency.AText, ""), 0) - If(IsNumeric(DiscountTxt.Text.Replace(LabelsDic!Currency.AText, "")), DiscountTxt.Text.Replace(LabelsDic!Currency.AText, ""), 0) _
        ).ToString(LabelsDic!FormatN0.AText)
        Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
        Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
        Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 11, FontStyle.Regular)
        Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 317, Tax_Place.Y + TableStY + (7 * (Tax_Rowheight + TableSpac)), 115, Tax_Rowheight)
        Print_TestP3.Rect = DrawBorder
        Print3.Print_List.Add(Print_TestP3)


        Print_TestP3 = New PrintDGVCopy.Print_Text
        ' Tax total is TaxTxt plus TTaxTxt. There is no numeric fallback here, so both must parse
        ' as whole numbers once the currency label is removed.
        Print_TestP3.Text = (Convert.ToInt64(TaxTxt.Text.Replace(LabelsDic!Currency.AText, "")) + Convert.ToInt64(TTaxTxt.Text.Replace(LabelsDic!Currency.AText, ""))).ToString(LabelsDic!FormatN0.AText)
        Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
        Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
        Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 11, FontStyle.Regular)
        Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 200, Tax_Place.Y + TableStY + (7 * (Tax_Rowheight + TableSpac)), 115, Tax_Rowheight)
        Print_TestP3.Rect = DrawBorder
        Print3.Print_List.Add(Print_TestP3)


        Print_TestP3 = New PrintDGVCopy.Print_Text
        Print_TestP3.Text = TotalPriceTxt.Text
        Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
        Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
        Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 11, FontStyle.Regular)
        Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 65, Tax_Place.Y + TableStY + (7 * (Tax_Rowheight + TableSpac)), 132, Tax_Rowheight)
        Print_TestP3.Rect = DrawBorder
        Print3.Print_List.Add(Print_TestP3)

        Print_TestP3 = New PrintDGVCopy.Print_Text
        Print_TestP3.Text = Ch1
        Print_TestP3.Alignment = PrintDGVCopy.Alignment.Center
        Print_TestP3.Direction = PrintDGVCopy.RTLDirection.RTL
        Print_TestP3.Font = New Drawing.Font(LabelsDic!Facile_Import.AText, 11, FontStyle.Regular)
        ' The free-text line goes at row index 8 plus 10 extra units, 440 wide. With Y = -30: -30
        ' + 433 + 8*31 + 10 = 661.
        Print_TestP3.RectAngle = New Rectangle(Tax_Place.X + 65, Tax_Place.Y + TableStY + (8 * (Tax_Rowheight + TableSpac)) + 10, 440, Tax_Rowheight)
        Print_TestP3.Rect = DrawBorder
        Print3.Print_List.Add(Print_TestP3)


        ' No title rows are printed. FastPrint stays off.
        Print3.TitleRowCount = 0
        Print3.FastPrint = False

        ' Landscape page, paper size named by the A4 label, and zero margins, so the rectangles
        ' above are positioned with no extra padding from Print3.
        Print3._PrintPageSetting = New System.Drawing.Printing.PageSettings
        Print3._PrintPageSetting.Landscape = True
        Print3._PrinterPageSize = LabelsDic!A4.AText

        Print3._Margin = New Padding(0)

        'Return the hide colm
        DGV_SelectedStuffs.Columns(DiscountValueCol.Name).Visible = False
        DGV_SelectedStuffs.Columns(DiscountValueCol.Name).Visible = False
        DGV_SelectedStuffs.Columns(TaxCol.Name).Visible = True
        DGV_SelectedStuffs.Columns(TaxValueCol.Name).Visible = False
        DGV_SelectedStuffs.Columns(TotalPriceCol.Name).Visible = True
        DGV_SelectedStuffs.Columns(DiscountPerCol.Name).Visible = True

        ' An empty grid with no row headers is what gets passed to PrintTheDataGridView, so it
        ' adds no rows of its own. The page content is the Print_List entries built above.
        Dim Tbl As New DataGridView With {.RowHeadersVisible = False}
        Print3.PrintTheDataGridView(Tbl, Nothing)

    End Sub

End Class
End Namespace
