' Validates and saves the add/edit form for a goods type, and handles the form's helper buttons.
' The save handler checks the name, category and image, then queries tblGoodType for a duplicate
' name and a shared Latin name. It then packs the chosen stores and settings and calls
' InsertGoodType, with a new ID when GoodTypeIDTxt is empty or the existing ID when editing. The
' other handlers set state kept in form fields (By, KioskIDs, PagesManagement, OffersManagement),
' which the save call reads back. Those fields are edited through modal sub-dialogs and the colour
' picker.
Imports System.Text
Imports LanviRa
Imports OnBarcode.Barcode
Imports System.Drawing.Drawing2D

Namespace RenreNo
Partial Public Class AddGoodType
    Inherits Form

    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        ' Only spaces are stripped before the emptiness check, so a name made only of spaces is
        ' rejected.
        If TopicTxt.Text.Replace(" ", "") = "" Then
            MsgBox("لطفا نام کالا را درج کنید", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.Exclamation, "")
        ElseIf CBCategory.SelectedValue Is Nothing OrElse CBCategory.SelectedValue Is DBNull.Value OrElse (Not TypeOf CBCategory.SelectedValue Is Integer) Then
            Dim result = MsgBox("لطفا گروه را انتخاب نمایید", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.Exclamation, "")
        ElseIf (Tanzimat.LinkedWithTaxCollect AndAlso MidPic.Image Is Nothing) OrElse MidPic.Image Is DBNull.Value Then
            Dim result = MsgBox("لطفا تصویر کالا را انتخاب کنید", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.Exclamation, "")
        Else
            ' The name is compared with all spaces removed and quotes doubled for the SQL literal.
            ' The current record is excluded: when editing ID 7 the filter ends "GoodTypeID<>7",
            ' and a new item uses 0. Non-numeric text in GoodTypeIDTxt makes CInt throw.
            Dim Tbl As DataTable = GetData("SELECT * FROM tblGoodType WHERE Topic = N'" & TopicTxt.Text.Replace(" ", "").Replace("'", "''") & "' AND GoodTypeID<>" & If(GoodTypeIDTxt.Text = "", 0, CInt(GoodTypeIDTxt.Text)).ToString(Globalization.CultureInfo.InvariantCulture), True, True, True, 30, False, True)
            If Tbl Is Nothing And LastErr <> "" Then
                MsgBox(LastErr, WarningStyle, WarningTitle)
            Else
                If Tbl.Rows.Count > 0 Then
                    MsgBox("این کالا از قبل وجود دارد. لطفا نام کالای دیگری را وارد کنید", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.Exclamation, "")
                Else
                    ' Looks for other rows whose Latin name equals that of the row titled with
                    ' this name. Unlike the check above, this name keeps its spaces.
                    Dim ChkTbl2 As DataTable = GetData("SELECT * FROM tblGoodType WHERE EngName = ( SELECT EngName FROM tblGoodType WHERE Topic = N'" & TopicTxt.Text.Replace("'", "''") & "' ) AND GoodTypeID<>" & If(GoodTypeIDTxt.Text = "", 0, CInt(GoodTypeIDTxt.Text)).ToString(Globalization.CultureInfo.InvariantCulture), True, True, True, 30, False, True)
                    If ChkTbl2 Is Nothing And LastErr <> "" Then
                        MsgBox(LastErr, WarningStyle, WarningTitle)
                    Else
                        If ChkTbl2.Rows.Count > 0 Then
                            Dim result = MsgBox("این نام لاتین از قلاب وجود دارد، آیا مایل به تکرار آن هستید؟", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight, "")
                            ' Any answer but Yes abandons the save with nothing written.
                            If result <> MsgBoxResult.Yes Then Exit Sub
                        End If

                        Dim Stores As New List(Of Byte)
                        For c = 0 To CLB_Stores.CheckedItems.Count - 1
                            ' Each checked row's ID goes into a Byte, so an ID outside 0–255
                            ' throws an OverflowException on this narrowing conversion.
                            Stores.Add(CLB_Stores.CheckedItems(c)("ID"))
                        Next

                        ' Each settings item sets bit number "Value" when checked (CheckState 1).
                        ' For example, checked items with values 0 and 3 give 1 + 8 = 9.
                        Dim SettingsBitArray As ULong = 0
                        For c = 0 To CLB_Settings.Items.Count - 1
                            SettingsBitArray += CLB_Settings.GetItemCheckState(c) * 2 ^ CLB_Settings.Items(c)("Value")
                        Next
                        ' Packs the mask into the 8-byte array passed to InsertGoodType as
                        ' Settings.
                        Settings = BitConverter.GetBytes(SettingsBitArray)

                        ' An empty ID box means a new item; otherwise the existing record is saved
                        ' under its ID.
                        If GoodTypeIDTxt.Text = "" Then
                            Dim NewID As Integer = 1
                            ' The next ID is the current maximum plus one. ISNULL turns an empty
                            ' table into 0, so the first item gets 1; if the query fails, NewID
                            ' stays 1.
                            Dim R As DataTable = GetData("SELECT ISNULL(MAX(GoodTypeID),0) FROM tblGoodType", True, True, True, 30, False, True)
                            If R IsNot Nothing AndAlso R.Rows.Count > 0 Then
                                NewID = R.Rows(0)(0) + 1
                            End If
                            ' On insert, NewID fills the ID slot and -1 fills the later ID
                            ' argument. The edit branch swaps these to DBNull.Value and the
                            ' existing ID.
                            If InsertGoodType(TopicTxt.Text, CBLayout.SelectedValue, MidPic.Image, CBActive.Checked, CBActiveNet.Checked, CBActiveKiosk.Checked, LastRFIDReaded, LastImageUpdate, CBCategory.SelectedValue, NewID, By, CBSecondary.Checked, TopicEnTxt.Text, TopicArTxt.Text, CBPrinterID.SelectedValue, CBPrinterIDKiosk.SelectedValue, CBScoopActive.Checked, Stores.ToArray, CBSelectable.Checked, NUDDiscountPer.Value, NUDSpecialDiscountPer.Value, -1, KioskIDs, PagesManagement, OffersManagement, Settings, Txt_Msg.Text, Gif_Bytes) Then
                                R = GetData("", True, True, True, 30, False, True)
                                GoodTypes.DGVGoodType.DataSource = R
                                Dim result = MsgBox("اطلاعات ذخیره شد. آیا مایل به درج یک کالای دیگر هستید؟", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "")
                                ' The shared combo boxes and tables are refreshed so other forms
                                ' see the new item.
                                RefreshGoodTypeCBs(True, True)
                                RefreshGoodTypeTables(True, True)
                                If result = MsgBoxResult.Yes Then
                                    ' Yes reruns AddMNSTr, the same routine run on load, so
                                    ' another item can be entered in this form.
                                    AddMNSTr()
                                Else
                                    Close()
                                End If
                            Else
                                MsgBox(LastErr, WarningStyle, WarningTitle)
                            End If
                        Else
                            If InsertGoodType(TopicTxt.Text, CBLayout.SelectedValue, MidPic.Image, CBActive.Checked, CBActiveNet.Checked, CBActiveKiosk.Checked, LastRFIDReaded, LastImageUpdate, CBCategory.SelectedValue, DBNull.Value, By, CBSecondary.Checked, TopicEnTxt.Text, TopicArTxt.Text, CBPrinterID.SelectedValue, CBPrinterIDKiosk.SelectedValue, CBScoopActive.Checked, Stores.ToArray, CBSelectable.Checked, NUDDiscountPer.Value, NUDSpecialDiscountPer.Value, CInt(GoodTypeIDTxt.Text), KioskIDs, PagesManagement, OffersManagement, Settings, Txt_Msg.Text, Gif_Bytes) Then
                                Dim result = MsgBox("اطلاعات ذخیره شد.", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.MsgBoxRight, "")
                                RefreshGoodTypeCBs(True, True)
                                RefreshGoodTypeTables(True, True)
                                ' Reports success to a caller that opened this form with
                                ' ShowDialog.
                                DialogResult = DialogResult.OK
                                Close()
                            Else
                                Dim result = MsgBox(LastErr, WarningStyle, WarningTitle)
                            End If
                        End If

                    End If
                End If
            End If
        End If

    End Sub

    Private Sub VirtualKeyboardButt_Click(sender As Object, e As EventArgs) Handles VirtualKeyboardButt.Click
        ' Opens the Windows on-screen keyboard for touch input.
        Process.Start("osk")
    End Sub

    Private Sub ColorButt_Click(sender As Button, e As EventArgs) Handles ColorSelectButt.Click
        Dim MyColorDialog As New ColorDialog()
        If MyColorDialog.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' Stores the colour as bytes in A, R, G, B order; opaque red becomes {255, 255, 0, 0}.
        ' Cancel leaves By unchanged.
        By = {MyColorDialog.Color.A, MyColorDialog.Color.R, MyColorDialog.Color.G, MyColorDialog.Color.B}
        sender.BackColor = MyColorDialog.Color
    End Sub

    ''' <summary>
    ''' One handler serves three buttons and picks the branch by comparing the sender's Name.
    ''' </summary>
    Private Sub ButtAttachments_Click(sender As Button, e As EventArgs) Handles ButtSelectKiosk.Click, ButtPagesManagement.Click, ButtOfferManagement.Click
        If sender.Name = ButtSelectKiosk.Name Then
            ' Closing the default instance first avoids ShowDialog failing if that form is already
            ' visible; the values are then set before it opens.
            AddGoodType_SelectKiosk.Close()
            AddGoodType_SelectKiosk.KioskIDs = KioskIDs
            ' The vending ID, discount and price columns are hidden, so the grid is used here only
            ' to choose kiosks.
            AddGoodType_SelectKiosk.DGVKiosk.Columns(AddGoodType_SelectKiosk.VendingIDCol.Name).Visible = False
            AddGoodType_SelectKiosk.DGVKiosk.Columns(AddGoodType_SelectKiosk.DiscountPerCol.Name).Visible = False
            AddGoodType_SelectKiosk.DGVKiosk.Columns(AddGoodType_SelectKiosk.PriceCol.Name).Visible = False
            If AddGoodType_SelectKiosk.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' Results are copied back only on OK, so Cancel keeps the earlier selection.
                KioskIDs = AddGoodType_SelectKiosk.KioskIDs
            End If
        ElseIf sender.Name = ButtPagesManagement.Name Then
            AddGoodType_Pages.Close()
            ' The pages settings travel as a JSON string, passed in and read back on OK.
            AddGoodType_Pages.JSON_Str = PagesManagement
            If AddGoodType_Pages.ShowDialog = Windows.Forms.DialogResult.OK Then
                PagesManagement = AddGoodType_Pages.JSON_Str
            End If
        ElseIf sender.Name = ButtOfferManagement.Name Then
            AddGoodType_LimitedOnStore.Close()
            ' Offer settings round-trip the same way as the pages JSON.
            AddGoodType_LimitedOnStore.JSON_Str = OffersManagement
            If AddGoodType_LimitedOnStore.ShowDialog = Windows.Forms.DialogResult.OK Then
                OffersManagement = AddGoodType_LimitedOnStore.JSON_Str
            End If
        End If
    End Sub

    Private Sub AddWordToMessage_Click(sender As Button, e As EventArgs) Handles Butt_AddAmount.Click, Butt_AddCenterName.Click, Butt_AddDate.Click, Butt_AddFatherName.Click, Butt_AddFullName.Click, Butt_AddGoodTypeTopic.Click, Butt_AddImmitation.Click, Butt_AddKioskName.Click, Butt_AddMelliCode.Click, Butt_AddMobile.Click, Butt_AddNumber.Click, Butt_AddOrderNumber.Click, Butt_AddTopic.Click, Butt_Bespoken.Click, Butt_CardNo.Click, Butt_OfferNumber.Click, Butt_ReffNum.Click
        ' Each button appends its own placeholder token, prefixed with two spaces and "**", to the
        ' end of the message template.
        If sender.Name = Butt_AddGoodTypeTopic.Name Then
            Txt_Msg.Text &= "  **گروه کالا"
        ElseIf sender.Name = Butt_AddFullName.Name Then
            Txt_Msg.Text &= "  **نام و نام خانوادگی"
        ElseIf sender.Name = Butt_AddCenterName.Name Then
            Txt_Msg.Text &= "  **نام مرکز"
        ElseIf sender.Name = Butt_AddAmount.Name Then
            Txt_Msg.Text &= "  **مقدار / مبلغ"
        ElseIf sender.Name = Butt_AddDate.Name Then
            Txt_Msg.Text &= "  **تاریخ ثبت"
        ElseIf sender.Name = Butt_AddOrderNumber.Name Then
            Txt_Msg.Text &= "  **شماره سفارش"
        ElseIf sender.Name = Butt_AddNumber.Name Then
            Txt_Msg.Text &= "  **شماره تلفن"
        ElseIf sender.Name = Butt_AddFatherName.Name Then
            Txt_Msg.Text &= "  **نام پدر"
        ElseIf sender.Name = Butt_AddImmitation.Name Then
            Txt_Msg.Text &= "  **ایمیت"
        ElseIf sender.Name = Butt_AddMelliCode.Name Then
            Txt_Msg.Text &= "  **کد ملی"
        ElseIf sender.Name = Butt_AddMobile.Name Then
            Txt_Msg.Text &= "  **تلفن همراه"
        ElseIf sender.Name = Butt_AddTopic.Name Then
            Txt_Msg.Text &= "  **نام کالا"
        ElseIf sender.Name = Butt_AddKioskName.Name Then
            Txt_Msg.Text &= "  **نام خودپرداز"
        ElseIf sender.Name = Butt_ReffNum.Name Then
            Txt_Msg.Text &= "  **شماره مرجع"
        ElseIf sender.Name = Butt_CardNo.Name Then
            Txt_Msg.Text &= "  **شماره کارت"
        ElseIf sender.Name = Butt_Bespoken.Name Then
            Txt_Msg.Text &= "  **بسپکن"
        ElseIf sender.Name = Butt_OfferNumber.Name Then
            Txt_Msg.Text &= "  **شماره پیشنهاد"
        End If
        ' Focus returns a Boolean that is not used. Moving the caret to the end lets typing
        ' continue after the inserted token.
        Dim res = Txt_Msg.Focus
        Txt_Msg.SelectionStart = Txt_Msg.TextLength
    End Sub

    Private Sub AddGoodType_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' AddMNSTr runs on every load and is also reused after a save when the user chooses to add
        ' another item.
        AddMNSTr()
    End Sub

    Private Sub AttachM_Clicked(sender As Object, e As EventArgs) Handles AttachM.Click
        ' DirectCast throws InvalidCastException if the sender is not a Button.
        AttachM_Click(DirectCast(sender, Button), e)
    End Sub

End Class
End Namespace
