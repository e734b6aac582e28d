' Builds message templates by appending fixed #-delimited tokens to whichever template text box is
' recorded in SelectedControl, using one click handler shared by many insert buttons. Control
' first branches on the name of the selected box and then on the name of the clicked button, so
' one button inserts into different boxes depending on which box the user last chose. After each
' append, the box is focused and its caret is moved to the end so typing continues after the new
' token. The English boxes come last and branch the other way round, on the button first.
Namespace RenreNo
Partial Public Class MainSetting
#Region "فاکتور سفارش   یا پیام های پیامک  و آموزش انتخابی"



    ''' <summary>
    ''' Tokens are always appended to the end of the text, never at the caret, because the code uses
    ''' Text += rather than inserting at SelectionStart. Matching uses Name strings, not object
    ''' identity, so a renamed control stops matching without any error and its button then does
    ''' nothing. Because sender is typed as Button, a click from a control that is not a Button
    ''' cannot be passed in.
    ''' </summary>
    Private Sub ButtonCenterData_Click(sender As Button, e As EventArgs)

        ' Reading SelectedControl.Name throws a NullReferenceException if no box has been selected
        ' yet, so SelectedControl must be set before any of these buttons is clicked. The five SMS
        ' boxes respond to the Butt_Add* buttons together with FullNamTxtAdd and
        ' OrderingNumTxtAdd, not to the *Msg buttons.
        If Me.SelectedControl.Name = SMSCourierTxt.Name Then
            ' If the clicked button matches none of these names, nothing is appended, but the box
            ' still gets focus and its caret still moves to the end.
            If sender.Name = Butt_AddGoodTypeTopic.Name Then
                ' Each button adds the same token string to every box that accepts it, so a
                ' token's spelling must be kept identical across all branches.
                SMSCourierTxt.Text += "#خدمت_نوع_خدمت#"
            ElseIf sender.Name = Butt_AddCenterName.Name Then
                SMSCourierTxt.Text += "#موسسه_نام_مرکز#"

            ElseIf sender.Name = Butt_AddTableNumber.Name Then
                SMSCourierTxt.Text += "#موسسه_شماره_میز#"

            ElseIf sender.Name = FullNamTxtAdd.Name Then
                SMSCourierTxt.Text += "#مشتری_نام_و_نام_خانوادگی_مشتری#"
            ElseIf sender.Name = Butt_AddCustomerCode.Name Then
                SMSCourierTxt.Text += "#موسسه_کد_مشتری#"

            ElseIf sender.Name = Butt_AddAmount.Name Then
                SMSCourierTxt.Text += "#سفارش_مبلغ_کل#"

            ElseIf sender.Name = OrderingNumTxtAdd.Name Then
                SMSCourierTxt.Text += "#سفارش_شماره_سفارش#"
            End If
            ' Clicking the button took focus away from the text box, so focus is given back here;
            ' without this the user would have to click into the box again before typing.
            SMSCourierTxt.Focus()
            ' Assigning Text resets the caret to the start, so the caret is moved to TextLength,
            ' which is the index just past the last character. For example, for a 40-character
            ' text the caret lands at 40, right after the new token.
            SMSCourierTxt.SelectionStart = SMSCourierTxt.TextLength

        ElseIf Me.SelectedControl.Name = SMSReadyTxt.Name Then
            If sender.Name = Butt_AddGoodTypeTopic.Name Then
                SMSReadyTxt.Text += "#خدمت_نوع_خدمت#"
            ElseIf sender.Name = Butt_AddCenterName.Name Then
                SMSReadyTxt.Text += "#موسسه_نام_مرکز#"
            ElseIf sender.Name = Butt_AddTableNumber.Name Then
                SMSReadyTxt.Text += "#موسسه_شماره_میز#"

            ElseIf sender.Name = FullNamTxtAdd.Name Then
                SMSReadyTxt.Text += "#مشتری_نام_و_نام_خانوادگی_مشتری#"
            ElseIf sender.Name = Butt_AddCustomerCode.Name Then
                SMSReadyTxt.Text += "#موسسه_کد_مشتری#"

            ElseIf sender.Name = Butt_AddAmount.Name Then
                SMSReadyTxt.Text += "#سفارش_مبلغ_کل#"

            ElseIf sender.Name = OrderingNumTxtAdd.Name Then
                SMSReadyTxt.Text += "#سفارش_شماره_سفارش#"
            End If
            SMSReadyTxt.Focus()
            SMSReadyTxt.SelectionStart = SMSReadyTxt.TextLength

        ElseIf Me.SelectedControl.Name = SMSSellTxt.Name Then
            If sender.Name = Butt_AddGoodTypeTopic.Name Then
                SMSSellTxt.Text += "#خدمت_نوع_خدمت#"
            ElseIf sender.Name = Butt_AddCenterName.Name Then
                SMSSellTxt.Text += "#موسسه_نام_مرکز#"
            ElseIf sender.Name = Butt_AddTableNumber.Name Then
                SMSSellTxt.Text += "#موسسه_شماره_میز#"

            ElseIf sender.Name = FullNamTxtAdd.Name Then
                SMSSellTxt.Text += "#مشتری_نام_و_نام_خانوادگی_مشتری#"
            ElseIf sender.Name = Butt_AddCustomerCode.Name Then
                SMSSellTxt.Text += "#موسسه_کد_مشتری#"

            ElseIf sender.Name = Butt_AddAmount.Name Then
                SMSSellTxt.Text += "#سفارش_مبلغ_کل#"

            ElseIf sender.Name = OrderingNumTxtAdd.Name Then
                SMSSellTxt.Text += "#سفارش_شماره_سفارش#"
            End If
            SMSSellTxt.Focus()
            SMSSellTxt.SelectionStart = SMSSellTxt.TextLength

        ElseIf Me.SelectedControl.Name = SMSSellWebsiteTxt.Name Then
            If sender.Name = Butt_AddGoodTypeTopic.Name Then
                SMSSellWebsiteTxt.Text += "#خدمت_نوع_خدمت#"
            ElseIf sender.Name = Butt_AddCenterName.Name Then
                SMSSellWebsiteTxt.Text += "#موسسه_نام_مرکز#"
            ElseIf sender.Name = Butt_AddTableNumber.Name Then
                SMSSellWebsiteTxt.Text += "#موسسه_شماره_میز#"

            ElseIf sender.Name = FullNamTxtAdd.Name Then
                SMSSellWebsiteTxt.Text += "#مشتری_نام_و_نام_خانوادگی_مشتری#"
            ElseIf sender.Name = Butt_AddCustomerCode.Name Then
                SMSSellWebsiteTxt.Text += "#موسسه_کد_مشتری#"

            ElseIf sender.Name = Butt_AddAmount.Name Then
                SMSSellWebsiteTxt.Text += "#سفارش_مبلغ_کل#"

            ElseIf sender.Name = OrderingNumTxtAdd.Name Then
                SMSSellWebsiteTxt.Text += "#سفارش_شماره_سفارش#"
            End If
            SMSSellWebsiteTxt.Focus()
            SMSSellWebsiteTxt.SelectionStart = SMSSellWebsiteTxt.TextLength

        ElseIf Me.SelectedControl.Name = SMSTableEmptyTxt.Name Then
            If sender.Name = Butt_AddGoodTypeTopic.Name Then
                SMSTableEmptyTxt.Text += "#خدمت_نوع_خدمت#"
            ElseIf sender.Name = Butt_AddCenterName.Name Then
                SMSTableEmptyTxt.Text += "#موسسه_نام_مرکز#"

            ElseIf sender.Name = FullNamTxtAdd.Name Then
                SMSTableEmptyTxt.Text += "#مشتری_نام_و_نام_خانوادگی_مشتری#"
            ElseIf sender.Name = Butt_AddCustomerCode.Name Then
                SMSTableEmptyTxt.Text += "#موسسه_کد_مشتری#"

            ElseIf sender.Name = Butt_AddAmount.Name Then
                SMSTableEmptyTxt.Text += "#سفارش_مبلغ_کل#"

            ElseIf sender.Name = OrderingNumTxtAdd.Name Then
                SMSTableEmptyTxt.Text += "#سفارش_شماره_سفارش#"
            End If
            SMSTableEmptyTxt.Focus()
            SMSTableEmptyTxt.SelectionStart = SMSTableEmptyTxt.TextLength


        ElseIf Me.SelectedControl.Name = Txt_KioskFishMessage.Name Then
            If sender.Name = Butt_AddGoodTypeTopicMsg.Name Then
                Txt_KioskFishMessage.Text += "#خدمت_نوع_خدمت#"
            ElseIf sender.Name = Butt_AddCenterNameMsg.Name Then
                Txt_KioskFishMessage.Text += "#موسسه_نام_مرکز#"
            ElseIf sender.Name = Butt_AddTableNumber.Name Then
                Txt_KioskFishMessage.Text += "#موسسه_شماره_میز#"

            ElseIf sender.Name = Butt_AddFullNameMsg.Name Then
                Txt_KioskFishMessage.Text += "#مشتری_نام_و_نام_خانوادگی_مشتری#"

            ElseIf sender.Name = Butt_AddAmountMsg.Name Then

                Txt_KioskFishMessage.Text += "#سفارش_مبلغ_کل#"
            ElseIf sender.Name = Butt_AddOrderNumberMsg.Name Then
                Txt_KioskFishMessage.Text += "#سفارش_شماره_سفارش#"
            ElseIf sender.Name = Butt_AddHadith.Name Then
                Txt_KioskFishMessage.Text += "#پیام_حدیث#"
            ElseIf sender.Name = Butt_AddPoem.Name Then
                Txt_KioskFishMessage.Text += "#پیام_شعر#"
            ElseIf sender.Name = Butt_AddQuote.Name Then
                Txt_KioskFishMessage.Text += "#پیام_یادگاری#"
            ElseIf sender.Name = Butt_AddAll.Name Then
                ' Butt_AddAll appends in one step the tokens that Butt_AddQuote, Butt_AddHadith
                ' and Butt_AddPoem add separately, in that order. It puts two spaces after the
                ' first token and one space after the second.
                Txt_KioskFishMessage.Text += "#پیام_یادگاری#  #پیام_حدیث# #پیام_شعر#"
            End If
            Txt_KioskFishMessage.Focus()
            Txt_KioskFishMessage.SelectionStart = Txt_KioskFishMessage.TextLength

        ElseIf Me.SelectedControl.Name = Txt_CourierFishMessage.Name Then
            If sender.Name = Butt_AddGoodTypeTopicMsg.Name Then
                Txt_CourierFishMessage.Text += "#خدمت_نوع_خدمت#"
            ElseIf sender.Name = Butt_AddCenterNameMsg.Name Then
                Txt_CourierFishMessage.Text += "#موسسه_نام_مرکز#"

            ElseIf sender.Name = Butt_AddFullNameMsg.Name Then
                Txt_CourierFishMessage.Text += "#مشتری_نام_و_نام_خانوادگی_مشتری#"

            ElseIf sender.Name = Butt_AddAmountMsg.Name Then

                Txt_CourierFishMessage.Text += "#سفارش_مبلغ_کل#"
            ElseIf sender.Name = Butt_AddOrderNumberMsg.Name Then
                Txt_CourierFishMessage.Text += "#سفارش_شماره_سفارش#"
            ElseIf sender.Name = Butt_AddHadith.Name Then
                Txt_CourierFishMessage.Text += "#پیام_حدیث#"
            ElseIf sender.Name = Butt_AddPoem.Name Then
                Txt_CourierFishMessage.Text += "#پیام_شعر#"
            ElseIf sender.Name = Butt_AddQuote.Name Then
                Txt_CourierFishMessage.Text += "#پیام_یادگاری#"
            ElseIf sender.Name = Butt_AddAll.Name Then
                Txt_CourierFishMessage.Text += "#پیام_یادگاری#  #پیام_حدیث# #پیام_شعر#"
            End If
            Txt_CourierFishMessage.Focus()
            Txt_CourierFishMessage.SelectionStart = Txt_CourierFishMessage.TextLength


        ElseIf Me.SelectedControl.Name = Txt_KioskDisplayMessage.Name Then
            If sender.Name = Butt_AddGoodTypeTopicMsg.Name Then
                Txt_KioskDisplayMessage.Text += "#خدمت_نوع_خدمت#"
            ElseIf sender.Name = Butt_AddCenterNameMsg.Name Then
                Txt_KioskDisplayMessage.Text += "#موسسه_نام_مرکز#"

            ElseIf sender.Name = Butt_AddFullNameMsg.Name Then
                Txt_KioskDisplayMessage.Text += "#مشتری_نام_و_نام_خانوادگی_مشتری#"

            ElseIf sender.Name = Butt_AddAmountMsg.Name Then

                Txt_KioskDisplayMessage.Text += "#سفارش_مبلغ_کل#"
            ElseIf sender.Name = Butt_AddOrderNumberMsg.Name Then
                Txt_KioskDisplayMessage.Text += "#سفارش_شماره_سفارش#"
            ElseIf sender.Name = Butt_AddHadith.Name Then
                Txt_KioskDisplayMessage.Text += "#پیام_حدیث#"
            ElseIf sender.Name = Butt_AddPoem.Name Then
                Txt_KioskDisplayMessage.Text += "#پیام_شعر#"
            ElseIf sender.Name = Butt_AddQuote.Name Then
                Txt_KioskDisplayMessage.Text += "#پیام_یادگاری#"
            ElseIf sender.Name = Butt_AddAll.Name Then
                Txt_KioskDisplayMessage.Text += "#پیام_یادگاری#  #پیام_حدیث# #پیام_شعر#"
            End If
            Txt_KioskDisplayMessage.Focus()
            Txt_KioskDisplayMessage.SelectionStart = Txt_KioskDisplayMessage.TextLength


        ElseIf Me.SelectedControl.Name = Txt_FishMessage.Name Then
            If sender.Name = Butt_AddGoodTypeTopicMsg.Name Then
                Txt_FishMessage.Text += "#خدمت_نوع_خدمت#"
            ElseIf sender.Name = Butt_AddCenterNameMsg.Name Then
                Txt_FishMessage.Text += "#موسسه_نام_مرکز#"

            ElseIf sender.Name = Butt_AddFullNameMsg.Name Then
                Txt_FishMessage.Text += "#مشتری_نام_و_نام_خانوادگی_مشتری#"

            ElseIf sender.Name = Butt_AddAmountMsg.Name Then

                Txt_FishMessage.Text += "#سفارش_مبلغ_کل#"
            ElseIf sender.Name = Butt_AddOrderNumberMsg.Name Then
                Txt_FishMessage.Text += "#سفارش_شماره_سفارش#"
            ElseIf sender.Name = Butt_AddHadith.Name Then
                Txt_FishMessage.Text += "#پیام_حدیث#"
            ElseIf sender.Name = Butt_AddPoem.Name Then
                Txt_FishMessage.Text += "#پیام_شعر#"
            ElseIf sender.Name = Butt_AddQuote.Name Then
                Txt_FishMessage.Text += "#پیام_یادگاری#"
            ElseIf sender.Name = Butt_AddAll.Name Then
                Txt_FishMessage.Text += "#پیام_یادگاری#  #پیام_حدیث# #پیام_شعر#"
            End If
            Txt_FishMessage.Focus()
            Txt_FishMessage.SelectionStart = Txt_FishMessage.TextLength


        ElseIf sender.Name = Butt_AddHadith_En.Name Then
            ' Txt_KioskFishMessage_En gets the token only when it is the selected control; any
            ' other selected control sends the token to Txt_FishMessage_En instead.
            If Me.SelectedControl.Name = Txt_KioskFishMessage_En.Name Then
                Txt_KioskFishMessage_En.Text += "#پیام_حدیث#"
                ' This path moves the caret without calling Focus, so focus stays on the clicked
                ' button until the user returns to the box.
                Txt_KioskFishMessage_En.SelectionStart = Txt_KioskFishMessage_En.TextLength
            Else
                ' Txt_FishMessage_En is the fallback target, so it also receives the token when
                ' the selected control is some unrelated control. It is focused so that typing can
                ' continue straight away.
                Txt_FishMessage_En.Text += "#پیام_حدیث#"
                Txt_FishMessage_En.Focus()
                Txt_FishMessage_En.SelectionStart = Txt_FishMessage_En.TextLength
            End If
        ElseIf sender.Name = Butt_AddPoem_En.Name Then
            If Me.SelectedControl.Name = Txt_KioskFishMessage_En.Name Then
                Txt_KioskFishMessage_En.Text += "#پیام_شعر#"
                Txt_KioskFishMessage_En.SelectionStart = Txt_KioskFishMessage_En.TextLength
            Else
                Txt_FishMessage_En.Text += "#پیام_شعر#"
                Txt_FishMessage_En.Focus()
                Txt_FishMessage_En.SelectionStart = Txt_FishMessage_En.TextLength
            End If
        ElseIf sender.Name = Butt_AddQuote_En.Name Then

            ' The quote token here is the same string that Butt_AddQuote adds to the boxes without
            ' the _En suffix.
            If Me.SelectedControl.Name = Txt_KioskFishMessage_En.Name Then
                Txt_KioskFishMessage_En.Text += "#پیام_یادگاری#"
                Txt_KioskFishMessage_En.SelectionStart = Txt_KioskFishMessage_En.TextLength
            Else
                Txt_FishMessage_En.Text += "#پیام_یادگاری#"
                Txt_FishMessage_En.Focus()
                Txt_FishMessage_En.SelectionStart = Txt_FishMessage_En.TextLength
            End If

        ElseIf sender.Name = Butt_AddAll_En.Name Then
            If Me.SelectedControl.Name = Txt_KioskFishMessage_En.Name Then
                Txt_KioskFishMessage_En.Text += "#پیام_یادگاری#  #پیام_حدیث# #پیام_شعر#"
                Txt_KioskFishMessage_En.SelectionStart = Txt_KioskFishMessage_En.TextLength
            Else
                ' For example, if Txt_FishMessage_En holds "Thanks " (7 characters), the three
                ' tokens follow that text directly, and SelectionStart becomes the new, longer
                ' TextLength.
                Txt_FishMessage_En.Text += "#پیام_یادگاری#  #پیام_حدیث# #پیام_شعر#"
                Txt_FishMessage_En.Focus()
                Txt_FishMessage_En.SelectionStart = Txt_FishMessage_En.TextLength
            End If
        End If
    End Sub


#End Region
End Class
End Namespace
