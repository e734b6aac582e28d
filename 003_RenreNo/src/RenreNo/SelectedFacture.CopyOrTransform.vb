' Handles both the Copy and Transform buttons of the facture form, working on the loaded row `ro`
' and the shared `CurrentFactureData`. A Transform on type 15 validates the facture, prints it
' officially and can re-enable that print, then leaves without changing the row. A Transform on
' type 14 validates the consumer and tracking flag before anything changes. Every other path
' clears the source facture's identity and link columns, rebuilds the form for the new type, and
' finally sets `ro` to Nothing.
Imports TaxCollectData.Library.TaxClass

Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

#Region "Var&Property"
#End Region

    ''' <summary>
    ''' The two buttons are told apart by comparing `sender.Name`. `FactoreTypeID` then chooses the
    ''' branch. Nothing runs unless a row is loaded.
    ''' </summary>
    Private Sub Butt_CopyOrTransform_Click(sender As Button, e As EventArgs) Handles Butt_Copy.Click, Butt_Transform.Click

        If ro IsNot Nothing Then
            ' Type 15 is handled completely inside this branch and always ends at the `Exit Sub`
            ' below, so the reset steps further down never touch it.
            If sender.Name = Butt_Transform.Name AndAlso FactoreTypeID = 15 Then


                ' The tracking flag counts as missing when it is DBNull, Nothing or False. The
                ' check is skipped entirely when the "SkipTrackingCode" setting is enabled.
                If Not IsSettingEnabled("SkipTrackingCode") AndAlso (ro(Fields.Fi_196_AccountingTrakingCode.ToString) Is DBNull.Value OrElse ro(Fields.Fi_196_AccountingTrakingCode.ToString) Is Nothing OrElse Not ro(Fields.Fi_196_AccountingTrakingCode.ToString)) Then
                    Dim msgbr = MsgBox("لطفا کد رهگیری فاکتور را ثبت کنید.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, C_FactureExit)
                ElseIf DGV_SelectedStuffs.RowCount > 7 Then
                    ' More than 7 grid rows blocks the print, so 8 rows are refused while 7 pass.
                    Dim msgbr = MsgBox("به دلیل محدودیت اندازه، در صورت داشتن بیش از 7 کالا در فاکتور امکان پرینت رسمی و تحویل وجود ندارد. لطفا فاکتور را رسمی نموده تا دوباره بازگردید." _
                                   , MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, C_FactureExit)
                Else
                    ' The official print runs first. The re-enable question below is asked only
                    ' afterwards, and only if `Fi_205_Tracking_transform` is non-null and true.
                    Butt_PrintOfficial_Click(Butt_PrintOfficial, Nothing)
                    If ro(Fields.Fi_205_Tracking_transform.ToString) IsNot DBNull.Value AndAlso ro(Fields.Fi_205_Tracking_transform.ToString) Then
                        Dim PrintOfficialMsg = MsgBox("فاکتور رسمی و تحویل به کد رهگیری فاکتور برچسب خورده است، در صورت تایید پرینت فاکتور منبع دوباره فعال میشود و مجددا میتوانید قابلیت رسمی و تحویل را استفاده کنید." _
                                           , MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "هشدار")

                        If PrintOfficialMsg = MsgBoxResult.Yes Then

                            ' The flag is cleared and the print dates are stamped. When
                            ' `PrintOfficialDate` is 0 or less, the SQL text uses the column name,
                            ' so the official print date is copied from that row's own
                            ' `Fi_4_PersianDate`.
                            If RunQuery("UPDATE Factures SET Fi_205_Tracking_transform = 0, Fi_206_PrintDate = " & PersianDateNow & ", Fi_206_OfficialPrintDate = " & If(PrintOfficialDate > 0, PrintOfficialDate, "Fi_4_PersianDate") & " WHERE Fi_29_FactureId = '" & ro("Fi_29_FactureId").ToString() & "'", False, True, True, 30, False, True) Then
                                MsgBox("فاکتور رسمی و تحویل شد.", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, C_FactureExit)
                            Else
                                ' This message is shown whenever `RunQuery` returns False for the
                                ' update.
                                MsgBox("پرینتر در حال حاضر قابل دسترسی نمی باشد، لطفا پس از اطمینان از روشن بودن پرینتر، عملیات پرینت فاکتور را مجددا امتحان کنید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, C_NotExit)
                            End If

                        End If
                    End If

                End If
                Exit Sub

            ElseIf sender.Name = Butt_Transform.Name AndAlso FactoreTypeID = 14 Then
                Dim consumerExist = False
                ' Scans column 1 of each detail-account item for the selected consumer. A DBNull
                ' on either side never matches, so no selected consumer leaves `consumerExist`
                ' False.
                For i = 0 To CBDetailAccountFacture.Items.Count - 1
                    If CB_ConsumerID.SelectedValue IsNot DBNull.Value AndAlso CBDetailAccountFacture.Items(i)(1) IsNot DBNull.Value AndAlso CBDetailAccountFacture.Items(i)(1) = CB_ConsumerID.SelectedValue Then
                        consumerExist = True
                        Exit For
                    End If
                Next

                ' The checks run in order: tracking flag, then consume type, then consumer. Only
                ' the first failure is reported, and each failure leaves the row untouched.
                If ro(Fields.Fi_196_AccountingTrakingCode.ToString) Is DBNull.Value OrElse ro(Fields.Fi_196_AccountingTrakingCode.ToString) Is Nothing OrElse Not ro(Fields.Fi_196_AccountingTrakingCode.ToString) Then
                    Dim msg = MsgBox("فاکتور پیش نویس قبلا به فاکتور رسمی تبدیل شده است و امکان تبدیل مجدد وجود ندارد.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, C_FactureExit)
                    Exit Sub
                ElseIf Not CurrentFactureData.ConsumeTypeHasConsumer Then
                    MsgBox("برای تبدیل فاکتور به فاکتور رسمی، نوع مصرف فاکتور باید حتما مشتری، مهمان، بستانکار و یا کارت بانکی باشد." _
                                   , MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, C_FactureExit)
                    Exit Sub
                ElseIf Not consumerExist Then
                    Dim msg = MsgBox("فاکتور پیشنهادی دارای مشتری وارد شده هنوز در ذینفع فاکتور های رسمی وارد نشده است. لطفا مشتری را در صفحه جزئیات حساب وارد کنید." _
                                   , MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, C_FactureExit)
                    Exit Sub
                End If

            Else
                ' This requires the row's id column to hold a Guid, because `CType` throws
                ' otherwise. The id is captured here before it is cleared from `ro` further down.
                CurrentFactureData.FactureId = CType(ro(Fields.Fi_29_FactureId.ToString), Guid)
                If sender.Name = Butt_Transform.Name AndAlso FactoreTypeID = 10 Then
                    ' Looks for a facture whose old-facture id points at this pre-facture. If one
                    ' is found, its number is shown, but execution still continues into the reset
                    ' steps.
                    Dim dt As DataTable = CType(RunQuery("SELECT TOP 1 Fi_21_FactureNumber FROM Factures WHERE Fi_209_OldFactureId = '" & CurrentFactureData.FactureId.ToString() & "'", True, True, True, 30, False, True), DataTable)
                    If dt.Rows.Count > 0 AndAlso dt.Rows(0)(0) IsNot DBNull.Value Then
                        Dim msg = MsgBox("این پیش فاکتور قبلا به فاکتور شماره " & dt.Rows(0)(0) & " تبدیل شده است.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, C_FactureExit)
                    End If
                ElseIf sender.Name = Butt_Copy.Name Then
                    Butt_SaveFacture.Visible = True
                    Butt_Reset.Visible = True
                End If
            End If
            ' From here on, the identity, official numbering, tracking and source-link columns are
            ' blanked, so nothing carries the original facture's identity into the new one.
            ReadOnlyFacture = False

            ro(Fields.Fi_207_TransformTypeId.ToString) = DBNull.Value
            ro(Fields.Fi_148_OfficialNumber.ToString) = DBNull.Value
            ro(Fields.Fi_9_TrackingCode.ToString) = DBNull.Value
            ro(Fields.Fi_29_FactureId.ToString) = DBNull.Value
            ro(Fields.Fi_148_OfficialDate.ToString) = DBNull.Value
            ro(Fields.Fi_148_OfficialNumber.ToString) = DBNull.Value
            ro(Fields.Fi_148_OfficialDate.ToString) = DBNull.Value
            ro(Fields.Fi_209_OldFactureId.ToString) = DBNull.Value
            ro(Fields.Fi_210_OldFactureTrackingCode.ToString) = DBNull.Value
            ro(Fields.Fi_211_OldFactureDeatailId.ToString) = DBNull.Value
            ro(Fields.Fi_212_OldFactureReceiptId.ToString) = DBNull.Value
            ro(Fields.Fi_213_OldFactureReceiptTrackingCode.ToString) = DBNull.Value
            ro(Fields.Fi_214_OldFactureTransformTypeId.ToString) = DBNull.Value
            ro(Fields.Fi_215_MainFactureId.ToString) = DBNull.Value
            ro(Fields.Fi_196_AccountingTrakingCode.ToString) = DBNull.Value
            ro(Fields.Fi_197_CommentText.ToString) = DBNull.Value
            ro(Fields.Fi_205_Tracking_transform.ToString) = DBNull.Value
            ro(Fields.Fi_219_VAT_No.ToString) = DBNull.Value
            ro(Fields.Fi_220_CustomerVat.ToString) = DBNull.Value
            ' The new facture is dated today. Its number, type, customer and detail account are
            ' zeroed for the branch below to set.
            FactureDate = PersianDateNow
            CurrentFactureData.CustomerName = 0
            CurrentFactureData.DetailAccountFid = 0
            CurrentFactureData.ReserveHasBeenSet = False
            CurrentFactureData.FactoreNumber = 0
            CurrentFactureData.FactoreTypeId = Nothing
            Txt_TrackingCode.Text = Nothing
            ' Hides the button that was clicked, so the same action cannot be repeated on this
            ' form state.
            sender.Visible = False

            If sender.Name = Butt_Transform.Name AndAlso FactoreTypeID = 10 Then
                ' pre factor to basic
                CurrentFactureData.FactureIdOfPreFacture = CurrentFactureData.FactureId
                CurrentFactureData.FactureId = Nothing
                Butt_ReceiptInfo.Visible = True
                CB_Official.Text = "رسمی و تحویل"
                CB_Official.Checked = False
                CB_Reserve.Text = "پیش خرید"
                Lb_TDiscount.Text = "تخفیف ذخیره شده"
                CB_Reserve.Visible = True
                CB_Reserve.Checked = False
                CurrentFactureData.ConsumeTypeHasConsumer = False
                CurrentFactureData.NewFactureAction = False
                CurrentFactureData.ParentClosed = False
                CurrentFactureData.IsCredit = False
                CurrentFactureData.Payments = Nothing
                CBFactoreType.SelectedValue = GlobalCombosIndex.TransAndRec
                FactoreTypeID = 12
                DGV_SelectedStuffs.Columns(TaxCol.Name).Visible = True
                DGV_SelectedStuffs.Columns(PriceCol.Name).Visible = True
                DGV_SelectedStuffs.Columns(TotalPriceCol.Name).Visible = True
                DGV_SelectedStuffs.Columns(DiscountPerCol.Name).Visible = True

                Txt_Des_TextChanged(Nothing, Nothing)
            ElseIf sender.Name = Butt_Transform.Name AndAlso FactoreTypeID = 14 Then
                ' credit pre to basic
                CurrentFactureData.FactoreNumber = CLng(FactureNumberTxt.Text)
                CB_Official.Checked = True
                CBBuyer.Visible = False
                Lb_Buyer.Visible = False
                ' The consumer is read into the detail-account combo before `CB_ConsumerID` is
                ' cleared, so this order matters. The earlier `consumerExist` check ensures the
                ' value is among the combo's items. Type 14 becomes type 15.
                CBDetailAccountFacture.SelectedValue = CB_ConsumerID.SelectedValue
                CB_ConsumerID.SelectedValue = DBNull.Value
                PaymentTxt.Visible = False
                Txt_Address.Visible = True
                Butt_Des.Visible = False
                Txt_OfficialNumber.ReadOnly = False
                Butt_SaveFacture.Visible = True
                CurrentFactureData.Payments = Nothing
                CBFactoreType.SelectedValue = GlobalCombosIndex.CreditTransAndRec
                FactoreTypeID = 15
                Txt_Des_TextChanged(Nothing, Nothing)

            Else
                ' A copy starts with an empty payments array rather than Nothing, and its consumer
                ' and detail-account combos are re-enabled for editing.
                CurrentFactureData.Payments = New Payment() {}
                Txt_Des_TextChanged(Nothing, Nothing)
                Txt_SupportDes.Text = ""
                CBDetailAccountFacture.Enabled = True
                CB_ConsumerID.Enabled = True
            End If

            ' Discount and tax values are reset on every non-exiting path. Clearing `ro`
            ' afterwards makes further clicks do nothing until a row is loaded again.
            NUDDiscountPer.Value = 0
            TDiscountTxt.Text = 0
            NUDTax.Value = 0
            TTaxTxt.Text = 0
            ro = Nothing


        End If

    End Sub


End Class
End Namespace
