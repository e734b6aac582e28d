Imports NikuEstablishment
Imports System.ComponentModel
Imports LanviRa.PrintText
Imports NikuAccounting

Namespace RenreNo

Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

    Private Sub Check_Notshow_Click(sender As Object, e As EventArgs) Handles Txt_SupportDes.Click
        FiveInputTxt.Close()
        If FactoreTypeID = 16 Then
            FiveInputTxt.Text = Description.Purchase_Conditions_II
        Else
            FiveInputTxt.Text = Description.Purchase_Conditions_II
        End If

        FiveInputTxt.CBNotShow.Visible = False
        If Txt_SupportDes.Text IsNot Nothing AndAlso Not Txt_SupportDes.Text.Replace(space, "") = "" Then
            FiveInputTxt.TitleTxt.Text = Txt_SupportDes.Text
        End If
        FiveInputTxt.TitleTxt.ReadOnly = True
        FiveInputTxt.TitleTxt.Size = New Size(FiveInputTxt.TitleTxt.Width, FiveInputTxt.TitleTxt.Height * 5)
        FiveInputTxt.TitleCenterTxt_.Visible = False
        FiveInputTxt.TitleRightTxt_.Visible = False
        FiveInputTxt.TitleLeftTxt_.Visible = False
        FiveInputTxt.FooterCenterTxt.Visible = False
        FiveInputTxt.FooterRightTxt.Visible = False
        FiveInputTxt.FooterLeftTxt.Visible = False
        FiveInputTxt.FooterTxt.Visible = True
        FiveInputTxt.FooterTxt.RightToLeft = RightToLeft.Yes
        FiveInputTxt.FooterTxt.TextAlign = HorizontalAlignment.Left
        FiveInputTxt.FooterTxt.MaxLength = 10000
        FiveInputTxt.Type = PrintText.Input_Type.Description
        If FiveInputTxt.ShowDialog() = DialogResult.OK Then
            Txt_SupportDes.Text = _
                If(FiveInputTxt.TitleTxt.Text Is Nothing OrElse FiveInputTxt.TitleTxt.Text.Replace(space, "") = "", "",
                   FiveInputTxt.TitleTxt.Text & space & enter & enter) &
                                  Description.Purchase_Conditions_I & space & version.HaghNevisandeh.ToString("N0") & space &
                                  version.Salary_Value.ToString("#,##0") & space & NikuEstablishment.Description.Months & enter &
                                  Description.Payment & space & enter &
                                  FiveInputTxt.FooterTxt.Text
        End If
    End Sub

    Private Sub Butt_ClearDate(sender As Button, e As EventArgs) Handles Butt_ClearEstablishmentDate.Click, Butt_ClearEstablishmentDatePredection.Click, Butt_ClearPSP.Click, Butt_ClearSendDate.Click, Butt_ClearSendDatePredection.Click, Butt_ClearSupportStatus.Click
        If sender.Name = Butt_ClearEstablishmentDate.Name Then
            Txt_EstablishmentDate.Text = 0
        ElseIf sender.Name = Butt_ClearEstablishmentDatePredection.Name Then
            Txt_EstablishmentDatePredection.Text = 0
        ElseIf sender.Name = Butt_ClearSendDate.Name Then
            Txt_SendDate.Text = 0
        ElseIf sender.Name = Butt_ClearSendDatePredection.Name Then
            Txt_SendDatePredection.Text = 0
        ElseIf sender.Name = Butt_ClearPSP.Name Then
            CB_PSP.SelectedValue = DBNull.Value
        ElseIf sender.Name = Butt_ClearSupportStatus.Name Then
            CB_SupportStatus.SelectedValue = DBNull.Value
        End If
    End Sub

    Private Sub cb_Enter_Event(sender As ComboBox, e As EventArgs) Handles CBDetailAccountFacture.GotFocus, CB_ConsumerID.GotFocus
        If sender.Enabled AndAlso LoadFinished And TT.Name <> sender.Name Then
            TT.Name = sender.Name
            TT.DataSource = sender.DataSource
            CB_Search_TextChanged(sender, Nothing)

        End If
    End Sub

    Private Sub LB_SelectedValueChanged(sender As ListBox, e As EventArgs) Handles LB_Search.SelectedValueChanged
        If sender.SelectedValue IsNot Nothing AndAlso sender.Focused AndAlso Not _onClick Then

            LB_ConsumerID_SelectedValueChanged(sender, Nothing)
        End If
        _onClick = False
    End Sub

    Private Sub LB_ConsumerID_SelectedValueChanged(sender As ListBox, e As EventArgs) Handles LB_Search.Click
        If sender.SelectedValue IsNot Nothing And TT.DataSource IsNot Nothing Then
            Dim D As DataTable = TT.DataSource
            Dim Dd As Integer = D.Select(EstablishmentIDName & "=" & If(TypeOf sender.SelectedValue Is DataRowView, sender.SelectedValue(0), sender.SelectedValue)).Length
            If Dd > 0 Then
                TT.SelectedValue = sender.SelectedValue
                _onClick = True
                If TT.Name = CBDetailAccountFacture.Name Then
                    CBDetailAccountFacture.SelectedValue = sender.SelectedValue
                    sender.Visible = False
                ElseIf TT.Name = CB_ConsumerID.Name Then
                    CB_ConsumerID.SelectedValue = sender.SelectedValue
                    sender.Visible = False
                End If
            End If

        Else
            LB_Search.Visible = False
        End If

    End Sub

    Private Sub ChangePaymentConditionskol_Click(sender As Object, e As EventArgs) Handles Butt_ChangePaymentCondition.Click
        ChangePayment.Close()
        ChangePayment.Order_Purchase = FactoreTypeID <> 1
        ChangePayment.FactureID = ro(NikuAccounting.CN.FactureID)
        If Not ro(NikuAccounting.CN.Reg_Doc_Facture) Is DBNull.Value Then
            ChangePayment.Reg_Doc_Facture = ro(NikuAccounting.CN.Reg_Doc_Facture)
        End If
        If ro(NikuAccounting.CN.PaymentTypeID) IsNot DBNull.Value AndAlso ro(NikuAccounting.CN.PaymentTypeID) Then
            Dim result As MsgBoxResult = MsgBox("این فاکتور به مدت مشخصی بصورت قسطی ثبت شده است که در صورت تغییر وضعیت به این صورت نیاز خواهد بود که برای این فاکتور دوباره یک طرح پرداختی تهیه کنید که برای این مدت متفاوت نسبت به مدت جدید باشد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.OkCancel + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Caption.Warning)
            If result <> MsgBoxResult.Ok Then Exit Sub
        Else
            If ro(NikuAccounting.CN.Reg_Doc_Treasury) IsNot DBNull.Value Then
                Dim result As MsgBoxResult = MsgBox("این فاکتور به مدت مشخصی بصورت قسطی ثبت شده است که در صورت تغییر وضعیت به این صورت نیاز خواهد بود که برای این فاکتور دوباره یک طرح پرداختی تهیه کنید که برای این مدت متفاوت نسبت به مدت جدید باشد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Caption.Warning)
                ChangePayment.Reg_Doc_Treasury = ro(NikuAccounting.CN.Reg_Doc_Treasury)
            End If
        End If
        ChangePayment.TAmount = CLng(TotalPriceTxt.Text.Replace(",", ""))
        ChangePayment.Added_Tax = CLng(TaxTxt.Text.Replace(",", ""))
        ChangePayment.Added_Tax += TTaxTxt.Text.Replace(",", "")
        If ChangePayment.ShowDialog = DialogResult.OK Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub NUDDiscount_Enter(sender As NumericUpDown, e As EventArgs) Handles NUDDiscountPer.GotFocus, NUDTax.GotFocus
        If sender.Name = NUDDiscountPer.Name Then
            _onoffDis = True
        ElseIf sender.Name = NUDDiscountPer.Name Then
            _onoffTax = True
        End If
    End Sub

    Private Sub TDTxt__Enter(sender As TextBox, e As EventArgs) Handles TTaxTxt.GotFocus, TDiscountTxt.GotFocus
        If sender.Name = TDiscountTxt.Name Then
            _onoffDis = True
        ElseIf sender.Name = TTaxTxt.Name Then
            _onoffTax = True
        End If
    End Sub

    Private Sub Click_ucList_Item_selected(ByVal Selected_ID As Int32, ByVal Selected_Guid As Guid)

        Txt_ContractNumber.Tag = Selected_Guid
        Txt_ContractNumber.Text = Selected_ID
        Call_ShowList.Close()
    End Sub

    Private Sub Txt_ContractNumber_Click(sender As Object, e As EventArgs) Handles Txt_ContractNumber.Click
        Dim D As DataTable
        If ro Is Nothing OrElse ro(NikuAccounting.CN.StuffID) Is DBNull.Value OrElse CType(ro(NikuAccounting.CN.StuffID), Guid) = Nothing Then
            D = SqlQuery(Query_Contracts, True, True, True, 30UI, False, True)
        Else
            D = SqlQuery(Query_ContractsOfStuff & ro(NikuAccounting.CN.StuffID).ToString & Query_ContractsOfStuffEnd, True, True, True, 30UI, False, True)
        End If
        If D.Rows.Count > 0 Then
            Dim d_a As New UCList(D)
            d_a.Width = 400
            d_a.DGV.Columns(d_a.Col_Date.Name).HeaderText = Date_
            d_a.DGV.Columns(d_a.Col_Type.Name).HeaderText = Caption.Type
            AddHandler d_a.Item_selected, AddressOf Click_ucList_Item_selected
            Call_ShowList = New Popup(d_a, sender, Popup.ePlacement.BottomLeft, 0)
            Call_ShowList.Show()
        End If
    End Sub

    Private Sub Txt_Param2_Leave(sender As TextBox, e As CancelEventArgs) Handles Txt_Param2.Validating
        If Not Txt_Param2.Text = "" Then
            Dim Dda As DataTable =
                    SqlQuery(
                        Query_Param2 & Cn_ClsParam2 & Query_Param2Where &
                        Txt_Param2.Text.Replace("'", "''") & Caption.SpaceQuestionMark, True, True, True, 30UI, False, True)
            If Dda.Rows.Count > 0 Then
                Dim dresult As MsgBoxResult = _
                    MsgBox(
                        Msg_Param2Used &
                        Dda.Rows(0)(Cn_ClsDes) & publicCode.Msg_Param2UsedEnd, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, Caption.Warning)
                e.Cancel = True
            End If
        End If
    End Sub

End Class

End Namespace
