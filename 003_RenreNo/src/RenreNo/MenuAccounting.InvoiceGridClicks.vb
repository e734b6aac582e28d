Namespace RenreNo
    Partial Public Class MenuAccounting
        Inherits System.Windows.Forms.Form

        Private Sub DGV_Facture_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGV_Facture.CellClick
            Dim BarcodeNumber As String
            Dim TotalCost As Long
            Dim Deleted As Boolean

            Try
                If e.ColumnIndex = -1 Then Exit Sub
                If e.RowIndex = -1 Then 'Click on Header
                    Select Case sender.Columns(e.ColumnIndex).Name
                        Case Col_SelFacture.Name 'Selectbox
                            SelectAllFactures = Not SelectAllFactures
                            For i As Integer = 0 To DGV_Facture.RowCount - 1
                                DGV_Facture.Rows(i).Cells(Col_SelFacture.Name).Value = SelectAllFactures
                            Next
                    End Select
                Else
                    If Not DGV_Facture.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value Is DBNull.Value Then
                        Select Case sender.Columns(e.ColumnIndex).Name
                            Case Col_DeliveryDate.Name
                                If CBFactoreType.SelectedValue = enumFactureType.Post_Pishtaz_Official Or CBFactoreType.SelectedValue = enumFactureType.Post_Official Or CBFactoreType.SelectedValue = enumFactureType.TIPAX_Sefareshi Then
                                    theInputBox.Close()
                                    theInputBox.NumberOnly = True
                                    theInputBox.Panel_Date.Visible = True
                                    theInputBox.Text = "تاریخ تحویل را انتخاب نمایید"
                                    theInputBox.InputLb.Text = "تاریخ تحویل:"
                                    theInputBox.InputTxt.Visible = False
                                    theInputBox.InputTxt.TextAlign = HorizontalAlignment.Center
                                    If Not sender.Rows(e.RowIndex).Cells(Col_DeliveryDate.Name).Value Is DBNull.Value Then
                                        theInputBox.Defualt_Date = sender.Rows(e.RowIndex).Cells(Col_DeliveryDate.Name).Value
                                    End If
                                    If theInputBox.ShowDialog = DialogResult.OK Then
                                        Dim DeliveryDate As Integer = (theInputBox.CB_Initial_Year.Text * 10000) + (theInputBox.CB_Initial_Month.Text * 100) + theInputBox.CB_Initial_Day.Text
                                        If _Query("Update " & ServerInfo.DBName & ".dbo.tblFactures Set DeliveryDate=" & DeliveryDate & " WHERE FactureID='" & DGV_Facture.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", False, True, True, 30, False, True) Then
                                            MsgBox("تاریخ تحویل ذخیره شد", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                            SearchFactureButt_Click(SearchFactureButt, Nothing)
                                        Else
                                            MsgBox("خطای نرم افزاری.لطفا با پشتیبانی تماس حاصل نمایید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                        End If
                                    Else
                                        Exit Sub
                                    End If
                                End If

                            Case Col_Address.Name
                                If PostPlusCostEnable AndAlso (CBFactoreType.SelectedValue = enumFactureType.Post_Pishtaz_Official Or CBFactoreType.SelectedValue = enumFactureType.Post_Official Or CBFactoreType.SelectedValue = enumFactureType.TIPAX_Sefareshi) Then
                                    SelectedFacture.FactoreTypeID = CBFactoreType.SelectedValue
                                    SelectedFacture.Txt_Address.Text = sender.Rows(e.RowIndex).Cells(Col_Address.Name).Value
                                    SelectedFacture.ro = CType(sender.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView).Row
                                    SelectedFacture.PrintButt_Click(SelectedFacture.Butt_ReceiptInfo, Nothing)
                                    If Not SelectedFacture.Txt_Address.Text Is Nothing AndAlso Not SelectedFacture.Txt_Address.Text = "" AndAlso _Query("Update " & ServerInfo.DBName & ".dbo.tblFactures Set Address='" & SelectedFacture.Txt_Address.Text.Replace("'", "''") & "' WHERE FactureID='" & DGV_Facture.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", False, True, True, 30, False, True) Then
                                        MsgBox("آدرس ذخیره شد", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                        SearchFactureButt_Click(SearchFactureButt, Nothing)
                                    Else
                                        'مشکل ذخیره سازی
                                        MsgBox("خطای نرم افزاری.لطفا با پشتیبانی تماس حاصل نمایید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                    End If
                                ElseIf PostPlusCostEnable AndAlso CBFactoreType.SelectedValue = enumFactureType.Post_No_OF Then
                                    SelectedFacture.FactoreTypeID = CBFactoreType.SelectedValue
                                    SelectedFacture.Txt_Address.Text = sender.Rows(e.RowIndex).Cells(Col_Address.Name).Value
                                    SelectedFacture.ro = CType(sender.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView).Row
                                    SelectedFacture.PrintButt_Click(SelectedFacture.Butt_ReceiptInfo, Nothing)
                                    If Not SelectedFacture.Txt_Address.Text Is Nothing AndAlso Not SelectedFacture.Txt_Address.Text = "" AndAlso _Query("Update tblFactures Set Address='" & SelectedFacture.Txt_Address.Text.Replace("'", "''") & "' WHERE FactureID='" & DGV_Facture.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", False, True, True, 30, False, True) Then
                                        MsgBox("آدرس ذخیره شد", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                        SearchFactureButt_Click(SearchFactureButt, Nothing)
                                    Else
                                        'مشکل ذخیره سازی
                                        MsgBox("خطای نرم افزاری.لطفا با پشتیبانی تماس حاصل نمایید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                    End If
                                End If

                            Case Col_EstablishmentDate.Name
                                If CheckObjectAccess("") AndAlso (CBFactoreType.SelectedValue = enumFactureType.Post_Pishtaz_Official Or CBFactoreType.SelectedValue = enumFactureType.Post_Official Or CBFactoreType.SelectedValue = enumFactureType.TIPAX_Sefareshi) Then
                                    theInputBox.Close()
                                    theInputBox.NumberOnly = True
                                    theInputBox.Panel_Date.Visible = True
                                    theInputBox.Text = "تاریخ تصویب"
                                    theInputBox.InputLb.Text = "تاریخ تصویب:"
                                    theInputBox.InputTxt.Visible = False
                                    theInputBox.InputTxt.TextAlign = HorizontalAlignment.Center
                                    If Not sender.Rows(e.RowIndex).Cells(Col_EstablishmentDate.Name).Value Is DBNull.Value Then
                                        theInputBox.Defualt_Date = sender.Rows(e.RowIndex).Cells(Col_EstablishmentDate.Name).Value
                                    End If
                                    If theInputBox.ShowDialog = DialogResult.OK Then
                                        Dim EstablishmentDate As Integer = (theInputBox.CB_Initial_Year.Text * 10000) + (theInputBox.CB_Initial_Month.Text * 100) + theInputBox.CB_Initial_Day.Text
                                        If _Query("Update " & ServerInfo.DBName & ".dbo.tblFactures Set EstablishmentDate=" & EstablishmentDate & " WHERE FactureID='" & DGV_Facture.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", False, True, True, 30, False, True) Then
                                            MsgBox("تاریخ تصویب ذخیره شد", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                            SearchFactureButt_Click(SearchFactureButt, Nothing)
                                        Else
                                            'مشکل ذخیره سازی
                                            MsgBox("خطای نرم افزاری.لطفا با پشتیبانی تماس حاصل نمایید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                        End If
                                    Else
                                        Exit Sub
                                    End If
                                End If

                            Case Col_EstablishmentDatePredection.Name
                                If CheckObjectAccess("") AndAlso (CBFactoreType.SelectedValue = enumFactureType.Post_Pishtaz_Official Or CBFactoreType.SelectedValue = enumFactureType.Post_Official Or CBFactoreType.SelectedValue = enumFactureType.TIPAX_Sefareshi) Then
                                    If sender.Rows(e.RowIndex).Cells(Col_Support.Name).Value Is DBNull.Value OrElse Not sender.Rows(e.RowIndex).Cells(Col_Support.Name).Value Then
                                        MsgBox("ابتدا نوع پشتیبان گیری را انتخاب نمایید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                    Else
                                        theInputBox.Close()
                                        theInputBox.NumberOnly = True
                                        theInputBox.Panel_Date.Visible = True
                                        theInputBox.Text = "تاریخ اصلاحیه"
                                        theInputBox.InputLb.Text = "تاریخ اصلاحیه:"
                                        theInputBox.InputTxt.Visible = False
                                        theInputBox.InputTxt.TextAlign = HorizontalAlignment.Center
                                        If Not sender.Rows(e.RowIndex).Cells(Col_EstablishmentDatePredection.Name).Value Is DBNull.Value Then
                                            theInputBox.Defualt_Date = sender.Rows(e.RowIndex).Cells(Col_EstablishmentDatePredection.Name).Value
                                        End If
                                        If theInputBox.ShowDialog = DialogResult.OK Then
                                            Dim EstablishmentDatePredection As Integer = (theInputBox.CB_Initial_Year.Text * 10000) + (theInputBox.CB_Initial_Month.Text * 100) + theInputBox.CB_Initial_Day.Text
                                            If _Query("Update " & ServerInfo.DBName & ".dbo.tblFactures Set EstablishmentDatePredection=" & EstablishmentDatePredection & " WHERE FactureID='" & DGV_Facture.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", False, True, True, 30, False, True) Then
                                                MsgBox("تاریخ تعدیل ذخیره شد", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                                SearchFactureButt_Click(SearchFactureButt, Nothing)
                                            Else
                                                'مشكل در ذخيره سازي
                                                MsgBox("خطای نرم افزاری.لطفا با پشتیبانی تماس حاصل نمایید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                            End If
                                        Else
                                            Exit Sub
                                        End If
                                    End If
                                End If

                            Case StoreIDsCol.Name
                                If CBFactoreType.SelectedValue = enumFactureType.Post_No_OF Then
                                    theInputBox.Close()
                                    theInputBox.NumberOnly = False
                                    theInputBox.Panel_Date.Visible = False
                                    theInputBox.Text = "شناسه فروشگاه"
                                    theInputBox.InputLb.Text = "شناسه فروشگاه:"
                                    theInputBox.InputTxt.Visible = True
                                    theInputBox.InputTxt.TextAlign = HorizontalAlignment.Center
                                    theInputBox.InputTxt.RightToLeft = RightToLeft.No
                                    If Not sender.Rows(e.RowIndex).Cells(StoreIDsCol.Name).Value Is DBNull.Value Then
                                        theInputBox.Defualt_Txt = sender.Rows(e.RowIndex).Cells(StoreIDsCol.Name).Value
                                    End If
                                    If theInputBox.ShowDialog = DialogResult.OK Then
                                        If _Query("Update tblFactures Set StoreIDs='" & theInputBox.InputTxt.Text.Replace("'", "''") & "' WHERE FactureID='" & DGV_Facture.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", False, True, True, 30, False, True) Then
                                            MsgBox("شناسه فروشگاه زخیره شد", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                            SearchFactureButt_Click(SearchFactureButt, Nothing)
                                        Else
                                            'مشكل در ذخيره سازي
                                            MsgBox("خطای نرم افزاری.لطفا با پشتیبانی تماس حاصل نمایید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                        End If
                                    Else
                                        Exit Sub
                                    End If
                                End If

                            Case Col_POS.Name
                                If _Query("Update tblFactures Set POS=" & If(CBool(DGV_Facture.Rows(e.RowIndex).Cells(Col_POS.Name).EditedFormattedValue), "1", "0") & " WHERE FactureID='" & DGV_Facture.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", False, True, True, 30, False, True) Then
                                    MsgBox("POS زخیره شد", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                    SearchFactureButt_Click(SearchFactureButt, Nothing)
                                Else
                                    'مشكل در ذخيره سازي
                                    MsgBox("خطای نرم افزاری.لطفا با پشتیبانی تماس حاصل نمایید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                End If

                            Case Col_DeliveryTrackingCode.Name
                                If CBFactoreType.SelectedValue = enumFactureType.Post_Pishtaz_Official Or CBFactoreType.SelectedValue = enumFactureType.Post_Official Or CBFactoreType.SelectedValue = enumFactureType.TIPAX_Sefareshi Then
                                    theInputBox.Close()
                                    theInputBox.NumberOnly = True
                                    theInputBox.Panel_Date.Visible = False
                                    theInputBox.Text = "کد پیگیری پست"
                                    theInputBox.InputLb.Text = "کد پیگیری پست:"
                                    theInputBox.InputTxt.Visible = True
                                    theInputBox.InputTxt.TextAlign = HorizontalAlignment.Center
                                    If Not sender.Rows(e.RowIndex).Cells(Col_DeliveryTrackingCode.Name).Value Is DBNull.Value Then
                                        theInputBox.Defualt_Txt = sender.Rows(e.RowIndex).Cells(Col_DeliveryTrackingCode.Name).Value
                                    End If
                                    If theInputBox.ShowDialog = DialogResult.OK Then
                                        If _Query("Update " & ServerInfo.DBName & ".dbo.tblFactures Set DeliveryTrackingCode='" & theInputBox.InputTxt.Text.Replace("'", "''") & "' WHERE FactureID='" & DGV_Facture.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", False, True, True, 30, False, True) Then
                                            MsgBox("کد شناسایی پسته شهری زخیره شد", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                            SearchFactureButt_Click(SearchFactureButt, Nothing)
                                        Else
                                            MsgBox("خطای نرم افزاری.لطفا با پشتیبانی تماس حاصل نمایید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                        End If
                                    Else
                                        Exit Sub
                                    End If
                                End If

                            Case Col_Cost.Name
                                If Not CType(DGV_Facture.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value, Guid) = Nothing Then
                                    SelectedFactureCost.Close()
                                    SelectedFactureCost.FactureID = CType(DGV_Facture.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value, Guid)
                                    SelectedFactureCost._CustomerName = CType(DGV_Facture.Rows(e.RowIndex).Cells(Col_CustomerName.Name).Value, String)
                                    SelectedFactureCost._FactureNumber = CType(DGV_Facture.Rows(e.RowIndex).Cells(FactureNumberInYearCol.Name).Value, Integer)
                                    SelectedFactureCost.Text = "هزینه ثبت برای فاکتور شماره " & SelectedFactureCost._FactureNumber
                                    SelectedFactureCost.ShowDialog()
                                End If

                            Case Col_Cancel.Name
                                Dim Result As DialogResult = MsgBox("آیا میخواهید این فاکتور را ابطال نمایید؟", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                If Result = Windows.Forms.DialogResult.Yes Then
                                    If If(Not DGV_Facture.Rows(e.RowIndex).Cells(CancelCol.Name).Value Is DBNull.Value, CBool(DGV_Facture.Rows(e.RowIndex).Cells(CancelCol.Name).Value), False) Then
                                        MsgBox("میتوان ابطال را لغو نمود. لطفا بردارید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                    ElseIf CBFactoreType.SelectedValue = enumFactureType.Post_No_OF Then
                                        If If(Not (sender.Rows(e.RowIndex).Cells(Col_Confirmed.Name).Value Is DBNull.Value), CBool(sender.Rows(e.RowIndex).Cells(Col_Confirmed.Name).Value), False) Then
                                            Result = Windows.Forms.DialogResult.No
                                            MsgBox("امکان ابطال این قبض جهت تصویب وجود ندارد", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                        ElseIf If(Not (sender.Rows(e.RowIndex).Cells(Col_Ready.Name).Value Is DBNull.Value), CBool(sender.Rows(e.RowIndex).Cells(Col_Ready.Name).Value), False) Then
                                            Result = Windows.Forms.DialogResult.No
                                            MsgBox("امکان ابطال این قبض وجود ندارد", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                        ElseIf Result = Windows.Forms.DialogResult.Yes Then
                                            If _Query("" & OperatorID & " WHERE FactureID='" & sender.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", False, True, True, 30, False, True) Then
                                                MsgBox("قبض با موفقیت ابطال شد" & vbNewLine & "(امکان بازگشت قبض وجود ندارد و میتوانید با استفاده از لیست ابطال ها از ابطال گزارش دریافت نمایید)", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                            Else
                                                MsgBox("خطای نرم افزاری. لطفا با پشتیبانی تماس حاصل نمایید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                            End If
                                        End If
                                    ElseIf CBFactoreType.SelectedValue = enumFactureType.PayBill Then
                                        Dim CanCancel As Boolean = False
                                        If If(Not (sender.Rows(e.RowIndex).Cells(Col_Confirmed.Name).Value Is DBNull.Value), CBool(sender.Rows(e.RowIndex).Cells(Col_Confirmed.Name).Value), False) Then
                                            Result = Windows.Forms.DialogResult.No
                                            If MsgBox("امکان ابطال این قبض جهت تصویب وجود ندارد", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "") = MsgBoxResult.Yes AndAlso _Query("DeleteFacture '" & sender.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", False, True, True, 30, False, True) Then
                                                CanCancel = True
                                            End If
                                        ElseIf If(Not (sender.Rows(e.RowIndex).Cells(Col_Ready.Name).Value Is DBNull.Value), CBool(sender.Rows(e.RowIndex).Cells(Col_Ready.Name).Value), False) Then
                                            Result = Windows.Forms.DialogResult.No
                                            If MsgBox("امکان ابطال این قبض جهت تصویب وجود ندارد", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "") = MsgBoxResult.Yes AndAlso _Query("DeleteFacture '" & sender.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", False, True, True, 30, False, True) Then
                                                CanCancel = True
                                            End If
                                        ElseIf Result = Windows.Forms.DialogResult.Yes Then
                                            CanCancel = True
                                        End If
                                        If CanCancel Then
                                            If _Query("" & OperatorID & "" & sender.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", False, True, True, 30, False, True) Then
                                                MsgBox("قبض با موفقیت ابطال شد" & vbNewLine & "(امکان بازگشت قبض وجود ندارد و میتوانید با استفاده از لیست ابطال ها از ابطال گزارش دریافت نمایید)", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                            Else
                                                MsgBox("خطای نرم افزاری. لطفا با پشتیبانی تماس حاصل نمایید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                            End If
                                        End If
                                    Else
                                        If _Query("Update " & ServerInfo.DBName & "" & OperatorID & "" & sender.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", False, True, True, 30, False, True) Then
                                            _Query("" & sender.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", False, True, True, 30, False, True)
                                            _Query("" & sender.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", False, True, True, 30, False, True)
                                            Dim CancelRows As DataTable = _Query("" & sender.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", True, True, True, 30, False, True)
                                            For i As Integer = 0 To CancelRows.Rows.Count - 1
                                                _Query("" & CancelRows.Rows(i)("").ToString & "" &
                                                       If(CancelRows.Rows(i)("") IsNot DBNull.Value, "" & CancelRows.Rows(i)("").ToString & "'", "") & "" &
                                                       CancelRows.Rows(i)("") & "" &
                                                       If(CancelRows.Rows(i)("") Is DBNull.Value, "", CancelRows.Rows(i)("")) & "" &
                                                       If(CancelRows.Rows(i)("") IsNot DBNull.Value, CancelRows.Rows(i)(""), "") & "" &
                                                       CancelRows.Rows(i)("") & "" &
                                                       CancelRows.Rows(i)("") & "" &
                                                       If(CancelRows.Rows(i)("") IsNot DBNull.Value, "'" & CancelRows.Rows(i)("").ToString & "'", "") & "" &
                                                       CancelRows.Rows(i)("").ToString & "", False, True, True, 30, False, True)
                                            Next
                                            MsgBox("فاکتور با موفقیت ابطال شد" & vbNewLine & "(امکان بازگشت فاکتور وجود ندارد و میتوانید با استفاده از لیست ابطال ها از ابطال گزارش دریافت نمایید)", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                        Else
                                            MsgBox("خطای نرم افزاری. لطفا با پشتیبانی تماس حاصل نمایید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                        End If
                                    End If
                                End If

                            Case FactureNumberCol.Name, FactureNumberInMonthCol.Name, FactureNumberInYearCol.Name, EditCol.Name, ConvertCol.Name
                                If CBFactoreType.SelectedValue Is Nothing OrElse CBFactoreType.SelectedValue Is DBNull.Value OrElse TypeOf CBFactoreType.SelectedValue IsNot Integer Then
                                    MsgBox("لطفا ابتدا نوع قبض را انتخاب نمایید", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                Else
                                    If sender.Columns(e.ColumnIndex).Name = ConvertCol.Name Then
                                        SelectedFacture.Convert_Facture = True
                                        If CBFactoreType.SelectedValue = enumFactureType.Post_Official Then
                                            SelectedFacture.FactoreTypeID = 2
                                            Dim Dr As DataTable = _Query("SELECT VAT FROM tblFactureCosts WHERE FactureID='" & sender.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", True, True, True, 30, False, True)
                                            If Dr.Rows.Count > 0 AndAlso Dr.Rows(0).Item(0) <> enumCostLimit.MinValue Then
                                                MsgBox("پست سفارشی دیجیتال یا عادی شامل مالیات و عوارض محلی میباشد" & vbNewLine & "امکان ثبت بدون مالیات و عوارض ارزش افزوده وجود ندارد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                                Exit Sub
                                            End If
                                        End If
                                    End If

                                    CustomerDefaultData = Nothing
                                    Dim CurrentFacture As SelectedFacture = New SelectedFacture
                                    CurrentFacture.FactoreTypeID = CBFactoreType.SelectedValue
                                    If sender.Columns(e.ColumnIndex).Name = ConvertCol.Name Then
                                        CurrentFacture.Convert_Facture = True
                                        If CBFactoreType.SelectedValue = enumFactureType.Post_Official Then CurrentFacture.FactoreTypeID = 2
                                    End If
                                    Dim DT As DataTable
                                    Dim DTT As DataTable
                                    If CurrentFacture.FactoreTypeID = 2 Then
                                        DT = _Query("SELECT FacturePostNoOfDetails.* FROM FacturePostNoOfDetails WHERE FacturePostNoOfDetails.FactureID='" & sender.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", True, True, True, 30, False, True)
                                        If DT.Rows.Count > 0 AndAlso (DT.Rows(0).Item("Value") < enumCostLimit.MinValue Or Not DT.Rows(0).Item("IsPure")) Then
                                            MsgBox("امکان کسر هزینه روی این صورت حساب وجود ندارد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                            CurrentFacture.Butt_SaveFacture.Visible = False : CurrentFacture.Butt_Reset.Visible = False
                                        ElseIf DT.Rows.Count > 0 AndAlso Not DT.Rows(0)("IfPalce") Is DBNull.Value AndAlso CBool(DT.Rows(0)("IfPalce")) Then
                                            MsgBox("امکان کسر هزینه روی اماکن وجود ندارد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                        ElseIf DT.Rows.Count > 0 AndAlso Not DT.Rows(0)("") Is DBNull.Value AndAlso DT.Rows(0)("") > DT.Rows(0)("") Then
                                            MsgBox("", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                            CurrentFacture.Butt_SaveFacture.Visible = False : CurrentFacture.Butt_Reset.Visible = False
                                        End If
                                    ElseIf CurrentFacture.FactoreTypeID = 14 Then
                                        If Not sender.Rows(e.RowIndex).Cells(FactureNumberInMonthCol.Name).Value Is DBNull.Value Then
                                            MsgBox("امکان این عملیات برای صورتحساب دوره ای وجود ندارد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                            CurrentFacture.Butt_SaveFacture.Visible = False : CurrentFacture.Butt_Reset.Visible = False
                                        Else
                                            If Not sender.Rows(e.RowIndex).Cells(Col_Ready.Name).Value Is DBNull.Value Then
                                                MsgBox("امکان این عملیات برای قبض های تصویب شده وجود ندارد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                            End If
                                        End If
                                    ElseIf CurrentFacture.FactoreTypeID = 15 Then
                                        If If(Not sender.Rows(e.RowIndex).Cells(CancelCol.Name).Value Is DBNull.Value, CBool(sender.Rows(e.RowIndex).Cells(CancelCol.Name).Value), False) Then
                                            DTT = _Query("SELECT FactureNumber,FluencyMonth,FluencyYear FROM Factures WHERE FactureID='" & sender.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value.ToString & "'", True, True, True, 30, False, True)
                                            If DTT.Rows.Count > 0 Then
                                                MsgBox("فاکتور انتخاب شده مربوط به سال مالی " & CInt(DTT.Rows(0).Item("FluencyYear")).ToString("####") & " میباشد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                            Else
                                                MsgBox("فاکتور انتخاب شده برای کارتخوان متعلق به رمز یا کارت شهروندی شما نمیباشد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                            End If
                                        Else
                                            'Warning
                                            If Not sender.Rows(e.RowIndex).Cells(Col_PagerNumber.Name).Value Is DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(Col_PagerNumber.Name).Value <> "" Then
                                                If Not MsgBox("برای فاکتور انتخاب شده پیگیری پست وارد شده است" & vbNewLine & "آیا میخواهید ادامه دهید؟", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "") = MsgBoxResult.Yes Then
                                                    Exit Sub
                                                End If
                                            ElseIf Not sender.Rows(e.RowIndex).Cells(Col_Ready.Name).Value Is DBNull.Value Then
                                                MsgBox("امکان این عملیات برای قبض های تصویب شده وجود ندارد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                            End If
                                        End If
                                    End If
                                    CurrentFacture.ro = CType(sender.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView).Row
                                    If CurrentFacture.FactoreTypeID = 14 Or CurrentFacture.FactoreTypeID = 15 Or CurrentFacture.FactoreTypeID = 16 Then
                                        If CurrentFacture.ro(StoreIDsCol.DataPropertyName) IsNot DBNull.Value Then
                                            BarcodeNumber = CStr(CurrentFacture.ro(StoreIDsCol.DataPropertyName))
                                            CurrentFacture.ro(StoreIDsCol.DataPropertyName) = DBNull.Value
                                        End If
                                    End If
                                    Dim Dt1 As DataTable = TblFactureDetailsWithLogin(GetFactureDetails(CurrentFacture.ro).ToArray)
                                    CustomerDefaultData.FactoreTypeID = CurrentFacture.FactoreTypeID
                                    For Each dr As DataRow In Dt1.Rows
                                        If dr.RowState = DataRowState.Deleted Or dr.RowState = DataRowState.Detached Then Continue For
                                        TotalCost += CLng((dr("Count") * dr("Cost")) / 100 * dr("IsPure"))
                                    Next
                                    CustomerDefaultData.thePayment = New Payment(0) {}
                                    If sender.Columns.Contains("") AndAlso sender.Rows(e.RowIndex).Cells("").Value IsNot Nothing AndAlso Not sender.Rows(e.RowIndex).Cells("").Value Is DBNull.Value Then
                                        Dim PaymentList As List(Of Payment) = New List(Of Payment)
                                        For Each PaymentText As String In sender.Rows(e.RowIndex).Cells("").Value.ToString.Split(",")
                                            Dim PaymentItem As New Payment
                                            PaymentItem.PayBillTypeID = PaymentText.Split(":")(0)
                                            PaymentItem.Amount = PaymentText.Split(":")(1)
                                            PaymentItem.RRN = PaymentText.Split(":")(2)
                                            PaymentItem.AccountID = PaymentText.Split(":")(3)
                                            If PaymentText.Split(":").Length > 4 AndAlso PaymentText.Split(":")(4) <> "" Then PaymentItem.DueDate = PaymentText.Split(":")(4)
                                            If PaymentText.Split(":").Length > 5 AndAlso PaymentText.Split(":")(5) <> "" Then PaymentItem.Description = PaymentText.Split(":")(5)
                                            If PaymentText.Split(":").Length > 6 AndAlso PaymentText.Split(":")(6) <> "" Then PaymentItem.PayTypeID = PaymentText.Split(":")(6)
                                            PaymentList.Add(PaymentItem)
                                        Next
                                        CustomerDefaultData.thePayment = PaymentList.ToArray
                                    End If
                                    Dim CustomerTDT As DataTable = New DataTable
                                    CurrentFacture.CBDetailAccountFacture.Enabled = False
                                    CurrentFacture.FactureDate = sender.Rows(e.RowIndex).Cells(FactureDateCol.Name).Value
                                    CurrentFacture.CBDetailAccountFacture.SelectedValue = DBNull.Value
                                    If CheckObjectAccess("00039") AndAlso Not DGV_Facture.Rows(e.RowIndex).Cells(DocCol.Name).Value Is DBNull.Value AndAlso DGV_Facture.Rows(e.RowIndex).Cells(DocCol.Name).Value IsNot Nothing Then CurrentFacture.CBDetailAccountFacture.Enabled = Not Convert.ToBoolean(DGV_Facture.Rows(e.RowIndex).Cells(DocCol.Name).Value)
                                    CustomerTDT = _Query("SELECT * FROM tblCustomerDetailAccounts WHERE FullName='" & sender.Rows(e.RowIndex).Cells(CustomerNameCol.Name).Value.ToString.Replace("'", "''") & "'", True, True, True, 30, False, True)
                                    If Not sender.Rows(e.RowIndex).Cells(CourierCostCol.Name).Value Is DBNull.Value Then
                                        If CBFactoreType.SelectedValue = enumFactureType.Post_Pishtaz_Official Or CBFactoreType.SelectedValue = enumFactureType.TIPAX_Sefareshi Then
                                            CurrentFacture.CourierTxt.Text = (0 - Convert.ToInt64(sender.Rows(e.RowIndex).Cells(CourierCostCol.Name).Value)).ToString("##,###,###,###")
                                        Else
                                            CurrentFacture.CourierTxt.Text = (Convert.ToInt64(sender.Rows(e.RowIndex).Cells(CourierCostCol.Name).Value)).ToString("##,###,###,###")
                                        End If
                                    End If
                                    If Not sender.Rows(e.RowIndex).Cells(FactureNumberInYearCol.Name).Value Is DBNull.Value Then
                                        CustomerDefaultData.Customer_Facture_Number_Year = sender.Rows(e.RowIndex).Cells(FactureNumberInYearCol.Name).Value
                                    End If
                                    If Not sender.Rows(e.RowIndex).Cells(DescriptionCol.Name).Value Is DBNull.Value Then
                                        CurrentFacture.DesTxt.Text = sender.Rows(e.RowIndex).Cells(DescriptionCol.Name).Value
                                    End If
                                    If Not sender.Rows(e.RowIndex).Cells(MarketerShareCol.Name).Value Is DBNull.Value Then
                                        CustomerDefaultData.Customer_Facture_MarketerShare = sender.Rows(e.RowIndex).Cells(MarketerShareCol.Name).Value
                                    End If
                                    If Not sender.Rows(e.RowIndex).Cells(MarketerCodeCol.Name).Value Is DBNull.Value Then
                                        CustomerDefaultData.Customer_Parameter_MarketerCode = sender.Rows(e.RowIndex).Cells(MarketerCodeCol.Name).Value
                                    End If
                                    If Not sender.Rows(e.RowIndex).Cells(Col_LogesticCode.Name).Value Is DBNull.Value Then
                                        CustomerDefaultData.Customer_Facture_LogesticCode = sender.Rows(e.RowIndex).Cells(Col_LogesticCode.Name).Value
                                    End If

                                    If Not sender.Rows(e.RowIndex).Cells(Col_Manhour.Name).Value Is DBNull.Value Then
                                        CustomerDefaultData.Customer_Facture_Manhour = sender.Rows(e.RowIndex).Cells(Col_Manhour.Name).Value
                                    End If
                                    If Not sender.Rows(e.RowIndex).Cells(BuyerCodeCol.Name).Value Is DBNull.Value Then
                                        CustomerDefaultData.Customer_Facture_BuyerCode = sender.Rows(e.RowIndex).Cells(BuyerCodeCol.Name).Value
                                    End If
                                    If Not sender.Rows(e.RowIndex).Cells(Col_Official.Name).Value Is DBNull.Value Then
                                        CustomerDefaultData.Customer_Facture_Official = sender.Rows(e.RowIndex).Cells(Col_Official.Name).Value
                                    End If
                                    If Not sender.Rows(e.RowIndex).Cells(Col_Reserved.Name).Value Is DBNull.Value Then
                                        CustomerDefaultData.Customer_Facture_Reserved = sender.Rows(e.RowIndex).Cells(Col_Reserved.Name).Value
                                    End If
                                    If Not sender.Rows(e.RowIndex).Cells(Col_Attachment.Name).Value Is DBNull.Value Then
                                        CustomerDefaultData.Customer_Facture_Attachment = sender.Rows(e.RowIndex).Cells(Col_Attachment.Name).Value
                                    End If
                                    If Not sender.Rows(e.RowIndex).Cells(BespokenIDsCol.Name).Value Is DBNull.Value AndAlso IsNumeric(sender.Rows(e.RowIndex).Cells(BespokenIDsCol.Name).Value) Then
                                        CustomerDefaultData.Customer_Facture_BespokenID = CInt(sender.Rows(e.RowIndex).Cells(BespokenIDsCol.Name).Value)
                                    End If
                                    If Not sender.Rows(e.RowIndex).Cells(LedgerIDCol.Name).Value Is DBNull.Value Then
                                        CustomerDefaultData.Customer_Facture_LadgerID = sender.Rows(e.RowIndex).Cells(LedgerIDCol.Name).Value
                                    End If
                                    If Not sender.Rows(e.RowIndex).Cells(Col_SaloonID.Name).Value Is DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(Col_SaloonID.Name).Value <> "" Then
                                        CustomerDefaultData.Customer_Facture_SaloonID = sender.Rows(e.RowIndex).Cells(Col_SaloonID.Name).Value
                                    End If
                                    If BarcodeNumber IsNot Nothing Then CurrentFacture.Txt_TrackingCode.Text = BarcodeNumber
                                    If CBFactoreType.SelectedValue = enumFactureType.Post_No_OF Then
                                        CurrentFacture.Txt_OfficialNumber.ReadOnly = True
                                        CurrentFacture.Txt_OfficialNumber.Visible = True
                                        If Not sender.Rows(e.RowIndex).Cells(Col_OfficialNumber.Name).Value Is DBNull.Value Then
                                            CurrentFacture.Txt_OfficialNumber.Text = sender.Rows(e.RowIndex).Cells(Col_OfficialNumber.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_Support.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_DocDoc = sender.Rows(e.RowIndex).Cells(Col_Support.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(FactureNumberInMonthCol.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_FluencyMonth = sender.Rows(e.RowIndex).Cells(FactureNumberInMonthCol.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_PagerNumber.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_PagerNumber = sender.Rows(e.RowIndex).Cells(Col_PagerNumber.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_POS.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_POS = sender.Rows(e.RowIndex).Cells(Col_POS.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_ContractNumber.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_ContractNo = sender.Rows(e.RowIndex).Cells(Col_ContractNumber.Name).Value
                                        End If
                                    ElseIf CBFactoreType.SelectedValue = enumFactureType.PayBill Then
                                        CustomerDefaultData.Customer_Facture_Official = True
                                        If Not sender.Rows(e.RowIndex).Cells(Col_DeliveryDate.Name).Value Is DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(Col_DeliveryDate.Name).Value <> "" Then
                                            CurrentFacture.Txt_SendDatePredection.Text = SetDateStr(sender.Rows(e.RowIndex).Cells(Col_DeliveryDate.Name).Value.ToString.Split(","))
                                        Else
                                            CurrentFacture.Txt_SendDatePredection.Text = Nothing
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(PayBillCol.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_PayBill = sender.Rows(e.RowIndex).Cells(PayBillCol.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_Support.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_DocDoc = sender.Rows(e.RowIndex).Cells(Col_Support.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(FactureNumberInMonthCol.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_PagerNumber = sender.Rows(e.RowIndex).Cells(FactureNumberInMonthCol.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_PagerNumber.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_FluencyMonth = sender.Rows(e.RowIndex).Cells(Col_PagerNumber.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_DeliveryTrackingCode.Name).Value Is DBNull.Value Then
                                            CurrentFacture.Txt_TrackingCode.Text = sender.Rows(e.RowIndex).Cells(Col_DeliveryTrackingCode.Name).Value
                                        Else
                                            CurrentFacture.Txt_TrackingCode.Text = Nothing
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_OfficialNumber.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_OfficialNumber = sender.Rows(e.RowIndex).Cells(Col_OfficialNumber.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(DeliveryDateCol.Name).Value Is DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(DeliveryDateCol.Name).Value <> "" Then
                                            CurrentFacture.PrintOfficialDate = sender.Rows(e.RowIndex).Cells(DeliveryDateCol.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_POS.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_POS = CBool(sender.Rows(e.RowIndex).Cells(Col_POS.Name).Value)
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_ContractNumber.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_ContractNo = CInt(sender.Rows(e.RowIndex).Cells(Col_ContractNumber.Name).Value)
                                        End If
                                    ElseIf CBFactoreType.SelectedValue = enumFactureType.Treaty Then
                                        If Not sender.Rows(e.RowIndex).Cells(Col_EstablishmentDate.Name).Value Is DBNull.Value Then
                                            CurrentFacture.Txt_EstablishmentDate.Text = CInt(sender.Rows(e.RowIndex).Cells(Col_EstablishmentDate.Name).Value).ToString("##/##/####")
                                        Else
                                            CurrentFacture.Txt_EstablishmentDate.Text = Nothing
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_EstablishmentDatePredection.Name).Value Is DBNull.Value Then
                                            CurrentFacture.Txt_EstablishmentDatePredection.Text = CInt(sender.Rows(e.RowIndex).Cells(Col_EstablishmentDatePredection.Name).Value).ToString("##/##/####")
                                        Else
                                            CurrentFacture.Txt_EstablishmentDatePredection.Text = Nothing
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_DeliveryTrackingCode.Name).Value Is DBNull.Value Then
                                            CurrentFacture.Txt_TrackingCode.Text = sender.Rows(e.RowIndex).Cells(Col_DeliveryTrackingCode.Name).Value
                                        Else
                                            CurrentFacture.Txt_TrackingCode.Text = Nothing
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_ContractNumber.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_ContractNumber = sender.Rows(e.RowIndex).Cells(Col_ContractNumber.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_OfficialNumber.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_FluencyMonth = sender.Rows(e.RowIndex).Cells(Col_OfficialNumber.Name).Value
                                        End If
                                    Else
                                        If Not sender.Rows(e.RowIndex).Cells(Col_Ready.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_Ready = CBool(sender.Rows(e.RowIndex).Cells(Col_Ready.Name).Value)
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_DeliveryDate.Name).Value Is DBNull.Value Then
                                            CurrentFacture.Txt_SendDatePredection.Text = CInt(sender.Rows(e.RowIndex).Cells(Col_DeliveryDate.Name).Value).ToString("##/##/####")
                                        Else
                                            CurrentFacture.Txt_SendDatePredection.Text = Nothing
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_Support.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_DocDoc = sender.Rows(e.RowIndex).Cells(Col_Support.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_OfficialNumber.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_FluencyMonth = sender.Rows(e.RowIndex).Cells(Col_OfficialNumber.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_EstablishmentDate.Name).Value Is DBNull.Value Then
                                            CurrentFacture.Txt_EstablishmentDate.Text = CInt(sender.Rows(e.RowIndex).Cells(Col_EstablishmentDate.Name).Value).ToString("##/##/####")
                                        Else
                                            CurrentFacture.Txt_EstablishmentDate.Text = Nothing
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_EstablishmentDatePredection.Name).Value Is DBNull.Value Then
                                            CurrentFacture.Txt_EstablishmentDatePredection.Text = CInt(sender.Rows(e.RowIndex).Cells(Col_EstablishmentDatePredection.Name).Value).ToString("##/##/####")
                                        Else
                                            CurrentFacture.Txt_EstablishmentDatePredection.Text = Nothing
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_FactureDate.Name).Value Is DBNull.Value Then
                                            CurrentFacture.Txt_FactureDate.Text = CInt(sender.Rows(e.RowIndex).Cells(Col_FactureDate.Name).Value).ToString("##/##/####")
                                        Else
                                            CurrentFacture.Txt_FactureDate.Text = Nothing
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_DeliveryTrackingCode.Name).Value Is DBNull.Value Then
                                            CurrentFacture.Txt_TrackingCode.Text = sender.Rows(e.RowIndex).Cells(Col_DeliveryTrackingCode.Name).Value
                                        Else
                                            CurrentFacture.Txt_TrackingCode.Text = Nothing
                                        End If

                                        If Not sender.Rows(e.RowIndex).Cells(Col_InvoiceNumber.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_PagerNumber = sender.Rows(e.RowIndex).Cells(Col_InvoiceNumber.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_InvoiceID.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_InvoiceID = sender.Rows(e.RowIndex).Cells(Col_InvoiceID.Name).Value
                                        End If
                                        If Not sender.Rows(e.RowIndex).Cells(Col_ContractNumber.Name).Value Is DBNull.Value Then
                                            CustomerDefaultData.Customer_Facture_ContractNo = CInt(sender.Rows(e.RowIndex).Cells(Col_ContractNumber.Name).Value)
                                        End If
                                    End If
                                    CurrentFacture.CustomerCode = If(CustomerTDT.Rows.Count > 0, CustomerTDT.Rows(0).Item("Customer_Code"), 0)
                                    CurrentFacture.TDiscountTxt.Text = Convert.ToInt64((sender.Rows(e.RowIndex).Cells(DiscountCol.Name).Value - TotalCost)).ToString("##,###,###,###")
                                    CurrentFacture.TTaxTxt.Text = Convert.ToInt64(sender.Rows(e.RowIndex).Cells(TaxCol.Name).Value).ToString("##,###,###,###")
                                    CBToday_CheckedChanged(CBToday, Nothing)
                                    If Not sender.Rows(e.RowIndex).Cells(DocCol.Name).Value Is DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(DocCol.Name).Value Then CurrentFacture.ReadOnlyFacture = True
                                    CurrentFacture.AmountAccess = PostPlusCostEnable
                                    CurrentFacture.TopLevel = False
                                    CurrentFacture.TopMost = True
                                    CurrentFacture.Location = New Point(0, 50)
                                    CurrentFacture.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                                    CurrentFacture.Width = Panel_Facture.Width
                                    CurrentFacture.Height = Panel_Facture.Height - 50
                                    CurrentFacture.Txt_TextChanged(CurrentFacture.TTaxTxt, Nothing)
                                    CurrentFacture.DGV_SelectedStuffs_Change = False
                                    CurrentFacture.TotalAmountChanged = False
                                    Dim MyTPP_Facture As TabPage = New TabPage()
                                    MyTPP_Facture.Text = "" & CBFactoreType.Text & "-" & CustomerDefaultData.Customer_Facture_Number_Year
                                    MyTPP_Facture.Name = "TP_" & CustomerDefaultData.Customer_Facture_Number_Year & "_" & CBFactoreType.SelectedValue
                                    CurrentFacture.Parent_Tab = MyTPP_Facture
                                    If TabControl_Factures.TabPages.IndexOfKey(MyTPP_Facture.Name) > -1 Then
                                        MsgBox("فاکتور انتخاب شده در صفحه دیگری باز میباشد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                        TabControl_Factures.SelectedIndex = TabControl_Factures.TabPages.IndexOfKey(MyTPP_Facture.Name)
                                    Else
                                        MyTPP_Facture.Controls.Add(CurrentFacture)
                                        TabControl_Factures.TabPages.Add(MyTPP_Facture)
                                        CurrentFacture.Dock = Windows.Forms.DockStyle.Fill
                                        TabControl_Factures.SelectedTab = MyTPP_Facture
                                        CurrentFacture.Show()
                                    End If
                                    LB_Search.BringToFront()
                                End If

                            Case DelCol.Name
                                Dim Result As DialogResult = MsgBox("آیا میخواهید از فاکتور حذف شود؟", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                If Result = Windows.Forms.DialogResult.Yes Then
                                    Dim FactureID As Guid = sender.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value
                                    If CBFactoreType.SelectedValue = enumFactureType.Post_Pishtaz_Official Or CBFactoreType.SelectedValue = enumFactureType.Post_Custom Or CBFactoreType.SelectedValue = enumFactureType.Post_Official Or CBFactoreType.SelectedValue = enumFactureType.CardReader Or CBFactoreType.SelectedValue = enumFactureType.CardCash Or CBFactoreType.SelectedValue = enumFactureType.TIPAX_Sefareshi Then
                                        Dim CostTable As DataTable = _Query("" & FactureID.ToString & "'", True, True, True, 30, False, True)
                                        If CBFactoreType.SelectedValue = enumFactureType.Post_Pishtaz_Official AndAlso CostTable.Rows.Count > 0 AndAlso CostTable.Rows(0)(0) < enumCostLimit.MinValue Then
                                            err_Str = ""
                                            If SelectedFacture.TDiscountTxt.Text = "" Then SelectedFacture.TDiscountTxt.Text = 0
                                        ElseIf CostTable.Rows.Count > 0 AndAlso Not CostTable.Rows(0)("") Is DBNull.Value Then
                                            err_Str = ""
                                        Else
                                            Deleted = _Query("" & FactureID.ToString & "'", False, True, True, 90, False, True)
                                        End If
                                    ElseIf CBFactoreType.SelectedValue = enumFactureType.Sale Or CBFactoreType.SelectedValue = enumFactureType.SaleReturn Or CBFactoreType.SelectedValue = enumFactureType.Purchase Or CBFactoreType.SelectedValue = enumFactureType.PurchaseReturn Or CBFactoreType.SelectedValue = enumFactureType.Proforma Or CBFactoreType.SelectedValue = enumFactureType.Consignment Then
                                        Deleted = _Query("" & FactureID.ToString & "'", False, True, True, 30, False, True)
                                    ElseIf CBFactoreType.SelectedValue = enumFactureType.ServiceFacture Then
                                        Deleted = _Query("" & FactureID.ToString & "'", False, True, True, 30, False, True)
                                    ElseIf CBFactoreType.SelectedValue = enumFactureType.Post_No_OF Then
                                        If If(Not sender.Rows(e.RowIndex).Cells(Col_Ready.Name).Value Is DBNull.Value, CBool(sender.Rows(e.RowIndex).Cells(Col_Ready.Name).Value), False) Then
                                            Result = Windows.Forms.DialogResult.No
                                            MsgBox("امکان ابطال این قبض وجود ندارد", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                        End If
                                        If If(Not sender.Rows(e.RowIndex).Cells(Col_Confirmed.Name).Value Is DBNull.Value, CBool(sender.Rows(e.RowIndex).Cells(Col_Confirmed.Name).Value), False) Then
                                            Result = Windows.Forms.DialogResult.No
                                            MsgBox("", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                        End If
                                        Dim CheckTable As DataTable = _Query("" & FactureID.ToString & "'", True, True, True, 30, False, True)
                                        If CheckTable.Rows.Count > 0 Then
                                            Result = Windows.Forms.DialogResult.No
                                            MsgBox("", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                        End If
                                        CheckTable = _Query("" & FactureID.ToString & "'", True, True, True, 30, False, True)
                                        If CheckTable.Rows.Count > 0 Then
                                            Result = Windows.Forms.DialogResult.No
                                            MsgBox("", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                        End If
                                        CheckTable = _Query("" & FactureID.ToString & "'", True, True, True, 30, False, True)
                                        If CheckTable.Rows.Count > 0 AndAlso Result = Windows.Forms.DialogResult.Yes Then
                                            Result = Windows.Forms.DialogResult.No
                                            Result = MsgBox("", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                        End If
                                        If Result = Windows.Forms.DialogResult.Yes Then
                                            Deleted = _Query("" & FactureID.ToString & "'", False, True, True, 30, False, True)
                                            Deleted = Deleted And _Query("Update " & ServerInfo.DBName & "" & FactureID.ToString & "'", False, True, True, 30, False, True)
                                        End If
                                    ElseIf CBFactoreType.SelectedValue = enumFactureType.PayBill Then
                                        If If(Not sender.Rows(e.RowIndex).Cells(Col_Ready.Name).Value Is DBNull.Value, CBool(sender.Rows(e.RowIndex).Cells(Col_Ready.Name).Value), False) Then
                                            Result = Windows.Forms.DialogResult.No
                                            MsgBox("", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                        End If
                                        If If(Not sender.Rows(e.RowIndex).Cells(Col_Confirmed.Name).Value Is DBNull.Value, CBool(sender.Rows(e.RowIndex).Cells(Col_Confirmed.Name).Value), False) Then
                                            Result = Windows.Forms.DialogResult.No
                                            MsgBox("", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                        End If
                                        If Result = Windows.Forms.DialogResult.Yes Then
                                            Deleted = _Query("" & FactureID.ToString & "'", False, True, True, 30, False, True)
                                        End If
                                    ElseIf CBFactoreType.SelectedValue = enumFactureType.Treaty Then
                                        If Not sender.Rows(e.RowIndex).Cells(Col_FactureDate.Name).Value Is DBNull.Value Then
                                            err_Str = ""
                                        Else
                                            Deleted = _Query("" & FactureID.ToString & "'", False, True, True, 30, False, True)
                                        End If
                                    End If
                                    If Deleted Then
                                        MsgBox("", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "")
                                        SearchFactureButt_Click(Nothing, Nothing)
                                    Else
                                        MsgBox(err_Str, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطا")
                                    End If
                                End If

                            Case DocRegCol.Name
                                If Not sender.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value Is DBNull.Value Then
                                    Dim FactureID As Guid = sender.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value
                                    Dim DocFactureDate As Integer = sender.Rows(e.RowIndex).Cells(FactureDateCol.Name).Value
                                    AddDocs.Close()
                                    AddDocs.Butt_Close.Visible = False
                                    AddDocs.Draft = False
                                    AddDocs.Facture_ID = FactureID
                                    AddDocs.Facture_Date = DocFactureDate
                                    AddDocs.rows = New DataRow() {CType(sender.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView).Row}
                                    If CBFactoreType.SelectedValue = enumFactureType.Post_Pishtaz_Official Or CBFactoreType.SelectedValue = enumFactureType.Post_Custom Or CBFactoreType.SelectedValue = enumFactureType.Post_Official Or CBFactoreType.SelectedValue = enumFactureType.CardReader Or CBFactoreType.SelectedValue = enumFactureType.CardCash Or CBFactoreType.SelectedValue = enumFactureType.TIPAX_Sefareshi Then
                                        AddDocs.theDocument.Number = -9
                                    ElseIf CBFactoreType.SelectedValue = enumFactureType.Sale Or CBFactoreType.SelectedValue = enumFactureType.SaleReturn Or CBFactoreType.SelectedValue = enumFactureType.Purchase Or CBFactoreType.SelectedValue = enumFactureType.PurchaseReturn Or CBFactoreType.SelectedValue = enumFactureType.Proforma Or CBFactoreType.SelectedValue = enumFactureType.Consignment Then
                                        AddDocs.theDocument.Number = -8
                                    ElseIf CBFactoreType.SelectedValue = enumFactureType.ServiceFacture Then
                                        AddDocs.theDocument.Number = -10
                                    Else
                                        Exit Sub
                                    End If
                                    AddDocs.Butt_Close.Visible = False
                                    If AddDocs.ShowDialog = DialogResult.OK Then SearchFactureButt_Click(SearchFactureButt, Nothing)
                                End If
                        End Select

                    End If
                End If
            Catch ex As Exception
                CatchMessage(ex, True)
            End Try
        End Sub

    End Class
End Namespace
