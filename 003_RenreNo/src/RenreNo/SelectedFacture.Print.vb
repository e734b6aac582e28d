' Builds and prints the facture shown on this form. For the receipt-info button on some facture
' types, it instead asks for receipt details and writes them into Txt_Address. One click handler
' serves both buttons and branches on sender.Name and FactoreTypeID. It works out an address and
' document numbers, adds header and footer text bands to a PrintDGVCopy object, and copies the
' printable item rows plus summary rows into a separate table bound to an offscreen grid, which
' goes to PrintTheDataGridView. The AmountAccess flag switches between a full layout and a compact
' A5 layout, and the on-screen grid's column visibility is changed for the copy and restored
' afterwards.
Imports LanviRa
Imports CalraRel
Imports System.Drawing.Printing
Imports System.IO

Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits Form

    ''' <summary>
    ''' Handles both Butt_Print and Butt_ReceiptInfo, so sender is typed as Button and most branches
    ''' compare sender.Name to tell the two apart. Any exception thrown along the way lands in the
    ''' outer Catch. That Catch first puts back an AmountAccess value that was switched off only for
    ''' this print, then passes the exception to DebugError.
    ''' </summary>
    Public Sub PrintButt_Click(sender As Button, e As EventArgs) Handles Butt_Print.Click, Butt_ReceiptInfo.Click


        ' Records that AmountAccess was switched off for this one print, so it can be set back to
        ' True after printing or on an exception. It starts False, so a flag that was already
        ' False before the click is never turned on.
        Dim AmountAccessCleared As Boolean = False
        Try

            ' Onvangstoez is True only for facture types 2, 7 and 12. With the receipt-info button
            ' on those types a missing ro is allowed, and the numbers are later read from
            ' sender.Tag instead. Every other combination with ro Nothing stops here with an error
            ' box.
            Dim Onvangstoez = FactoreTypeID = 2 Or FactoreTypeID = 7 Or FactoreTypeID = 12
            If Not (sender.Name = Butt_ReceiptInfo.Name And Onvangstoez) AndAlso ro Is Nothing Then
                MsgBox("Ontvangstoez niet gevonden", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
            ElseIf sender.Name = Butt_ReceiptInfo.Name AndAlso FactoreTypeID = 15 Then
                ' Receipt info for type 15 only shows a message chosen by ro(18): DBNull or False
                ' gives the first text, a True value the second. Nothing is built or printed on
                ' this path.
                If ro(18) Is System.DBNull.Value OrElse Not ro(18) Then
                    Dim m = MsgBox("طلبیه خرید قبلا بسته شده. برای دیدن اطلاعات از طلبیه موردنظر استفاده کنید", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                ElseIf ro(18) IsNot System.DBNull.Value AndAlso ro(18) Then
                    Dim m = MsgBox("طلبیه دیگری برای این طلبیه وجود دارد", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                ElseIf ro(18) Is System.DBNull.Value OrElse Not ro(18) Then
                    Dim m = MsgBox("طلبیه خرید قبلا بسته شده. برای دیدن اطلاعات از طلبیه موردنظر استفاده کنید", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                ElseIf FactoreTypeID = 15 AndAlso cms(THIS_FACTURE_SELECT & WorkYear & " FactureID='" & ro(0).ToString & "'", False, True, True, 30, False, True) Then
                    Dim m = MsgBox("توجه: طلبیه خرید بسته شده.", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "توجه")
                    DialogResult = DialogResult.OK
                    Me.Close()
                Else
                    Dim m = MsgBox("طلبیه خرید بسته نشد", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                End If
            Else

                ' Only when printing a non-14 type while the receipt button is shown and an
                ' address text exists may the user choose to print this copy without amounts. Yes
                ' switches AmountAccess off and marks it so the flag is put back after printing.
                If FactoreTypeID <> 14 AndAlso sender.Name = Butt_Print.Name AndAlso Butt_ReceiptInfo.Visible AndAlso Not Txt_Address.Text = "" Then
                    Dim ans As DialogResult = MsgBox("آدرس به داده های فاکتور ذخیره شده. آیا میخواهید داده هذف کنید؟", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "سوال")
                    If ans = DialogResult.Yes Then
                        AmountAccess = False
                        AmountAccessCleared = True
                    End If
                End If

                ' Treats a Nothing Text as empty, so the emptiness checks and the Split below
                ' never see Nothing.
                Dim Address As String = If(Txt_Address.Text Is Nothing, "", Txt_Address.Text)

                Dim ConID = 0

                ' ConID comes from the detail-account combo when it is visible and holds a value,
                ' otherwise from the consumer combo. Integer division by 10 drops the last decimal
                ' digit, e.g. a SelectedValue of 12345 gives 1234. With neither combo set it stays
                ' 0, which leaves the ConID line of the number block empty and skips the fallback
                ' address lookup.
                If CBDetailAccountFacture.Visible AndAlso CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso Not CBDetailAccountFacture.SelectedValue Is DBNull.Value Then
                    ConID = CBDetailAccountFacture.SelectedValue \ 10
                ElseIf CB_ConsumerID.Visible AndAlso CB_ConsumerID.SelectedValue IsNot Nothing AndAlso Not CB_ConsumerID.SelectedValue Is DBNull.Value Then
                    ConID = CB_ConsumerID.SelectedValue \ 10
                End If
                ' With no typed address, a non-null ro(23) keys the search for saved addresses:
                ' type 14 matches it against ConsumerID, the other types against AccountID. The
                ' picker opens only if rows come back, and Address changes only when the user
                ' confirms with OK.
                If Address = "" AndAlso Not ro Is Nothing AndAlso Not ro(23) Is DBNull.Value Then
                    ' Closing the picker before rebinding it makes sure it is not already open
                    ' when ShowDialog is called; showing a visible form modally throws.
                    AddressDetailAccountForm.Close()
                    ' Wrapping lets multi-line saved addresses show in full in the picker grid.
                    AddressDetailAccountForm.DGVAddress.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                    Dim dtAdd As DataTable
                    If FactoreTypeID = 14 Then
                        dtAdd = cms(THIS_ADDRESS_ACCOUNT & " AND ConsumerID='" & ro(23).ToString & "'", True, True, True, 30, False, True)
                    Else
                        dtAdd = cms(THIS_ADDRESS_ACCOUNT & " AND AccountID='" & ro(23).ToString & "'", True, True, True, 30, False, True)
                    End If
                    ' An empty result skips the picker entirely, so Address stays empty and the
                    ' printed address fields fall back to account or company data.
                    If dtAdd.Rows.Count > 0 Then
                        AddressDetailAccountForm.DT_Address = dtAdd
                        AddressDetailAccountForm.DGVAddress.DataSource = dtAdd
                        If AddressDetailAccountForm.ShowDialog = DialogResult.OK Then
                            Address = AddressDetailAccountForm.Address
                        End If
                    End If
                ElseIf Address = "" AndAlso ConID > 0 Then
                    ' The fallback query is keyed on ConID.
                    ' Its first cell then becomes the key for the address lookup.
                    Dim dtCon As DataTable = cms(THIS_ADDRESS_ACCOUNT & " AND AccountID=" & ConID, True, True, True, 30, False, True)
                    ' Only the first row of dtCon counts. When its first cell is Nothing, an empty
                    ' Guid is used instead. The second lookup repeats the ConsumerID versus
                    ' AccountID split by type 14.
                    If dtCon.Rows.Count > 0 Then
                        Dim ConGuid As Guid = If(dtCon.Rows(0)(0), New Guid)
                        AddressDetailAccountForm.Close()
                        AddressDetailAccountForm.DGVAddress.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                        Dim dtAddress As DataTable
                        If FactoreTypeID = 14 Then
                            dtAddress = cms(THIS_ADDRESS_ACCOUNT & " AND ConsumerID='" & ConGuid.ToString & "'", True, True, True, 30, False, True)
                        Else
                            dtAddress = cms(THIS_ADDRESS_ACCOUNT & " AND AccountID='" & ConGuid.ToString & "'", True, True, True, 30, False, True)
                        End If
                        If dtAddress.Rows.Count > 0 Then
                            AddressDetailAccountForm.DT_Address = dtAddress
                            AddressDetailAccountForm.DGVAddress.DataSource = dtAddress
                            If AddressDetailAccountForm.ShowDialog = DialogResult.OK Then
                                Address = AddressDetailAccountForm.Address
                            End If
                        End If
                    End If
                End If
                ' The resolved address is kept line by line in Add. Later steps scan these lines
                ' for one containing a given label and take the text after its colon as that
                ' field's saved value.
                Dim Add() = Address.Split(vbCrLf)

                ' Address is emptied so it can be rebuilt: each receipt-info prompt appends one
                ' label-and-value line, and the rebuilt text goes back into Txt_Address when that
                ' path ends.
                Address = ""

                Dim FID As Long
                Dim mmm As Integer
                Dim Serial As Integer
                ' FID and the month come from ro when it exists, otherwise from a comma-separated
                ' sender.Tag; e.g. a Tag of "15,3,2" gives FID 15, mmm 3 and Serial 2. A Tag of
                ' Nothing leaves all three 0, and a Tag with fewer than three parts throws into
                ' the outer Catch.
                If ro Is Nothing Then
                    If sender.Tag IsNot Nothing Then
                        FID = sender.Tag.ToString.Split(",")(0)
                        mmm = sender.Tag.ToString.Split(",")(1)
                        Serial = sender.Tag.ToString.Split(",")(2)
                    End If
                Else
                    ' When ro's table has a FilterID column, the prefixed columns are read
                    ' instead, e.g. Filter_FID rather than FID. A DBNull serial becomes 0, while
                    ' FID and month are converted directly and so must not be DBNull.
                    Dim f = If(ro.Table.Columns.Contains("FilterID"), "Filter_", "")
                    FID = ro(f & "FID")
                    mmm = ro(f & "Month")
                    Serial = If(ro(f & "Serial") IsNot DBNull.Value, ro(f & "Serial"), 0)
                End If


                ' Default fill colour for the boxed title bands. For type 14 with CB_Reserve
                ' checked it is swapped for a second colour further down.
                Dim SelectedBrush As New SolidBrush(Color.FromArgb(156, 201, 60))
                ' Printing needs at least one item row, except for the receipt button, which goes
                ' on with an empty grid. Otherwise only the not-found message is shown.
                If DGV_SelectedStuffs.RowCount > 0 OrElse sender.Name = Butt_ReceiptInfo.Name Then

                    ' printCopy collects everything the printout needs: images, fonts, top and
                    ' bottom text bands, title strings and page settings. It is handed the grid
                    ' only at the very end.
                    Dim printCopy As New PrintDGVCopy("B Titre", "B Titre", "8")
                    printCopy.Logo = CompanyInfo.Logo
                    printCopy.Facture_Ima = CompanyInfo.FactureImage
                    printCopy.Facture_Ima_Off = CompanyInfo.FactureImageOff

                    ' The full layout only enlarges the row font. The compact layout rebuilds
                    ' every font at 8 to 11 points, keeping each font's family and changing only
                    ' size and style.
                    If AmountAccess Then
                        printCopy.NewFontRows = New Font("B Titre", 10, FontStyle.Regular)
                    Else
                        printCopy.NewFontTitle = New Font(printCopy.NewFontTitle.FontFamily, 11, FontStyle.Bold)
                        printCopy.NewFontText = New Font(printCopy.NewFontText.FontFamily, 9, FontStyle.Regular)
                        printCopy.NewFontHeader = New Font(printCopy.NewFontHeader.FontFamily, 9, FontStyle.Bold)
                        printCopy.NewFontRows = New Font(printCopy.NewFontRows.FontFamily, 8, FontStyle.Regular)
                        printCopy.NewFontFooter = New Font(printCopy.NewFontFooter.FontFamily, 8, FontStyle.Regular)
                        printCopy.NewFontNumber = New Font(printCopy.NewFontNumber.FontFamily, 8, FontStyle.Regular)
                        printCopy.NewFontNumber_Copy = New Font(printCopy.NewFontNumber_Copy.FontFamily, 8, FontStyle.Regular)
                    End If

                    ' Mrdama1 picks which side fills the first party block. True shows account
                    ' data from the form's combos and DetailAccountInfo; False shows the company's
                    ' seller or owner data. The second party block further down uses the reverse.
                    ' Types that set nothing, such as 5 or any unlisted value, leave it False.
                    Dim Mrdama1 As Boolean
                    Dim PrintTextCenter, PrintTextCenterA5,
                            PrintTextRight, PrintFooterText As String
                    ' Each FactoreTypeID picks the centre title. Only types 1, 2, 7 and 12 also
                    ' set the title used by the compact layout. An unlisted type leaves both
                    ' Nothing.
                    If FactoreTypeID = 1 Then
                        Mrdama1 = True
                        PrintTextCenter = "فاکتور فروش کالا"
                        PrintTextCenterA5 = "فاکتور فروش کالا"
                    ElseIf FactoreTypeID = 2 Then
                        Mrdama1 = False
                        PrintTextCenter = "اشتار استلام اکسپورتی مواد خام"
                        PrintTextCenterA5 = "اشتار استلام اکسپورتی مواد خام"
                    ElseIf FactoreTypeID = 3 Then
                        Mrdama1 = True
                        PrintTextCenter = "اشتار اضافی فروش مواد"
                    ElseIf FactoreTypeID = 4 Then
                        Mrdama1 = False
                        PrintTextCenter = "رسید اصله جنس دافعی بصیغه ترانسپورت کاملاً واپسی"
                    ElseIf FactoreTypeID = 5 Then
                        PrintTextCenter = "اشتار وارده جنس دافعی"
                    ElseIf FactoreTypeID = 6 Then
                        Mrdama1 = True
                        PrintTextCenter = "اشتار صادره جنس دافعی"
                    ElseIf FactoreTypeID = 7 Then
                        Mrdama1 = False
                        PrintTextCenter = "بیجک دریافت نقدیه"
                        PrintTextCenterA5 = "بیجک دریافت نقدیه"
                    ElseIf FactoreTypeID = 8 Then
                        Mrdama1 = True
                        PrintTextCenter = "بیجک پرداخت نقدیه"
                    ElseIf FactoreTypeID = 9 Then
                        Mrdama1 = False
                        PrintTextCenter = "جنس اضافی"
                    ElseIf FactoreTypeID = 10 Then
                        Mrdama1 = False
                        PrintTextCenter = "جنس کسور"
                    ElseIf FactoreTypeID = 12 Then
                        Mrdama1 = False
                        PrintTextCenter = "بیجک ورودی کارتن مجاز"
                        PrintTextCenterA5 = "بیجک ورودی کارتن مجاز"
                    ElseIf FactoreTypeID = 13 Then
                        Mrdama1 = True
                        PrintTextCenter = "بیجک خروجی کارتن مجاز"
                    ElseIf FactoreTypeID = 11 Then
                        Mrdama1 = True
                        PrintTextCenter = "بیجک نقدیه اضافی"
                    ElseIf FactoreTypeID = 15 Then
                        Mrdama1 = False
                        PrintTextCenter = "طلبیه خرید"
                    ElseIf FactoreTypeID = 14 Then
                        Mrdama1 = False
                        ' For type 14 the reserve check box chooses between two titles and the
                        ' band colour, and DesTxt becomes the footer text that the dialogs below
                        ' may edit.
                        If CB_Reserve.Checked Then
                            PrintTextCenter = "تادیه هرمزه کشتی"
                            SelectedBrush = New SolidBrush(Color.FromArgb(191, 143, 0))
                        Else
                            PrintTextCenter = "تادیه نادانه"
                        End If
                        PrintFooterText = DesTxt.Text
                    ElseIf FactoreTypeID = 16 Then
                        Mrdama1 = False
                        PrintTextCenter = "طلبیه برگشت"
                    End If

                    ' Printing a type 14 facture first asks for a city, offering the current title
                    ' as the default. OK replaces the centre title with the typed text, and Cancel
                    ' keeps the type's title.
                    If sender.Name = Butt_Print.Name AndAlso FactoreTypeID = 14 Then
                        ' tmp is only a shorter name for the shared theInputBox instance; setting
                        ' it to Nothing drops the alias, but the settings stay on theInputBox,
                        ' which is then shown. Every prompt in this method reconfigures that same
                        ' instance, so each one must set again every property it depends on.
                        Dim tmp As theInputBox = theInputBox
                        tmp.NumberOnly = False
                        tmp.Text = "اختالف شهر"
                        tmp.Label23.Visible = False
                        tmp.Label24.Visible = False
                        tmp.LbBankID.Visible = False
                        tmp.Panel_Date.Visible = True
                        tmp.Defualt_Txt = PrintTextCenter
                        tmp.CB_Initial_Day.Visible = False
                        tmp.CB_Initial_Month.Visible = False
                        tmp.CB_Initial_Year.Visible = False
                        tmp.CB_Initial_Year.Enabled = False
                        ' Integer division by 10000 drops the last four decimal digits of
                        ' FactureDate, e.g. 12345678 gives 1234, and that value is selected in the
                        ' hidden year combo.
                        tmp.CB_Initial_Year.SelectedItem = FactureDate \ 10000
                        tmp.CBBankID.Visible = False
                        tmp.InputTxt.Visible = True
                        tmp.InputTxt.MaxLength = 100
                        tmp.InputLb.Text = "شهر: "
                        tmp = Nothing
                        If theInputBox.ShowDialog = DialogResult.OK Then
                            PrintTextCenter = theInputBox.InputTxt.Text
                        End If
                        ' The footer editor is closed first so it is not open when ShowDialog is
                        ' called later, and its CBNotShow box is hidden for this use.
                        UACD_Form.Close()
                        UACD_Form.CBNotShow.Visible = False
                        ' PaymentTxt is split on CR and LF with empty entries dropped, so
                        ' "a\r\nb\r\n" gives two lines. With no lines the footer is just DesTxt's
                        ' text. With one line the user chooses whether to rewrite it, and with
                        ' several all are rewritten. Rewritten lines are joined after the
                        ' first-page marker and placed below the footer text.
                        Dim sarat() As String = PaymentTxt.Text.Split(New Char() {vbLf, vbCr, vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                        If sarat.Length = 0 Then
                            UACD_Form.FooterTxt.Text = PrintFooterText
                        ElseIf sarat.Length = 1 Then
                            If MsgBox("آیا میخواهید در سطر اول آدرس؛ تاریخ قاعدگه را تغییر دهید؟", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "سوال") = MsgBoxResult.Yes Then
                                ' Each line is treated as dash-separated parts whose second part
                                ' is a comma-separated list. The replacements remove the second
                                ' and last list items where each is followed by the fixed suffix.
                                ' They then keep only the second part, swap its first item and
                                ' suffix for a label, drop a fixed word, and append the first item
                                ' of a third part when one exists. A line without a dash, or with
                                ' a one-item list, throws into the outer Catch.
                                sarat(0) = sarat(0).Replace(sarat(0).Split("-")(1).Split(",")(1) & " + ماه ", "")
                                sarat(0) = sarat(0).Replace(sarat(0).Split("-")(1).Split(",")(sarat(0).Split("-")(1).Split(",").Length - 1) & " + ماه ", "")
                                sarat(0) = sarat(0).Split("-")(1).Replace(sarat(0).Split("-")(1).Split(",")(0) & " + ماه ", "تاریخ قاعدگه هر ماه: ").Replace("من ", "") & If(sarat(0).Split("-").Length > 2, " الی " & sarat(0).Split("-")(2).Split(",")(0), "")
                                ' A line break separates the footer from the rewritten lines only
                                ' when the footer holds more than its fixed prefix. A footer that
                                ' is exactly that prefix is followed directly by the marker.
                                UACD_Form.FooterTxt.Text = PrintFooterText & If(PrintFooterText.Replace("اهمیت: ", "") <> "", vbCrLf, "") & "متن صفحه اول: " & Join(sarat, vbCrLf)
                            Else
                                UACD_Form.FooterTxt.Text = PrintFooterText
                            End If
                        Else
                            ' With two or more lines, the first line gets the opening label, the
                            ' lines between get the miladay entry for their position, and the last
                            ' gets a different closing label. Unlike the single-line case, the
                            ' last list item here is removed without requiring the suffix after
                            ' it.
                            sarat(0) = sarat(0).Replace(sarat(0).Split("-")(1).Split(",")(1) & " + ماه ", "")
                            sarat(0) = sarat(0).Replace(sarat(0).Split("-")(1).Split(",")(sarat(0).Split("-")(1).Split(",").Length - 1), "")
                            sarat(0) = sarat(0).Split("-")(1).Replace(sarat(0).Split("-")(1).Split(",")(0) & " + ماه ", "تاریخ قاعدگه هر ماه: ").Replace("من ", "") & If(sarat(0).Split("-").Length > 2, " الی " & sarat(0).Split("-")(2).Split(",")(0), "")

                            If sarat.Length > 2 Then
                                ' The middle loop runs only for three or more lines; with three
                                ' lines it rewrites sarat(1) using miladay(0).
                                For f As Integer = 1 To sarat.Length - 2
                                    sarat(f) = sarat(f).Replace(sarat(f).Split("-")(1).Split(",")(1) & " + ماه ", "")
                                    sarat(f) = sarat(f).Replace(sarat(f).Split("-")(1).Split(",")(sarat(f).Split("-")(1).Split(",").Length - 1), "")
                                    sarat(f) = sarat(f).Split("-")(1).Replace(sarat(f).Split("-")(1).Split(",")(0) & " + ماه ", miladay(f - 1) & " + ماه ").Replace("من ", "") & If(sarat(f).Split("-").Length > 2, " الی " & sarat(f).Split("-")(2).Split(",")(0), "")
                                Next
                            End If
                            sarat(sarat.Length - 1) = sarat(sarat.Length - 1).Replace(sarat(sarat.Length - 1).Split("-")(1).Split(",")(1) & " + ماه ", "")
                            sarat(sarat.Length - 1) = sarat(sarat.Length - 1).Replace(sarat(sarat.Length - 1).Split("-")(1).Split(",")(sarat(sarat.Length - 1).Split("-")(1).Split(",").Length - 1), "")
                            sarat(sarat.Length - 1) = sarat(sarat.Length - 1).Split("-")(1).Replace(sarat(sarat.Length - 1).Split("-")(1).Split(",")(0) & " + ماه ", "تاریخ خواست اصلاح در ماه جدید: ").Replace("من ", "") & If(sarat(sarat.Length - 1).Split("-").Length > 2, " الی " & sarat(sarat.Length - 1).Split("-")(2).Split(",")(0), "")
                            UACD_Form.FooterTxt.Text = PrintFooterText & If(PrintFooterText.Replace("اهمیت: ", "") <> "", vbCrLf, "") & "متن صفحه اول: " & Join(sarat, vbCrLf)
                        End If

                        ' Only the single multi-line footer box is shown, right-to-left with a
                        ' 10000-character limit, and the editor's Type is set to its footer-only
                        ' mode.
                        UACD_Form.TitleCenterTxt_.Visible = False
                        UACD_Form.TitleRightTxt_.Visible = False
                        UACD_Form.TitleLeftTxt_.Visible = False
                        UACD_Form.FooterCenterTxt.Visible = False
                        UACD_Form.FooterRightTxt.Visible = False
                        UACD_Form.FooterLeftTxt.Visible = False
                        UACD_Form.FooterTxt.Visible = True
                        UACD_Form.FooterTxt.RightToLeft = RightToLeft.Yes
                        UACD_Form.FooterTxt.TextAlign = HorizontalAlignment.Left
                        UACD_Form.FooterTxt.MaxLength = 10000
                        UACD_Form.Type = PrintText.Input_Type.FooterOnly
                        ' OK continues with the edited footer. Cancel returns from the handler, so
                        ' nothing is printed.
                        If UACD_Form.ShowDialog = DialogResult.OK Then
                            sarat = UACD_Form.FooterTxt.Text.Split({vbNewLine}, StringSplitOptions.RemoveEmptyEntries)
                            ' If the last non-empty line carries the first-page marker, that line
                            ' is removed before the text is stored in DesTxt, so the generated
                            ' lines are not saved back. The full edited text, marker included,
                            ' still becomes the printed footer.
                            If sarat.Length > 0 AndAlso sarat(sarat.Length - 1).Contains("متن صفحه اول: ") Then
                                DesTxt.Text = UACD_Form.FooterTxt.Text.Replace(vbNewLine & sarat(sarat.Length - 1), "")
                            Else
                                DesTxt.Text = UACD_Form.FooterTxt.Text
                            End If
                            ' Runs the Des button's handler directly with Butt_Des as sender, so
                            ' whatever it does with the new DesTxt happens before printing
                            ' continues.
                            Butt_Des_Click(Butt_Des, Nothing)
                            PrintFooterText = UACD_Form.FooterTxt.Text
                        Else
                            Exit Sub
                        End If
                    End If

                    Dim Print_Obj As New PrintDGVCopy.Print_Full_Text
                    Dim Print_Text_Obj As New PrintDGVCopy.Print_Text
                    ' In the compact layout the A5 title replaces the centre title; for types that
                    ' set no A5 title it becomes Nothing here.
                    If Not AmountAccess Then PrintTextCenter = PrintTextCenterA5

                    Dim PrintTextLeft As String = "شماره "
                    ' The number block holds FID, the month padded to four digits, one of two
                    ' fixed words chosen by CB_Attachment, and ConID when positive, each on its
                    ' own line. For FID 512, month 7 and ConID 0 this gives "512", "0007", the
                    ' word, and an empty last line.
                    Dim PrintTextLeft_Copy As String = CStr(FID) & vbCrLf & mmm.ToString("0000") & vbCrLf & If(CB_Attachment.Checked, "الحاقیه", "اصلی") & vbCrLf & If(ConID > 0, ConID, "")

                    ' First top band: a filled, boxed centre title drawn with SelectedBrush, with
                    ' a larger font in the full layout. Each band is a Print_Full_Text holding
                    ' right, centre or left Print_Text parts, and is appended to Top_Print_List in
                    ' turn.
                    Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Center
                    Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                    Print_Text_Obj.Rect = True
                    Print_Text_Obj.Fill_Rect = True
                    Print_Text_Obj.Col = SelectedBrush
                    Print_Text_Obj.Text = "فاکتور"
                    If AmountAccess Then
                        Print_Text_Obj.Font = New Font("B Titre", 14, FontStyle.Bold)
                    Else
                        Print_Text_Obj.Font = New Font("B Titre", 10, FontStyle.Bold)
                    End If
                    Print_Obj.Text_Center = Print_Text_Obj
                    Print_Obj.Rect = True
                    Print_Obj.Fill_Rect = True
                    printCopy.Top_Print_List.Add(Print_Obj)


                    Print_Obj = New PrintDGVCopy.Print_Full_Text
                    Print_Text_Obj = New PrintDGVCopy.Print_Text
                    Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Right
                    Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                    Print_Text_Obj.Rect = False
                    ' Types 14 and 16 take the party name from CB_ConsumerID, the rest from
                    ' CBDetailAccountFacture. Whenever the company side is shown, the
                    ' ConsumerAccount flag picks Seller over Owner.
                    If FactoreTypeID = 14 Or FactoreTypeID = 16 Then
                        If Dataaccess.GetAcc_Access.ConsumerAccount Then
                            Print_Text_Obj.Text = "مشتری/عرضه کننده: " & If(Mrdama1, CB_ConsumerID.Text, CompanyInfo.Seller.Name)
                        Else
                            Print_Text_Obj.Text = "مشتری/عرضه کننده: " & If(Mrdama1, CB_ConsumerID.Text, CompanyInfo.Owner.Name)
                        End If
                    Else
                        If Dataaccess.GetAcc_Access.ConsumerAccount Then
                            Print_Text_Obj.Text = "مشتری/عرضه کننده: " & If(Mrdama1, CBDetailAccountFacture.Text, CompanyInfo.Seller.Name)
                        Else
                            Print_Text_Obj.Text = "مشتری/عرضه کننده: " & If(Mrdama1, CBDetailAccountFacture.Text, CompanyInfo.Owner.Name)
                        End If
                    End If
                    Print_Obj.Text_Right = Print_Text_Obj
                    Print_Obj.Rect = True
                    printCopy.Top_Print_List.Add(Print_Obj)


                    Print_Obj = New PrintDGVCopy.Print_Full_Text
                    Print_Text_Obj = New PrintDGVCopy.Print_Text
                    Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Right
                    Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                    Print_Text_Obj.Rect = False
                    ' City and address are joined with a dash, taken from DetailAccountInfo or
                    ' from the company's seller or owner record, following the same Mrdama1 and
                    ' ConsumerAccount choices.
                    If Dataaccess.GetAcc_Access.ConsumerAccount Then
                        Print_Text_Obj.Text = "برای فروشنده/مشتری: " & If(Mrdama1, DetailAccountInfo.City & "-" & DetailAccountInfo.Address,
                            CompanyInfo.Seller.City & "-" & CompanyInfo.Seller.Address)
                    Else
                        Print_Text_Obj.Text = "برای فروشنده/مشتری: " & If(Mrdama1, DetailAccountInfo.City & "-" & DetailAccountInfo.Address,
                            CompanyInfo.Owner.City & "-" & CompanyInfo.Owner.Address)
                    End If
                    If Print_Text_Obj.Text = "برای فروشنده/مشتری: " Then Print_Text_Obj.Text = "برای فروشنده/مشتری: بدون آدرس"

                    Print_Obj.Text_Right = Print_Text_Obj
                    Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Center
                    Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                    Print_Text_Obj.Rect = False
                    If Dataaccess.GetAcc_Access.ConsumerAccount Then
                        Print_Text_Obj.Text = "جواز: " & If(Mrdama1, DetailAccountInfo.PostalCode, CompanyInfo.Seller.ZipCode)
                    Else
                        Print_Text_Obj.Text = "جواز: " & If(Mrdama1, DetailAccountInfo.PostalCode, CompanyInfo.Owner.ZipCode)
                    End If
                    ' Dashes are stripped from the whole postal-code text, e.g. a code stored as
                    ' 12-34 prints as 1234.
                    Print_Text_Obj.Text = Print_Text_Obj.Text.Replace("-", "")
                    Print_Obj.Text_Left = Print_Text_Obj
                    Print_Obj.Rect = True
                    printCopy.Top_Print_List.Add(Print_Obj)


                    Print_Obj = New PrintDGVCopy.Print_Full_Text
                    Print_Text_Obj = New PrintDGVCopy.Print_Text
                    Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Right
                    Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                    Print_Text_Obj.Rect = False
                    If Dataaccess.GetAcc_Access.ConsumerAccount Then
                        Print_Text_Obj.Text = If(Mrdama1, DetailAccountInfo.Address, CompanyInfo.Seller.Address)
                    Else
                        Print_Text_Obj.Text = If(Mrdama1, DetailAccountInfo.Address, CompanyInfo.Owner.Address)
                    End If
                    Print_Obj.Text_Right = Print_Text_Obj
                    Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Center
                    Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                    Print_Text_Obj.Rect = False
                    If Dataaccess.GetAcc_Access.ConsumerAccount Then
                        Print_Text_Obj.Text = "شماره اقتصادی: " & If(Mrdama1, DetailAccountInfo.EconomicCode, CompanyInfo.Seller.EconomicCode)
                    Else
                        Print_Text_Obj.Text = "شماره اقتصادی: " & If(Mrdama1, DetailAccountInfo.EconomicCode, CompanyInfo.Owner.EconomicCode)
                    End If
                    Print_Obj.Text_Left = Print_Text_Obj
                    Print_Obj.Rect = True
                    printCopy.Top_Print_List.Add(Print_Obj)

                    ' Phone, mobile and email-or-website lines appear only in the full layout.
                    ' Their company side always uses Seller, whatever the ConsumerAccount flag.
                    If AmountAccess Then
                        Print_Obj = New PrintDGVCopy.Print_Full_Text
                        Print_Text_Obj = New PrintDGVCopy.Print_Text
                        Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Right
                        Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                        Print_Text_Obj.Rect = False
                        Print_Text_Obj.Text = "مد: " & If(Mrdama1, DetailAccountInfo.Phone, CompanyInfo.Seller.Phone)
                        Print_Obj.Text_Right = Print_Text_Obj
                        Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Center
                        Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                        Print_Text_Obj.Rect = False
                        Print_Text_Obj.Text = "مدت: " & If(Mrdama1, DetailAccountInfo.Mobile, CompanyInfo.Seller.Mobile)
                        Print_Obj.Text_Center = Print_Text_Obj
                        Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Center
                        Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                        Print_Text_Obj.Rect = False
                        Print_Text_Obj.Text = "لیمت: " & If(Mrdama1, DetailAccountInfo.Email, CompanyInfo.Seller.WebSite)
                        Print_Obj.Text_Left = Print_Text_Obj
                        Print_Obj.Rect = True
                        Print_Obj.Rect_Top = False
                        printCopy.Top_Print_List.Add(Print_Obj)

                        ' A guarantor band is added only in the full layout, when the company side
                        ' is shown (Mrdama1 False) and the seller record has a Guarantor.
                        If Not Mrdama1 AndAlso CompanyInfo.Seller.Guarantor IsNot Nothing Then
                            Print_Obj = New PrintDGVCopy.Print_Full_Text
                            Print_Text_Obj = New PrintDGVCopy.Print_Text
                            Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Right
                            Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                            Print_Text_Obj.Rect = False
                            Print_Text_Obj.Text = "کفیل: " & CompanyInfo.Seller.Guarantor
                            Print_Obj.Text_Right = Print_Text_Obj
                            Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Center
                            Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                            Print_Text_Obj.Rect = False
                            Print_Text_Obj.Text = "کود وظیفوی: " & CompanyInfo.Seller.GuarantorCode
                            Print_Obj.Text_Left = Print_Text_Obj
                            Print_Obj.Rect = True
                            Print_Obj.Rect_Top = False
                            printCopy.Top_Print_List.Add(Print_Obj)
                        End If
                    End If


                    ' Second filled title band, placed between the two party blocks; its text and
                    ' font size depend only on AmountAccess.
                    Print_Obj = New PrintDGVCopy.Print_Full_Text
                    Print_Text_Obj = New PrintDGVCopy.Print_Text
                    Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Center
                    Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                    Print_Text_Obj.Fill_Rect = True
                    Print_Text_Obj.Rect = True
                    Print_Text_Obj.Col = SelectedBrush
                    Print_Text_Obj.Text = If(AmountAccess, "فاکتور فروش کالا", "عمدتاً مواد خام")
                    If AmountAccess Then
                        Print_Text_Obj.Font = New Font("B Titre", 14, FontStyle.Bold)
                    Else
                        Print_Text_Obj.Font = New Font("B Titre", 10, FontStyle.Bold)
                    End If

                    Print_Obj.Text_Center = Print_Text_Obj
                    Print_Obj.Rect = True
                    Print_Obj.Fill_Rect = True

                    printCopy.Top_Print_List.Add(Print_Obj)

                    ' PayMethodVisible is True exactly when the receipt button was pressed. It
                    ' turns on the prompts below and makes the second party's data come from
                    ' ReceiptAccountInfo instead of DetailAccountInfo.
                    Dim PayMethodVisible As Boolean = False
                    If sender.Name = Butt_ReceiptInfo.Name Then PayMethodVisible = True


                    Print_Obj = New PrintDGVCopy.Print_Full_Text
                    Print_Text_Obj = New PrintDGVCopy.Print_Text
                    Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Right
                    Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                    Print_Text_Obj.Rect = False
                    ' coNEL is scratch text reused for each field in turn. It starts as a default
                    ' from company or account data, is overridden by a matching labelled line from
                    ' the saved address, and for the receipt button is then overridden by what the
                    ' user types.
                    Dim coNEL As String
                    If Mrdama1 Then
                        coNEL = CompanyInfo.Name
                    Else
                        ' For types other than 14 and 16, a selected consumer adds its combo text
                        ' in brackets after the account name.
                        coNEL = DetailAccountInfo.Name & If(Not (FactoreTypeID = 14 Or FactoreTypeID = 16) AndAlso CB_ConsumerID.SelectedValue IsNot DBNull.Value AndAlso CB_ConsumerID.SelectedValue IsNot Nothing, " (کد: " & CB_ConsumerID.Text & ") ", "")
                    End If

                    ' Split(":")(1) keeps only the text between the first and second colon,
                    ' leading space included; e.g. a line "X: A:2" yields " A". Because the loop
                    ' never stops early, the last matching line wins.
                    For t As Integer = 0 To Add.Length - 1
                        If Add(t).Contains("کرلتی: ") Then
                            coNEL = Add(t).Split(":")(1)
                        End If
                    Next

                    ' The receipt button asks for this field with the current value as default and
                    ' a 100-character limit.
                    If sender.Name = Butt_ReceiptInfo.Name AndAlso PayMethodVisible Then
                        Dim tmp As theInputBox = theInputBox
                        tmp.NumberOnly = False
                        tmp.Text = "کرلتی"
                        tmp.Label23.Visible = False
                        tmp.Label24.Visible = False
                        tmp.LbBankID.Visible = False
                        tmp.Panel_Date.Visible = True
                        tmp.Defualt_Txt = coNEL
                        tmp.CB_Initial_Day.Visible = False
                        tmp.CB_Initial_Month.Visible = False
                        tmp.CB_Initial_Year.Visible = False
                        tmp.CB_Initial_Year.Enabled = False
                        tmp.CB_Initial_Year.SelectedItem = FactureDate \ 10000
                        tmp.CBBankID.Visible = False
                        tmp.InputTxt.Visible = True
                        tmp.InputTxt.MaxLength = 100
                        tmp.InputLb.Text = "کرلتی: "
                        tmp = Nothing
                        ' OK takes the typed value and records it as a labelled line in the
                        ' rebuilt Address, so the next receipt-info run finds it in Add. Cancel
                        ' leaves the field blank on the page and adds no line.
                        If theInputBox.ShowDialog = DialogResult.OK Then
                            coNEL = theInputBox.InputTxt.Text
                            Address = Address & "کرلتی: " & coNEL & vbCrLf
                        Else
                            coNEL = ""
                        End If
                    End If

                    ' The printed value is the prompt result, else the saved-line value, else the
                    ' default; a cancelled prompt prints the label alone.
                    Print_Text_Obj.Text = "مشتری/عرضه کننده: " & coNEL
                    Print_Obj.Text_Right = Print_Text_Obj
                    Print_Obj.Rect = True
                    printCopy.Top_Print_List.Add(Print_Obj)


                    Print_Obj = New PrintDGVCopy.Print_Full_Text
                    Print_Text_Obj = New PrintDGVCopy.Print_Text
                    Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Right
                    Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                    Print_Text_Obj.Rect = False
                    ' coNEL is cleared so that, without a matching saved line, the check below
                    ' sees an empty value.
                    coNEL = ""
                    For t As Integer = 0 To Add.Length - 1
                        If Add(t).Contains("شناسه ملی: ") Then
                            coNEL = Add(t).Split(":")(1)
                        End If
                    Next
                    ' When a matching labelled line was found and none of receipt button, company
                    ' side or full layout applies, the no-address text is forced. Otherwise the
                    ' city comes from the company, ReceiptAccountInfo or DetailAccountInfo. The
                    ' receipt button, or an empty city, also ends in the no-address text.
                    If Not coNEL = "" AndAlso Not PayMethodVisible AndAlso Not Mrdama1 AndAlso Not AmountAccess Then
                        Print_Text_Obj.Text = "برای فروشنده/مشتری: بدون آدرس"
                    ElseIf Dataaccess.GetAcc_Access.ConsumerAccount Then
                        Print_Text_Obj.Text = "برای فروشنده/مشتری: " & If(Not Mrdama1, If(PayMethodVisible, ReceiptAccountInfo.City, DetailAccountInfo.City), CompanyInfo.Seller.City)
                    Else
                        Print_Text_Obj.Text = "برای فروشنده/مشتری: " & If(Not Mrdama1, If(PayMethodVisible, ReceiptAccountInfo.City, DetailAccountInfo.City), CompanyInfo.Owner.City)
                    End If
                    If (sender.Name = Butt_ReceiptInfo.Name AndAlso PayMethodVisible) Or Print_Text_Obj.Text = "برای فروشنده/مشتری: " Then Print_Text_Obj.Text = "برای فروشنده/مشتری: بدون آدرس"
                    Print_Obj.Text_Right = Print_Text_Obj
                    Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Center
                    Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                    Print_Text_Obj.Rect = False
                    If Dataaccess.GetAcc_Access.ConsumerAccount Then
                        coNEL = If(Not Mrdama1, If(PayMethodVisible, ReceiptAccountInfo.PostalCode, DetailAccountInfo.PostalCode), CompanyInfo.Seller.ZipCode)
                    Else
                        coNEL = If(Not Mrdama1, If(PayMethodVisible, ReceiptAccountInfo.PostalCode, DetailAccountInfo.PostalCode), CompanyInfo.Owner.ZipCode)
                    End If
                    ' Lines using the first form of the label are rewritten to the second before
                    ' matching, so either form is found. Dashes in the found value are removed.
                    For t As Integer = 0 To Add.Length - 1
                        If Add(t).Replace("رهنمای زیر", "راهنمای زیر").Contains("راهنمای زیر: ") Then
                            coNEL = Add(t).Split(":")(1).Replace("-", "")
                        End If
                    Next
                    ' This prompt accepts numbers only and at most 10 characters; the value is
                    ' recorded under the second form of the label.
                    If sender.Name = Butt_ReceiptInfo.Name AndAlso PayMethodVisible Then
                        Dim tmp As theInputBox = theInputBox
                        tmp.NumberOnly = True
                        tmp.Text = "ری شهرت"
                        tmp.Label23.Visible = False
                        tmp.Label24.Visible = False
                        tmp.LbBankID.Visible = False
                        tmp.Panel_Date.Visible = True
                        tmp.Defualt_Txt = coNEL
                        tmp.CB_Initial_Day.Visible = False
                        tmp.CB_Initial_Month.Visible = False
                        tmp.CB_Initial_Year.Visible = False
                        tmp.CB_Initial_Year.Enabled = False
                        tmp.CB_Initial_Year.SelectedItem = FactureDate \ 10000
                        tmp.CBBankID.Visible = False
                        tmp.InputTxt.Visible = True
                        tmp.InputTxt.MaxLength = 10
                        tmp.InputLb.Text = "ری شهرت: "
                        tmp = Nothing
                        If theInputBox.ShowDialog = DialogResult.OK Then
                            coNEL = theInputBox.InputTxt.Text
                            Address = Address & "راهنمای زیر: " & coNEL & vbCrLf
                        Else
                            coNEL = ""
                        End If

                    End If
                    ' The left part prints whatever coNEL ended as, which is empty after a
                    ' cancelled prompt.
                    Print_Text_Obj.Text = "جواز: " & coNEL
                    Print_Obj.Text_Left = Print_Text_Obj
                    Print_Obj.Rect = True
                    printCopy.Top_Print_List.Add(Print_Obj)


                    Print_Obj = New PrintDGVCopy.Print_Full_Text
                    Print_Text_Obj = New PrintDGVCopy.Print_Text
                    Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Right
                    Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                    Print_Text_Obj.Rect = False
                    If Dataaccess.GetAcc_Access.ConsumerAccount Then
                        coNEL = If(Not Mrdama1, If(PayMethodVisible, ReceiptAccountInfo.Address, DetailAccountInfo.Address), CompanyInfo.Seller.Address)
                    Else
                        coNEL = If(Not Mrdama1, If(PayMethodVisible, ReceiptAccountInfo.Address, DetailAccountInfo.Address), CompanyInfo.Owner.Address)
                    End If
                    ' This field scans for the same label as the city check above, so a saved
                    ' value under that label replaces the address here.
                    For t As Integer = 0 To Add.Length - 1
                        If Add(t).Contains("شناسه ملی: ") Then
                            coNEL = Add(t).Split(":")(1)
                        End If
                    Next
                    ' Free-text prompt with a 200-character limit; OK records the value under the
                    ' same label it was scanned for.
                    If sender.Name = Butt_ReceiptInfo.Name AndAlso PayMethodVisible Then
                        Dim tmp As theInputBox = theInputBox
                        tmp.NumberOnly = False
                        tmp.Text = "ID"
                        tmp.Label23.Visible = False
                        tmp.Label24.Visible = False
                        tmp.LbBankID.Visible = False
                        tmp.Panel_Date.Visible = True
                        tmp.Defualt_Txt = coNEL
                        tmp.CB_Initial_Day.Visible = False
                        tmp.CB_Initial_Month.Visible = False
                        tmp.CB_Initial_Year.Visible = False
                        tmp.CB_Initial_Year.Enabled = False
                        tmp.CB_Initial_Year.SelectedItem = FactureDate \ 10000
                        tmp.CBBankID.Visible = False
                        tmp.InputTxt.Visible = True
                        tmp.InputTxt.MaxLength = 200
                        tmp.InputLb.Text = "ID: "
                        tmp = Nothing
                        If theInputBox.ShowDialog = DialogResult.OK Then
                            coNEL = theInputBox.InputTxt.Text
                            Address = Address & "شناسه ملی: " & coNEL & vbCrLf
                        Else
                            coNEL = ""
                        End If

                    End If
                    ' The right part of this band carries the bare value with no label.
                    Print_Text_Obj.Text = coNEL
                    Print_Obj.Text_Right = Print_Text_Obj
                    Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Center
                    Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                    Print_Text_Obj.Rect = False
                    If Dataaccess.GetAcc_Access.ConsumerAccount Then
                        coNEL = If(Not Mrdama1, If(PayMethodVisible, ReceiptAccountInfo.EconomicCode, DetailAccountInfo.EconomicCode), CompanyInfo.Seller.EconomicCode)
                    Else
                        coNEL = If(Not Mrdama1, If(PayMethodVisible, ReceiptAccountInfo.EconomicCode, DetailAccountInfo.EconomicCode), CompanyInfo.Owner.EconomicCode)
                    End If
                    ' The economic-code default is overridden by the last saved line carrying this
                    ' label.
                    For t As Integer = 0 To Add.Length - 1
                        If Add(t).Contains("شماره تشخیص: ") Then
                            coNEL = Add(t).Split(":")(1)
                        End If
                    Next
                    ' Numeric-only prompt limited to 11 characters; OK records the value as a
                    ' labelled line.
                    If sender.Name = Butt_ReceiptInfo.Name AndAlso PayMethodVisible Then
                        Dim tmp As theInputBox = theInputBox
                        tmp.NumberOnly = True
                        tmp.Text = "گارو"
                        tmp.Label23.Visible = False
                        tmp.Label24.Visible = False
                        tmp.LbBankID.Visible = False
                        tmp.Panel_Date.Visible = True
                        tmp.Defualt_Txt = coNEL
                        tmp.CB_Initial_Day.Visible = False
                        tmp.CB_Initial_Month.Visible = False
                        tmp.CB_Initial_Year.Visible = False
                        tmp.CB_Initial_Year.Enabled = False
                        tmp.CB_Initial_Year.SelectedItem = FactureDate \ 10000
                        tmp.CBBankID.Visible = False
                        tmp.InputTxt.Visible = True
                        tmp.InputTxt.MaxLength = 11
                        tmp.InputLb.Text = "گارو: "
                        tmp = Nothing
                        If theInputBox.ShowDialog = DialogResult.OK Then
                            coNEL = theInputBox.InputTxt.Text
                            Address = Address & "شماره تشخیص: " & coNEL & vbCrLf
                        Else
                            coNEL = ""
                        End If

                    End If
                    Print_Text_Obj.Text = "گارو: " & coNEL
                    Print_Obj.Text_Left = Print_Text_Obj
                    Print_Obj.Rect = True
                    Print_Obj.Rect_Top = False
                    printCopy.Top_Print_List.Add(Print_Obj)

                    ' The second party's phone, mobile and email band appears only in the full
                    ' layout, and its values are blank when Mrdama1 puts the company in the first
                    ' block.
                    If AmountAccess Then
                        Print_Obj = New PrintDGVCopy.Print_Full_Text
                        Print_Text_Obj = New PrintDGVCopy.Print_Text
                        Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Right
                        Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                        Print_Text_Obj.Rect = False
                        Print_Text_Obj.Text = "مد: " & If(Not Mrdama1, If(PayMethodVisible, ReceiptAccountInfo.Phone, DetailAccountInfo.Phone), "")
                        Print_Obj.Text_Right = Print_Text_Obj
                        Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Center
                        Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                        Print_Text_Obj.Rect = False
                        Print_Text_Obj.Text = "مدت: " & If(Not Mrdama1, If(PayMethodVisible, ReceiptAccountInfo.Mobile, DetailAccountInfo.Mobile), "")
                        Print_Obj.Text_Center = Print_Text_Obj
                        Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Center
                        Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                        Print_Text_Obj.Rect = False
                        Print_Text_Obj.Text = "لیمت: " & If(Not Mrdama1, If(PayMethodVisible, ReceiptAccountInfo.Email, DetailAccountInfo.Email), "")
                        Print_Obj.Text_Left = Print_Text_Obj
                        Print_Obj.Rect = True
                        Print_Obj.Rect_Top = False
                        printCopy.Top_Print_List.Add(Print_Obj)
                    End If


                    ' Third filled title band opening the address area. It always uses the
                    ' 14-point font, unlike the earlier title bands, which shrink in the compact
                    ' layout.
                    Print_Obj = New PrintDGVCopy.Print_Full_Text
                    Print_Text_Obj = New PrintDGVCopy.Print_Text
                    Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Center
                    Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                    Print_Text_Obj.Col = SelectedBrush
                    Print_Text_Obj.Text = "آدرس"
                    Print_Text_Obj.Font = New Font("B Titre", 14, FontStyle.Bold)
                    Print_Text_Obj.Rect = False

                    Print_Text_Obj.Fill_Rect = True
                    Print_Obj.Text_Center = Print_Text_Obj
                    Print_Obj.Rect = True
                    Print_Obj.Fill_Rect = True


                    printCopy.Top_Print_List.Add(Print_Obj)

                    ' Footer text is printed as one bottom band per non-empty CRLF line: the first
                    ' gets Line_Top, the last Line_H, and every line Line_V. A single line counts
                    ' only as first, so it gets no Line_H. Lines carrying the first-page marker
                    ' are bold, and the marker itself is removed from the printed text.
                    If Not PrintFooterText Is Nothing AndAlso Not PrintFooterText = "" Then
                        Dim Footer() As String = {PrintFooterText}
                        For Line As Integer = 0 To Footer.Length - 1
                            Dim FooterLine() As String = Footer(Line).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                            For f As Integer = 0 To FooterLine.Length - 1
                                Print_Obj = New PrintDGVCopy.Print_Full_Text
                                Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Right
                                Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                                Print_Text_Obj.Rect = False
                                If FooterLine(f).Contains("متن صفحه اول: ") Then
                                    Print_Text_Obj.Font = New Font("B Titre", 10, FontStyle.Bold)
                                Else
                                    Print_Text_Obj.Font = New Font("B Titre", 10, FontStyle.Regular)
                                End If
                                Print_Text_Obj.Text = FooterLine(f).Replace("متن صفحه اول: ", "")
                                Print_Obj.Text_Left = Print_Text_Obj
                                If f = 0 Then
                                    Print_Obj.Line_Top = True
                                ElseIf f = FooterLine.Length - 1 Then
                                    Print_Obj.Line_H = True
                                End If
                                Print_Obj.Line_V = True
                                printCopy.Bottom_Print_List.Add(Print_Obj)
                            Next
                        Next
                        ' Because it is cleared here, the PrintFooter assigned later receives an
                        ' empty string whenever these footer bands were built.
                        PrintFooterText = ""
                    End If


                    ' The last bottom band pairs a remarks text on the left with a fixed text on
                    ' the right; what the left side says depends on the type and the button.
                    Print_Obj = New PrintDGVCopy.Print_Full_Text
                    Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Right
                    Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                    Print_Text_Obj.Rect = True
                    If AmountAccess Then
                        Print_Text_Obj.Font = New Font("B Titre", 14, FontStyle.Regular)
                    Else
                        Print_Text_Obj.Font = New Font("B Titre", 10, FontStyle.Regular)
                    End If

                    Dim COID As String = Nothing
                    ' Signatures are offered only in the full layout when printing. The picker
                    ' table copies Name and Signeture from SignatureTable, without images.
                    If AmountAccess AndAlso Not sender.Name = Butt_ReceiptInfo.Name Then

                        ' Name is typed Integer here, so a SignatureTable Name that cannot convert
                        ' to an integer throws while the picker rows are copied.
                        Dim dtIma As New DataTable()
                        dtIma.Columns.Add("Name", GetType(Integer))
                        dtIma.Columns.Add("Signeture")
                        dtIma.Columns.Add("Ima")

                        For t As Integer = 0 To SignatureTable.Rows.Count - 1
                            Dim drnew As DataRow = dtIma.NewRow
                            drnew("Signeture") = SignatureTable.Rows(t)("Signeture")
                            drnew("Name") = SignatureTable.Rows(t)("Name")
                            dtIma.Rows.Add(drnew)
                        Next

                        ' The picker is closed before being rebound and shown, so ShowDialog never
                        ' meets an already open form.
                        SignatureSelect_Form.Close()
                        SignatureSelect_Form.DGV.DataSource = dtIma
                        If SignatureSelect_Form.ShowDialog = DialogResult.OK Then
                            ' The chosen ID is matched against the Signeture column. Its value
                            ' becomes COID, reused as the default text of the type 14 prompt
                            ' below.
                            COID = CStr(SignatureTable.Select("Signeture=" & SignatureSelect_Form.ID)(0)("Signeture"))
                            Dim bytes() As Byte = SignatureTable.Select("Signeture=" & SignatureSelect_Form.ID)(0)("Ima")
                            ' The image bytes are copied into a new Bitmap so the stream and the
                            ' source image can be disposed right away. An image loaded by
                            ' Image.FromStream needs its stream kept open, a copy does not.
                            Dim ms As New MemoryStream(bytes)
                            Dim img As Image = Image.FromStream(ms)
                            Dim bmp = New Bitmap(img, img.Size)
                            img.Dispose()
                            ms.Dispose()
                            printCopy.Sign_ima = bmp
                        End If
                    End If


                    ' Type 14 printing asks for one more value, defaulting to COID or, without a
                    ' chosen signature, to Master_Facture.CON_ID. OK puts the value in the remarks
                    ' text; Cancel prints the bare remarks label.
                    If sender.Name = Butt_Print.Name AndAlso FactoreTypeID = 14 Then

                        theInputBox.Close()

                        Dim tmp As theInputBox = theInputBox
                        tmp.Text = "تادیه"
                        tmp.Label23.Visible = False
                        tmp.Label24.Visible = False
                        tmp.LbBankID.Visible = False
                        tmp.Panel_Date.Visible = True
                        tmp.CB_Initial_Day.Visible = False
                        tmp.CB_Initial_Month.Visible = False
                        tmp.CB_Initial_Year.Visible = False
                        tmp.CB_Initial_Year.Enabled = False
                        tmp.CB_Initial_Year.SelectedItem = FactureDate \ 10000
                        tmp.CBBankID.Visible = False
                        tmp.InputTxt.Visible = True

                        tmp.Defualt_Txt = If(Not COID Is Nothing AndAlso Not COID = "", COID, Dataaccess.Master_Facture.CON_ID)
                        tmp.InputLb.Text = "امر پرداخت: "
                        tmp = Nothing
                        If theInputBox.ShowDialog = DialogResult.OK Then
                            Print_Text_Obj.Text = "ملاحظات: " & theInputBox.InputTxt.Text & vbNewLine
                        Else
                            Print_Text_Obj.Text = "ملاحظات: "
                        End If
                    ElseIf sender.Name = Butt_ReceiptInfo.Name AndAlso (FactoreTypeID = 2 Or FactoreTypeID = 7 Or FactoreTypeID = 12 Or FactoreTypeID = 14 Or FactoreTypeID = 15) Then
                        coNEL = "کتاب فروش شماره: "
                        ' Unlike the other scans, this one stops at the first match. Without a
                        ' match the default stays the label text itself.
                        For t As Integer = 0 To Add.Length - 1
                            If Add(t).Replace("رهنمای زیر", "راهنمای زیر").Contains("کتاب فروش شماره: ") Then
                                coNEL = Add(t).Split(":")(1)
                                Exit For
                            End If
                        Next

                        Dim tmp As theInputBox = theInputBox
                        tmp.NumberOnly = False
                        tmp.Text = "کتاب فروش شماره: "
                        tmp.Label23.Visible = False
                        tmp.Label24.Visible = False
                        tmp.LbBankID.Visible = False
                        tmp.Panel_Date.Visible = True
                        tmp.Defualt_Txt = coNEL
                        tmp.CB_Initial_Day.Visible = False
                        tmp.CB_Initial_Month.Visible = False
                        tmp.CB_Initial_Year.Visible = False
                        tmp.CB_Initial_Year.Enabled = False
                        tmp.CB_Initial_Year.SelectedItem = FactureDate \ 10000
                        tmp.CBBankID.Visible = False
                        tmp.InputTxt.MaxLength = 20
                        tmp.InputTxt.Visible = True
                        tmp.InputLb.Text = "کتاب فروش شماره: "
                        tmp = Nothing
                        ' Cancel keeps no value and adds no line; coNEL is reset before the next
                        ' field either way.
                        If theInputBox.ShowDialog = DialogResult.OK Then
                            coNEL = theInputBox.InputTxt.Text
                            Address = Address & "کتاب فروش شماره: " & coNEL & vbCrLf
                        End If
                        coNEL = ""


                        For t As Integer = 0 To Add.Length - 1
                            If Add(t).Replace("رهنمای زیر", "راهنمای زیر").Contains("شماره دفتر/جلد: ") Then
                                coNEL = Add(t).Split(":")(1)
                            End If
                        Next

                        tmp = theInputBox
                        tmp.NumberOnly = False
                        tmp.Text = "شماره دفتر/جلد: "
                        tmp.Label23.Visible = False
                        tmp.Label24.Visible = False
                        tmp.LbBankID.Visible = False
                        tmp.Panel_Date.Visible = True
                        tmp.Defualt_Txt = coNEL
                        tmp.CB_Initial_Day.Visible = False
                        tmp.CB_Initial_Month.Visible = False
                        tmp.CB_Initial_Year.Visible = False
                        tmp.CB_Initial_Year.Enabled = False
                        tmp.CB_Initial_Year.SelectedItem = FactureDate \ 10000
                        tmp.CBBankID.Visible = False
                        tmp.InputTxt.MaxLength = 200
                        tmp.InputTxt.Visible = True
                        tmp.InputLb.Text = "شماره دفتر/جلد: "
                        tmp = Nothing
                        If theInputBox.ShowDialog = DialogResult.OK Then
                            coNEL = theInputBox.InputTxt.Text
                            Address = Address & "شماره دفتر/جلد: " & coNEL & vbCrLf
                        End If
                        coNEL = ""


                        For t As Integer = 0 To Add.Length - 1
                            If Add(t).Replace("رهنمای زیر", "راهنمای زیر").Contains("شماره برگه شمار: ") Then
                                coNEL = Add(t).Split(":")(1)
                            End If
                        Next

                        tmp = theInputBox
                        tmp.NumberOnly = False
                        tmp.Text = "شماره برگه شمار: "
                        tmp.Label23.Visible = False
                        tmp.Label24.Visible = False
                        tmp.LbBankID.Visible = False
                        tmp.Panel_Date.Visible = True
                        tmp.Defualt_Txt = coNEL
                        tmp.CB_Initial_Day.Visible = False
                        tmp.CB_Initial_Month.Visible = False
                        tmp.CB_Initial_Year.Visible = False
                        tmp.CB_Initial_Year.Enabled = False
                        tmp.CB_Initial_Year.SelectedItem = FactureDate \ 10000
                        tmp.CBBankID.Visible = False
                        tmp.InputTxt.MaxLength = 20
                        tmp.InputTxt.Visible = True
                        tmp.InputLb.Text = "شماره برگه شماره: "
                        tmp = Nothing
                        If theInputBox.ShowDialog = DialogResult.OK Then
                            coNEL = theInputBox.InputTxt.Text
                            Address = Address & "شماره برگه شمار: " & coNEL & vbCrLf
                        Else
                            coNEL = ""
                        End If

                        ' Only the last of the three values reaches the remarks text, and a blank
                        ' value is replaced by the fixed fallback.
                        Print_Text_Obj.Text = "ملاحظات: " & If(coNEL = "", "عیر موجود", coNEL) & vbNewLine
                        ' Txt_Address receives the rebuilt labelled lines, which become Add on the
                        ' next click. The method then returns before anything is printed.
                        If PayMethodVisible Then Txt_Address.Text = Address
                        Exit Sub
                    Else
                        ' For other cases, the full layout prints an empty remarks label. The
                        ' compact layout prints the value of the last saved line with the sheet
                        ' label, or the fixed fallback when none exists.
                        If AmountAccess Then
                            Print_Text_Obj.Text = "ملاحظات: "
                        Else
                            coNEL = ""
                            For t As Integer = 0 To Add.Length - 1
                                If Add(t).Contains("شماره برگه شمار: ") Then
                                    coNEL = Add(t).Split(":")(1)
                                End If
                            Next
                            Print_Text_Obj.Text = "شماره برگه شمار: " & If(coNEL = "", "عیر موجود", coNEL) & vbNewLine
                        End If
                    End If
                    Print_Obj.Text_Left = Print_Text_Obj
                    Print_Text_Obj.Alignment = PrintDGVCopy.Alignment.Right
                    Print_Text_Obj.Direction = PrintDGVCopy.RTLDirection.RTL
                    Print_Text_Obj.Rect = True
                    ' The right side holds fixed text in the full layout, or a fixed text followed
                    ' by the owner's name in the compact one.
                    If AmountAccess Then
                        Print_Text_Obj.Text = "احترقات فسرده"
                    Else
                        Print_Text_Obj.Text = "اشتار استلام اکسپورتی مواد خام" & CompanyInfo.Owner.Name & vbNewLine
                    End If
                    If AmountAccess Then
                        Print_Text_Obj.Font = New Font("B Titre", 14, FontStyle.Regular)
                    Else
                        Print_Text_Obj.Font = New Font("B Titre", 10, FontStyle.Regular)
                    End If
                    Print_Obj.Text_Right = Print_Text_Obj
                    printCopy.Bottom_Print_List.Add(Print_Obj)

                    ' The title strings are handed over only now, after every prompt has had its
                    ' chance to change them.
                    printCopy.PrintTextCenter = PrintTextCenter
                    printCopy.PrintTextRight = PrintTextRight
                    printCopy.PrintTextLeft = PrintTextLeft
                    printCopy.PrintTextLeft_Copy = PrintTextLeft_Copy
                    printCopy.PrintFooter = PrintFooterText


                    ' The copy grid takes its styles from DGV_SelectedStuffs but gets its own
                    ' columns and data, so printing never touches the on-screen rows. Placing it
                    ' on a form gives it the binding context a DataSource needs to produce rows.
                    Dim DGV As New DataGridView
                    DGV.RowsDefaultCellStyle = DGV_SelectedStuffs.RowsDefaultCellStyle
                    DGV.ColumnHeadersDefaultCellStyle = DGV_SelectedStuffs.ColumnHeadersDefaultCellStyle
                    DGV.RowTemplate = DGV_SelectedStuffs.RowTemplate
                    DGV.DefaultCellStyle = DGV_SelectedStuffs.DefaultCellStyle
                    DGV.AlternatingRowsDefaultCellStyle = DGV_SelectedStuffs.AlternatingRowsDefaultCellStyle
                    DGV.RowHeadersVisible = False
                    Dim DGV_Form As Form
                    DGV_Form = New Form
                    DGV_Form.Controls.Add(DGV)


                    ' dt is the on-screen grid's table and may be Nothing, in which case no item
                    ' rows are printed. dt_print gets only the printable columns.
                    Dim dt As DataTable = DGV_SelectedStuffs.DataSource
                    Dim dt_print As New DataTable
                    Dim dr_SumRow As DataRow = dt_print.NewRow

                    Dim HasDis As Boolean = False
                    Dim HasTax As Boolean = False
                    Dim HasCC As Boolean = False

                    If Not dt Is Nothing Then
                        For Each dr As DataRow In dt.Rows
                            ' A single pass over dt sets three flags for whether any row has a
                            ' positive discount percent, tax or consumer code. Each check skips
                            ' DBNull and non-numeric cells before comparing with 0, so a blank
                            ' cell never sets a flag.
                            If Not dr(DiscountPerCol.DataPropertyName) Is DBNull.Value AndAlso IsNumeric(dr(DiscountPerCol.DataPropertyName)) AndAlso dr(DiscountPerCol.DataPropertyName) > 0 Then
                                HasDis = True
                            End If
                            If Not dr(TaxCol.DataPropertyName) Is DBNull.Value AndAlso IsNumeric(dr(TaxCol.DataPropertyName)) AndAlso dr(TaxCol.DataPropertyName) > 0 Then
                                HasTax = True
                            End If
                            If Not dr(Col_ConsumerCode.DataPropertyName) Is DBNull.Value AndAlso IsNumeric(dr(Col_ConsumerCode.DataPropertyName)) AndAlso dr(Col_ConsumerCode.DataPropertyName) > 0 Then
                                HasCC = True
                            End If
                        Next
                    End If

                    ' The on-screen visibility of twelve columns is saved in slots 1 to 12 and
                    ' restored just before printing, because the print layout is set up by
                    ' changing those same columns on DGV_SelectedStuffs.
                    Dim PrintHideColumnsVisibility(14) As Boolean
                    PrintHideColumnsVisibility(1) = DGV_SelectedStuffs.Columns(TotalPriceCol.Name).Visible
                    PrintHideColumnsVisibility(2) = DGV_SelectedStuffs.Columns(TotalPriceAfterDiscountCol.Name).Visible
                    PrintHideColumnsVisibility(3) = DGV_SelectedStuffs.Columns(DiscountValueCol.Name).Visible
                    PrintHideColumnsVisibility(4) = DGV_SelectedStuffs.Columns(TaxValueCol.Name).Visible
                    PrintHideColumnsVisibility(5) = DGV_SelectedStuffs.Columns(TaxCol.Name).Visible
                    PrintHideColumnsVisibility(6) = DGV_SelectedStuffs.Columns(DiscountPerCol.Name).Visible
                    PrintHideColumnsVisibility(7) = DGV_SelectedStuffs.Columns(Col_HideUnitCost.Name).Visible
                    PrintHideColumnsVisibility(8) = DGV_SelectedStuffs.Columns(Col_Porsant.Name).Visible
                    PrintHideColumnsVisibility(9) = DGV_SelectedStuffs.Columns(TDiscountValueCol.Name).Visible
                    PrintHideColumnsVisibility(10) = DGV_SelectedStuffs.Columns(TotalPriceBeforeCol.Name).Visible
                    PrintHideColumnsVisibility(11) = DGV_SelectedStuffs.Columns(Col_ConsumerCode.Name).Visible
                    PrintHideColumnsVisibility(12) = DGV_SelectedStuffs.Columns(PriceCol.Name).Visible

                    Try
                    ' Commission is always hidden and the total always shown; the before-total
                    ' shows when any discount or tax exists. Type 14 then hides tax and discount
                    ' columns. The full layout hides the value columns and keeps tax and discount
                    ' percent only when they have data. The compact layout hides every price
                    ' column.
                    DGV_SelectedStuffs.Columns(Col_Porsant.Name).Visible = False

                    DGV_SelectedStuffs.Columns(TotalPriceCol.Name).Visible = True
                    DGV_SelectedStuffs.Columns(TotalPriceBeforeCol.Name).Visible = HasDis Or HasTax
                    DGV_SelectedStuffs.Columns(DiscountValueCol.Name).Visible = HasDis
                    DGV_SelectedStuffs.Columns(TDiscountValueCol.Name).Visible = HasDis
                    DGV_SelectedStuffs.Columns(TaxValueCol.Name).Visible = HasTax
                    DGV_SelectedStuffs.Columns(Col_ConsumerCode.Name).Visible = HasCC
                    If FactoreTypeID = 14 Then
                        DGV_SelectedStuffs.Columns(TaxCol.Name).Visible = False
                        DGV_SelectedStuffs.Columns(DiscountPerCol.Name).Visible = False
                        DGV_SelectedStuffs.Columns(DiscountValueCol.Name).Visible = False
                    ElseIf AmountAccess Then
                        DGV_SelectedStuffs.Columns(TotalPriceAfterDiscountCol.Name).Visible = False
                        DGV_SelectedStuffs.Columns(DiscountValueCol.Name).Visible = False
                        DGV_SelectedStuffs.Columns(TDiscountValueCol.Name).Visible = False
                        DGV_SelectedStuffs.Columns(TaxValueCol.Name).Visible = False
                        DGV_SelectedStuffs.Columns(TaxCol.Name).Visible = HasTax
                        DGV_SelectedStuffs.Columns(DiscountPerCol.Name).Visible = HasDis
                    Else
                        DGV_SelectedStuffs.Columns(TotalPriceAfterDiscountCol.Name).Visible = False
                        DGV_SelectedStuffs.Columns(DiscountValueCol.Name).Visible = False
                        DGV_SelectedStuffs.Columns(TDiscountValueCol.Name).Visible = False
                        DGV_SelectedStuffs.Columns(TaxValueCol.Name).Visible = False
                        DGV_SelectedStuffs.Columns(TaxCol.Name).Visible = False
                        DGV_SelectedStuffs.Columns(PriceCol.Name).Visible = False
                        DGV_SelectedStuffs.Columns(DiscountPerCol.Name).Visible = False
                        DGV_SelectedStuffs.Columns(TotalPriceCol.Name).Visible = False
                        DGV_SelectedStuffs.Columns(TotalPriceAfterDiscountCol.Name).Visible = False
                        DGV_SelectedStuffs.Columns(TotalPriceBeforeCol.Name).Visible = False
                    End If
                    ' Each column still visible is copied to the print grid and dt_print in
                    ' on-screen order. Hidden columns, the delete and description columns, FID and
                    ' the hidden unit cost fall into the empty Then branch and are skipped. Expiry
                    ' date and store are skipped as well.
                    For Each col As DataGridViewColumn In DGV_SelectedStuffs.Columns
                        If Not col.Visible Or col.DataPropertyName = DelCol.DataPropertyName Or col.DataPropertyName = DesCol.DataPropertyName Or col.DataPropertyName = "FID" Or col.DataPropertyName = Col_HideUnitCost.DataPropertyName Then
                        ElseIf col.Name = ExpDateCol.Name Or col.Name = StoreIDCol.Name Then
                            Continue For
                        Else
                            ' Money columns get spacing, PrintTextRight_Label and a closing
                            ' bracket appended to their header text.
                            If col.Name = TotalPriceCol.Name Or col.Name = TotalPriceAfterDiscountCol.Name Or col.Name = PriceCol.Name _
                        Or col.Name = DiscountValueCol.Name Or col.Name = TDiscountValueCol.Name Or col.Name = TaxValueCol.Name Or col.Name = TotalPriceBeforeCol.Name Then

                                Dim idx = DGV.Columns.Add(col.Name, col.HeaderText & "       " & PrintTextRight_Label & ")")
                            Else
                                Dim idx = DGV.Columns.Add(col.Name, col.HeaderText)
                            End If
                            ' Widths are copied from the on-screen columns, so the printed widths
                            ' follow the user's current layout.
                            DGV.Columns(col.Name).Width = DGV_SelectedStuffs.Columns(col.Name).Width
                            DGV.Columns(col.Name).DataPropertyName = col.DataPropertyName

                            DGV.Columns(col.Name).DefaultCellStyle = col.DefaultCellStyle
                            If Not col.DataPropertyName = "Des" Then
                                DGV.Columns(col.Name).DefaultCellStyle = col.DefaultCellStyle

                            End If

                            ' Key and name columns become untyped columns in dt_print, which
                            ' default to String, because the copy loop writes looked-up names into
                            ' them. Other columns keep the on-screen value type.
                            If Not (col.DataPropertyName = RowIDCol.DataPropertyName Or col.DataPropertyName = StuffIDCol.DataPropertyName _
                            Or col.DataPropertyName = StoreIDCol.DataPropertyName Or col.DataPropertyName = UnitIDCol.DataPropertyName Or col.DataPropertyName = Col_ConsumerCode.DataPropertyName _
                                Or col.DataPropertyName = UnitGroupIDCol.DataPropertyName Or col.DataPropertyName = Col_HideUnitCost.DataPropertyName Or col.DataPropertyName = "Name") Then
                                DGV.Columns(col.Name).ValueType = col.ValueType
                                dt_print.Columns.Add(col.DataPropertyName, col.ValueType)
                            Else
                                dt_print.Columns.Add(col.DataPropertyName)
                            End If

                        End If

                    Next

                    ' The lookup tables behind the combo columns get primary keys so Rows.Find can
                    ' turn stored IDs into names. The stuff, store and unit sources must be
                    ' DataTables, while the consumer source may be Nothing.
                    Dim StuffDT As DataTable = StuffIDCol.DataSource
                    Dim StoreDT As DataTable = StoreIDCol.DataSource
                    Dim UnitDT As DataTable = UnitIDCol.DataSource
                    Dim ConsumerDT As DataTable = Col_ConsumerCode.DataSource

                    StuffDT.PrimaryKey = {StuffDT.Columns(StuffIDCol.DataPropertyName)}
                    StoreDT.PrimaryKey = {StoreDT.Columns(StoreIDCol.DataPropertyName)}
                    UnitDT.PrimaryKey = {UnitDT.Columns(UnitIDCol.DataPropertyName)}
                    If Not ConsumerDT Is Nothing Then ConsumerDT.PrimaryKey = {ConsumerDT.Columns(Col_ConsumerCode.DataPropertyName)}

                    Dim rowIndex As Integer = 0
                    Dim FeeCol As Long = 0
                    If Not dt Is Nothing Then
                        For Each dr As DataRow In dt.Rows
                            ' In the compact layout, rows whose store is DBNull or 0 are left off
                            ' the printout.
                            If Not AmountAccess AndAlso dr.Table.Columns.Contains(StoreIDCol.DataPropertyName) AndAlso (dr(StoreIDCol.DataPropertyName) Is DBNull.Value OrElse dr(StoreIDCol.DataPropertyName) = 0) Then
                                Continue For
                            End If
                            Dim r = dt_print.NewRow
                            ' Each dt_print column is filled from the matching source row: IDs
                            ' become names through Find, the row-number column gets a running
                            ' count, and any other value is copied as is.
                            For Each col As DataColumn In r.Table.Columns
                                If col.ColumnName = StuffIDCol.DataPropertyName Then
                                    ' The item text is the stuff name, left blank when its column
                                    ' is 5 pixels wide or less. When the description column is
                                    ' wider than 5, the consumer name follows after a colon and
                                    ' the description on a new line. Bespoken IDs are split on a
                                    ' backtick, e.g. "3`7", and each one found adds its name on
                                    ' its own line; IDs not in Bespoken are skipped.
                                    r(col.ColumnName) = If(DGV_SelectedStuffs.Columns(StuffIDCol.Name).Width > 5, StuffDT.Rows.Find(dr(col.ColumnName))("Name"), "") & If(DGV_SelectedStuffs.Columns(DesCol.Name).Width > 5 AndAlso Not dr(Col_ConsumerCode.DataPropertyName) Is DBNull.Value, " : " & ConsumerDT.Rows.Find(dr(Col_ConsumerCode.DataPropertyName))("Name"), "") & If(DGV_SelectedStuffs.Columns(DesCol.Name).Width > 5 AndAlso Not dr("Des") Is DBNull.Value, vbCrLf & dr("Des"), "")
                                    If Not dr(BespokenIDsCol.DataPropertyName) Is DBNull.Value Then
                                        r(col.ColumnName) &= vbCrLf
                                        Dim ids = dr(BespokenIDsCol.DataPropertyName).ToString.Split("`")
                                        For l = 0 To ids.Length - 1
                                            Dim idxB = Bespoken.ToList.FindIndex(Function(p) p.ID = ids(l))
                                            If idxB > -1 Then
                                                If l = 0 Then r(col.ColumnName) &= vbNewLine
                                                r(col.ColumnName) &= vbCrLf
                                                r(col.ColumnName) &= " : " & Bespoken(idxB).Name
                                            End If
                                        Next
                                    End If
                                ElseIf col.ColumnName = "Name" Then
                                    r(col.ColumnName) = dr("Name") & If(DGV_SelectedStuffs.Columns(DesCol.Name).Width > 5 AndAlso Not dr(Col_ConsumerCode.DataPropertyName) Is DBNull.Value, " : " & ConsumerDT.Rows.Find(dr(Col_ConsumerCode.DataPropertyName))("Name"), "") & If(DGV_SelectedStuffs.Columns(DesCol.Name).Width > 5 AndAlso Not dr("Des") Is DBNull.Value, vbCrLf & dr("Des"), "")
                                    If Not dr(BespokenIDsCol.DataPropertyName) Is DBNull.Value Then
                                        r(col.ColumnName) &= vbCrLf
                                        Dim ids = dr(BespokenIDsCol.DataPropertyName).ToString.Split("`")
                                        For l = 0 To ids.Length - 1
                                            Dim idxB = Bespoken.ToList.FindIndex(Function(p) p.ID = ids(l))
                                            If idxB > -1 Then
                                                If l = 0 Then r(col.ColumnName) &= vbNewLine
                                                r(col.ColumnName) &= vbCrLf
                                                r(col.ColumnName) &= " : " & Bespoken(idxB).Name
                                            End If
                                        Next
                                    End If
                                ElseIf col.ColumnName = StoreIDCol.DataPropertyName Then
                                    ' Store, unit and consumer IDs become names through Find, and
                                    ' DBNull becomes an empty string. An ID missing from its
                                    ' lookup table throws into the outer Catch after the Finally
                                    ' restores the columns.
                                    r(col.ColumnName) = If(dr(col.ColumnName) Is DBNull.Value, "", StoreDT.Rows.Find(dr(col.ColumnName))("Name"))
                                ElseIf col.ColumnName = UnitIDCol.DataPropertyName Then
                                    r(col.ColumnName) = If(dr(col.ColumnName) Is DBNull.Value, "", UnitDT.Rows.Find(dr(col.ColumnName))("Name"))
                                ElseIf col.ColumnName = Col_ConsumerCode.DataPropertyName Then
                                    r(col.ColumnName) = If(dr(col.ColumnName) Is DBNull.Value, "", ConsumerDT.Rows.Find(dr(col.ColumnName))("Name"))
                                ElseIf col.ColumnName = RowIDCol.DataPropertyName Then
                                    ' rowIndex counts only rows already added, so numbering stays
                                    ' continuous when rows are skipped. If the second source row
                                    ' is dropped, the third prints as 2.
                                    r(col.ColumnName) = rowIndex + 1
                                ElseIf col.ColumnName = Col_HideUnitCost.DataPropertyName Then
                                    ' The hidden unit cost is never copied, so it stays empty.
                                    Continue For
                                Else
                                    ' A value that cannot be copied leaves the cell empty instead
                                    ' of stopping the print.
                                    Try
                                        r(col.ColumnName) = dr(col.ColumnName)
                                    Catch ex As Exception
                                    End Try
                                End If
                            Next

                            ' A row is kept only when dt_print has no price column or its price is
                            ' above 0.
                            If Not r.Table.Columns.Contains(PriceCol.DataPropertyName) OrElse (Not r(PriceCol.DataPropertyName) Is DBNull.Value AndAlso r(PriceCol.DataPropertyName) > 0) Then
                                ' A row whose TBarcode is 0 asks the user. No keeps it; Yes drops
                                ' it and adds its FeeCol2 amount to FeeCol, so two dropped rows of
                                ' 50 and 30 make FeeCol 80.
                                If Not dr(TBarcodeCol.DataPropertyName) Is DBNull.Value AndAlso dr(TBarcodeCol.DataPropertyName) = 0 Then
                                    If Not MsgBox("ID جنس پیدا نشد: " & StuffDT.Rows.Find(dr(StuffIDCol.DataPropertyName))("Name") & " " & vbCrLf & "آیا میخواهید سطر حذف شود؟", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا") = MsgBoxResult.Yes Then
                                        dt_print.Rows.Add(r)
                                        rowIndex += 1
                                    Else
                                        If r.Table.Columns.Contains(FeeCol2.DataPropertyName) Then
                                            FeeCol += r(FeeCol2.DataPropertyName)
                                        End If
                                    End If
                                Else
                                    dt_print.Rows.Add(r)
                                    rowIndex += 1
                                End If
                            End If

                        Next
                    End If
                    ' TitleRowCount counts the summary rows appended below. It stays 0 in the
                    ' compact layout, which adds none.
                    printCopy.TitleRowCount = 0
                    If AmountAccess Then
                        ' Summary rows exist only in the full layout. Each amount is read from its
                        ' text box with the trailing unit text removed and converted with CDbl, so
                        ' text that is not a number throws into the outer Catch. Each label goes
                        ' into the stuff column and Name if present, and the amount into the price
                        ' column when dt_print has one.
                        If CDbl(DiscountTxt.Text.Replace(" افغانی", "")) > 0 Or CDbl(TaxTxt.Text.Replace(" افغانی", "")) > 0 Then
                            dr_SumRow = dt_print.NewRow
                            If CDbl(PriceTxt.Text.Replace(" افغانی", "")) > 0 Then
                                Dim drnew As DataRow = dt_print.NewRow
                                drnew(StuffIDCol.DataPropertyName) = "جمع کل فرعی"
                                If drnew.Table.Columns.Contains("Name") Then drnew("Name") = "جمع کل فرعی"
                                ' The subtotal subtracts FeeCol, the fees of rows the user
                                ' dropped; a price of 1000 with FeeCol 80 prints 920.
                                If drnew.Table.Columns.Contains(PriceCol.DataPropertyName) Then drnew(PriceCol.DataPropertyName) = CDbl(PriceTxt.Text.Replace(" افغانی", "")) - FeeCol
                                dt_print.Rows.Add(drnew)
                                printCopy.TitleRowCount += 1
                            End If
                        End If
                        ' The discount total also subtracts FeeCol, e.g. 200 with FeeCol 80 prints
                        ' 120.
                        If CDbl(DiscountTxt.Text.Replace(" افغانی", "")) > 0 Then
                            Dim drnew As DataRow = dt_print.NewRow
                            drnew(StuffIDCol.DataPropertyName) = "جمع تخفیفات"
                            If drnew.Table.Columns.Contains("Name") Then drnew("Name") = "جمع تخفیفات"
                            If drnew.Table.Columns.Contains(PriceCol.DataPropertyName) Then drnew(PriceCol.DataPropertyName) = CDbl(DiscountTxt.Text.Replace(" افغانی", "")) - FeeCol
                            dt_print.Rows.Add(drnew)
                            printCopy.TitleRowCount += 1
                        End If
                        dr_SumRow = dt_print.NewRow
                        If CDbl(TaxTxt.Text.Replace(" افغانی", "")) > 0 Then
                            Dim drnew As DataRow = dt_print.NewRow
                            drnew(StuffIDCol.DataPropertyName) = "جمع مالیات"
                            If drnew.Table.Columns.Contains("Name") Then drnew("Name") = "جمع مالیات"
                            If drnew.Table.Columns.Contains(PriceCol.DataPropertyName) Then drnew(PriceCol.DataPropertyName) = TaxTxt.Text.Replace(" افغانی", "")
                            dt_print.Rows.Add(drnew)
                            printCopy.TitleRowCount += 1
                        End If
                        dr_SumRow = dt_print.NewRow
                        ' The payable-total row appears only when a total discount, total tax or
                        ' courier amount is positive and the total price itself is positive.
                        If CDbl(TDiscountTxt.Text.Replace(" افغانی", "")) > 0 Or CDbl(TTaxTxt.Text.Replace(" افغانی", "")) > 0 Or CDbl(CourierTxt.Text.Replace(" افغانی", "")) > 0 Then
                            dr_SumRow = dt_print.NewRow
                            If CDbl(TPriceTxt.Text.Replace(" افغانی", "")) > 0 Then
                                Dim drnew As DataRow = dt_print.NewRow
                                drnew(StuffIDCol.DataPropertyName) = "مجموع قابل پرداخت"
                                If drnew.Table.Columns.Contains("Name") Then drnew("Name") = "مجموع قابل پرداخت"
                                If drnew.Table.Columns.Contains(PriceCol.DataPropertyName) Then drnew(PriceCol.DataPropertyName) = TPriceTxt.Text.Replace(" افغانی", "")
                                dt_print.Rows.Add(drnew)
                                printCopy.TitleRowCount += 1
                            End If
                        End If
                        dr_SumRow = dt_print.NewRow
                        ' The grand discount total also has FeeCol subtracted, like the discount
                        ' row above.
                        If CDbl(TDiscountTxt.Text.Replace(" افغانی", "")) > 0 Then
                            Dim drnew As DataRow = dt_print.NewRow
                            drnew(StuffIDCol.DataPropertyName) = "مجموع تخفیفات"
                            If drnew.Table.Columns.Contains("Name") Then drnew("Name") = "مجموع تخفیفات"
                            If drnew.Table.Columns.Contains(PriceCol.DataPropertyName) Then drnew(PriceCol.DataPropertyName) = CDbl(TDiscountTxt.Text.Replace(" افغانی", "")) - FeeCol
                            dt_print.Rows.Add(drnew)
                            printCopy.TitleRowCount += 1
                        End If
                        dr_SumRow = dt_print.NewRow
                        If CDbl(TTaxTxt.Text.Replace(" افغانی", "")) > 0 Then
                            Dim drnew As DataRow = dt_print.NewRow
                            drnew(StuffIDCol.DataPropertyName) = "مجموع مالیات"
                            If drnew.Table.Columns.Contains("Name") Then drnew("Name") = "مجموع مالیات"
                            If drnew.Table.Columns.Contains(PriceCol.DataPropertyName) Then drnew(PriceCol.DataPropertyName) = TTaxTxt.Text.Replace(" افغانی", "")
                            dt_print.Rows.Add(drnew)
                            printCopy.TitleRowCount += 1
                        End If
                        If CDbl(CourierTxt.Text.Replace(" افغانی", "")) > 0 Then
                            Dim drnew As DataRow = dt_print.NewRow
                            ' Types 2 and 12 label the courier amount with one fixed text, all
                            ' other types with another.
                            If FactoreTypeID = 2 Or FactoreTypeID = 12 Then
                                drnew(StuffIDCol.DataPropertyName) = "فیس استلامی"
                                If drnew.Table.Columns.Contains("Name") Then drnew("Name") = "فیس استلامی"
                            Else
                                drnew(StuffIDCol.DataPropertyName) = "مصارف"
                                If drnew.Table.Columns.Contains("Name") Then drnew("Name") = "مصارف"
                            End If
                            If drnew.Table.Columns.Contains(PriceCol.DataPropertyName) Then drnew(PriceCol.DataPropertyName) = CourierTxt.Text.Replace(" افغانی", "")
                            dt_print.Rows.Add(drnew)
                            printCopy.TitleRowCount += 1
                        End If
                        ' The final net row is always added in the full layout and blanks the code
                        ' column. It needs dt_print to have the stuff and PCodeCol columns, or the
                        ' assignment throws into the outer Catch.
                        dr_SumRow = dt_print.NewRow
                        dr_SumRow(StuffIDCol.DataPropertyName) = "صافی قابل پرداخت"
                        If dr_SumRow.Table.Columns.Contains("Name") Then dr_SumRow("Name") = "صافی قابل پرداخت"
                        dr_SumRow(PCodeCol.DataPropertyName) = ""
                        If dr_SumRow.Table.Columns.Contains(PriceCol.DataPropertyName) Then dr_SumRow(PriceCol.DataPropertyName) = TotalPriceTxt.Text.Replace(" افغانی", "")
                        If dr_SumRow.Table.Columns.Contains("Des") Then dr_SumRow("Des") = " "
                        dt_print.Rows.Add(dr_SumRow)
                        printCopy.TitleRowCount += 1
                    End If
                    ' Binding after all rows exist fills the copy grid in one step, and its
                    ' manually added columns pick up the values through their DataPropertyName.
                    DGV.DataSource = dt_print

                    printCopy.FastPrint = False
                    ' ColumnCount comes from the copy grid, not from the on-screen grid.
                    printCopy.ColumnCount = DGV.Columns.Count


                    ' Pages are always portrait, and the compact layout switches to A5 with a
                    ' 10-point bold title. Type 14 drops the footer and unit column and prints as
                    ' official or non-official from CB_Official. Type 15 is always official, and
                    ' other compact prints are non-official.
                    printCopy._PrintPageSetting = New PageSettings()
                    If Not AmountAccess Then
                        printCopy._PrinterPageSize = "A5"
                        printCopy.NewFontTitle = New Font(printCopy.NewFontTitle.FontFamily, 10, FontStyle.Bold)
                    End If
                    printCopy._PrintPageSetting.Landscape = False
                    If FactoreTypeID = 14 Then
                        printCopy._DrawFooter = False
                        DGV.Columns(UnitIDCol.Name).Visible = False
                        printCopy.Official = CB_Official.Checked
                        printCopy.NonOfficial = Not CB_Official.Checked
                    ElseIf FactoreTypeID = 15 Then
                        printCopy.Official = True
                    ElseIf Not AmountAccess Then
                        printCopy.NonOfficial = True
                    End If
                    printCopy.AllPage = True
                    Finally
                    ' Runs even when building the copy throws, so the on-screen grid never keeps
                    ' the print-time visibility. The exception still reaches the outer Catch
                    ' afterwards.
                    DGV_SelectedStuffs.Columns(TotalPriceCol.Name).Visible = PrintHideColumnsVisibility(1)
                    DGV_SelectedStuffs.Columns(TotalPriceAfterDiscountCol.Name).Visible = PrintHideColumnsVisibility(2)
                    DGV_SelectedStuffs.Columns(DiscountValueCol.Name).Visible = PrintHideColumnsVisibility(3)
                    DGV_SelectedStuffs.Columns(TaxValueCol.Name).Visible = PrintHideColumnsVisibility(4)
                    DGV_SelectedStuffs.Columns(TaxCol.Name).Visible = PrintHideColumnsVisibility(5)
                    DGV_SelectedStuffs.Columns(DiscountPerCol.Name).Visible = PrintHideColumnsVisibility(6)
                    DGV_SelectedStuffs.Columns(Col_HideUnitCost.Name).Visible = PrintHideColumnsVisibility(7)
                    DGV_SelectedStuffs.Columns(Col_Porsant.Name).Visible = PrintHideColumnsVisibility(8)
                    DGV_SelectedStuffs.Columns(TDiscountValueCol.Name).Visible = PrintHideColumnsVisibility(9)
                    DGV_SelectedStuffs.Columns(TotalPriceBeforeCol.Name).Visible = PrintHideColumnsVisibility(10)
                    DGV_SelectedStuffs.Columns(Col_ConsumerCode.Name).Visible = PrintHideColumnsVisibility(11)
                    DGV_SelectedStuffs.Columns(PriceCol.Name).Visible = PrintHideColumnsVisibility(12)
                    End Try

                    ' Printing happens after the restore because it uses only the copy grid and
                    ' dt_print. Disposing the helper form afterwards also disposes the copy grid
                    ' it contains.
                    printCopy.PrintTheDataGridView(DGV, Nothing)
                    DGV_Form.Dispose()
                Else
                    Dim m = MsgBox("جنس یافت نشد", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                End If

                ' Puts AmountAccess back only when it was cleared for this print by the Yes answer
                ' near the start.
                If AmountAccessCleared Then
                    AmountAccess = True
                End If
            End If
        Catch ex As Exception
            ' The same restore on failure, so an exception part-way through does not leave amounts
            ' hidden for later prints. DebugError then receives the exception.
            If AmountAccessCleared Then AmountAccess = True
            DebugError(ex, True)
        End Try


    End Sub

End Class
End Namespace
