' Handles the delivery button on the invoice form by checking the selected invoice row, running
' one of several rule sets chosen by FactoreTypeID, and closing the form with a dialog result.
' Types 14 and 15 only look for linked records through a count query. Other types may first ask
' for a new edit date through the shared input dialog, then validate item rows and serial entries
' with declareToCheckUsed, then call a builder chosen by type. The chosen date (check_Date_) must
' be settled before the checks and the builder, because both receive it. A "^" in the builder's
' returned text is read as success.
Imports RenreNo
Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits Form

    ''' <summary>
    ''' Invoice line table read row by row for NumOfGrms, ItemIndex, Price and APIS_PO during the
    ''' checks.
    ''' </summary>
    Dim G_Facture As DataTable

    ''' <summary>
    ''' When True, the date prompt is shown even without the permission, and its default is the
    ''' invoice date itself rather than today's month and day.
    ''' </summary>
    Private HasDateBeenModified As Boolean

    ''' <summary>
    ''' The handler only acts when the sender's name matches DeliveryButt, so a button with another
    ''' name runs none of the branches.
    ''' </summary>
    Private Sub DeliveryButt_Click(ByVal sender As Button, ByVal e As System.EventArgs) Handles DeliveryButt.Click

        ' ro is the selected invoice row; every branch below reads fields from it, so nothing can
        ' proceed without it.
        If ro Is Nothing Then
            MsgBox("لا يمكن التسليم قبل تحديد الفاتورة", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question + MsgBoxStyle.Critical, "خطأ")
            Exit Sub
        End If

        Dim invoice_Creation_Date_ As String = ""
        Dim check_Date_ As Integer
        Dim forceChangeInvoiceEditDate As Boolean, errormsg As String

        ' Zero means no new date was chosen; later calls receive it as is and then fall back to
        ' FactureTime instead.
        check_Date_ = 0
        FactureTime = My_Time

        If sender.Name = DeliveryButt.Name Then
            ' The DBNull test comes first so AndAlso stops before a null field is converted to
            ' Boolean.
            If FactoreTypeID = 12 AndAlso ro("Cancled") IsNot DBNull.Value AndAlso ro("Cancled") Then
                MsgBox("لا يمكن التسليم فاتورة ملغية", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, "خطأ")
            Else
                If (FactoreTypeID = 14 Or FactoreTypeID = 15) Then
                    If (ro("CheckUsed") IsNot DBNull.Value AndAlso CBool(ro("CheckUsed"))) Then
                        MsgBox("لا يمكن التسليم فاتورة أحد منتجاتها مستعمل", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question + MsgBoxStyle.Critical, "تحذير")
                    Else
                        Dim SumoOfCollectionOfExportedOfficialPapersUnderInvoice As Boolean

                        ' The returned count is used directly as the condition, so any matching
                        ' row marks the invoice as linked.
                        If FactoreTypeID = 14 AndAlso sql_Execute("SELECT COUNT(*) FROM dbo.CustomersFactures WHERE FactureID='" & My_Date & "' AND DEV_ExportInvoiceVoucherID='" & ro("FactureID").ToString & "'", False, True, True, 30, False, True) Then
                            SumoOfCollectionOfExportedOfficialPapersUnderInvoice = True
                        ElseIf FactoreTypeID = 15 Then '(if it is Refund Supply, also we make sure the user will not delete a taxes collection by deleted its related invoice)
                            SumoOfCollectionOfExportedOfficialPapersUnderInvoice = sql_Execute("SELECT COUNT(*) FROM CustomersFactures WHERE RefundSupplyVoucherID='" & My_Date & "' AND InvoiceVoucher='" & ro("FactureID").ToString & "'", False, True, True, 30, False, True)
                        Else
                            SumoOfCollectionOfExportedOfficialPapersUnderInvoice = False
                        End If

                        ' A linked invoice closes the form with OK and exits at once, so no
                        ' builder runs and nothing is updated.
                        If SumoOfCollectionOfExportedOfficialPapersUnderInvoice Then
                            MsgBox("هذا المستند (فاتورة تسليم ) مرتبط بوصول جباية تم تصديره", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "تنبيه")

                            DialogResult = DialogResult.OK
                            Me.Close()

                            Exit Sub
                        Else
                            Dim i As MsgBoxResult = MsgBox("لم يتم التسليم لأن الحقل ""تم تغيير تاريخ التعديل لهذه الفاتورة لأجل شيء غير الطرح الكلي"" لم يطابق 1", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطأ")
                        End If
                    End If
                Else
                    ' Either the permission or an earlier date change forces the date prompt
                    ' before any checks run.
                    If G_HQ.CheckPermission("CheckUsed") Or HasDateBeenModified Then

                        ' The dialog is closed before its controls are set up and it is shown
                        ' modally below.
                        theInputBox.Close()
                        With theInputBox
                            .Text = "تغيير تاريخ فاتورة"
                            .Label23.Visible = False
                            .Label24.Visible = True
                            .LbBankID.Visible = False
                            .Panel_Date.Visible = True
                            .CB_Initial_Day.Visible = True
                            .CB_Initial_Month.Visible = True
                            .CB_Initial_Year.Visible = True
                            .CB_Initial_Year.Enabled = False
                            ' Dates are YYYYMMDD integers, so integer division by 10000 gives the
                            ' year; the year box is disabled, so only month and day can change.
                            .CB_Initial_Year.SelectedItem = FactureDate \ 10000
                            .CBBankID.Visible = False
                            .InputTxt.Visible = False
                            If HasDateBeenModified Then
                                .Defualt_Date = FactureDate
                            Else
                                ' Keeps the invoice year and takes month and day from My_Date,
                                ' because Mod 10000 leaves the MMDD part.
                                .Defualt_Date = (FactureDate \ 10000) * 10000 + My_Date Mod 10000
                            End If

                            .InputLb.Text = "تاريخ التعديل"
                        End With

                        Dim tR As DialogResult
                        ' Repeats until the user cancels, which resets check_Date_ to 0, or picks
                        ' a month and day not earlier than the invoice date.
                        Do
                            tR = theInputBox.ShowDialog()

                            If tR <> DialogResult.OK Then
                                check_Date_ = 0
                                Exit Do
                            End If

                            If IsNumeric(theInputBox.CB_Initial_Month.SelectedItem) And IsNumeric(theInputBox.CB_Initial_Day.SelectedItem) Then
                                ' Year, month and day are joined as text before conversion, so the
                                ' result is a YYYYMMDD number only when the month and day items
                                ' carry two digits each.
                                check_Date_ = CInt((FactureDate \ 10000) & theInputBox.CB_Initial_Month.SelectedItem & theInputBox.CB_Initial_Day.SelectedItem)

                                ' YYYYMMDD integers sort in calendar order, so a plain comparison
                                ' rejects earlier dates.
                                If FactureDate > check_Date_ Then
                                    MsgBox("لا يمكن أن يكون التاريخ الجديد أصغر من تاريخ إدراج الفاتورة", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, "خطأ")
                                Else
                                    forceChangeInvoiceEditDate = True
                                    Exit Do
                                End If
                            Else
                                MsgBox("يرجى اختيار الشهر واليوم", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, "خطأ")
                            End If
                        Loop
                    End If

                    'check if the items required weights are used or not
                    If FactoreTypeID = 2 Or FactoreTypeID = 3 Or FactoreTypeID = 7 Or FactoreTypeID = 8 Or FactoreTypeID = 12 Or FactoreTypeID = 11 Then 'project are not effected by the code below
                        ' RW holds distinct serial keys and tmpQtyArr the running amount for each
                        ' key at the same index; both persist across all rows of the invoice.
                        Dim RW As New List(Of Integer)
                        Dim tmpQtyArr As New List(Of Integer), itmInd As Integer

                        For RWRow_Index As Integer = 0 To G_Facture.Rows.Count - 1
                            ' Weighted rows get two checks: one with the chosen date or time, only
                            ' when the invoice is not dated today, and one with zeros; NumOfGrms \
                            ' 10 drops the last digit.
                            If G_Facture.Rows(RWRow_Index)("NumOfGrms") > 0 Then
                                If Not FactureDate = My_Date AndAlso Not declareToCheckUsed(G_Facture.Rows(RWRow_Index)("ItemIndex"), G_Facture.Rows(RWRow_Index)("NumOfGrms") \ 10, G_Facture.Rows(RWRow_Index)("Price"), errormsg, 0, check_Date_, If(check_Date_ = 0, FactureTime, 0)) Then
                                    MsgBox(errormsg, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطأ")
                                    Exit Sub
                                End If
                                If Not declareToCheckUsed(G_Facture.Rows(RWRow_Index)("ItemIndex"), G_Facture.Rows(RWRow_Index)("NumOfGrms") \ 10, G_Facture.Rows(RWRow_Index)("Price"), errormsg, 0, 0, 0) Then
                                    MsgBox(errormsg, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطأ")
                                    Exit Sub
                                End If
                            End If

                            If Not G_Facture.Rows(RWRow_Index).Item("APIS_PO") Is DBNull.Value Then 'the condition where we enter "APIS_PO" field if it is not DBNULL
                                ' Each line of APIS_PO is one serial entry; empty or non-numeric
                                ' entries are skipped below.
                                Dim ArrayOfSNs As String() = G_Facture.Rows(RWRow_Index).Item("APIS_PO").Split(vbCrLf) 'load the serial numbers as array to loop over them

                                For i As Integer = 0 To ArrayOfSNs.Length - 1
                                    If Not ArrayOfSNs(i) = "" AndAlso IsNumeric(ArrayOfSNs(i)) Then
                                        ' The last six digits form the key and the digits above
                                        ' them a multiplier: entry 2000123 at price 5 gives key
                                        ' 123 and amount 5 × (2 + 1) = 15; a later entry 123 adds
                                        ' 5 × 1, making 20.
                                        itmInd = RW.FindIndex(Function(itm) itm = ArrayOfSNs(i) Mod 1000000)
                                        If itmInd = -1 Then
                                            RW.Add(ArrayOfSNs(i) Mod 1000000)
                                            tmpQtyArr.Add(G_Facture.Rows(RWRow_Index).Item("Price") * ((ArrayOfSNs(i) \ 1000000) + 1))
                                            itmInd = tmpQtyArr.Count - 1
                                        Else
                                            tmpQtyArr(itmInd) += (G_Facture.Rows(RWRow_Index).Item("Price") * ((ArrayOfSNs(i) \ 1000000) + 1))
                                        End If

                                        If G_Facture.Rows(RWRow_Index).Item("NumOfGrms") > 0 Then
                                            ' The key is checked as item index key × 10 + 2 (key
                                            ' 123 gives 1232) against the running total so far, so
                                            ' repeated keys are checked against their growing sum.
                                            If Not FactureDate = My_Date AndAlso Not declareToCheckUsed(RW(itmInd) * 10 + 2, G_Facture.Rows(RWRow_Index).Item("NumOfGrms") \ 10, tmpQtyArr(itmInd), errormsg, 0, check_Date_, If(check_Date_ = 0, FactureTime, 0)) Then
                                                MsgBox(errormsg, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطأ")
                                                Exit Sub
                                            End If
                                            If Not declareToCheckUsed(RW(itmInd) * 10 + 2, G_Facture.Rows(RWRow_Index).Item("NumOfGrms") \ 10, tmpQtyArr(itmInd), errormsg, 0, 0, 0) Then
                                                MsgBox(errormsg, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطأ")
                                                Exit Sub
                                            End If
                                        End If
                                    End If
                                Next

                            End If

                        Next
                    End If

                    ' The builder is picked by type; a type in none of these lists leaves the text
                    ' empty, which has no "^" and so takes the error branch with Cancel.
                    If FactoreTypeID = 1 Or FactoreTypeID = 3 Or FactoreTypeID = 6 Or FactoreTypeID = 8 Or FactoreTypeID = 13 Or FactoreTypeID = 11 Then
                        invoice_Creation_Date_ = Build_HQDATA(ro("FactureID"), check_Date_)
                    ElseIf FactoreTypeID = 2 Or FactoreTypeID = 4 Or FactoreTypeID = 7 Or FactoreTypeID = 9 Or FactoreTypeID = 12 Or FactoreTypeID = 10 Then
                        invoice_Creation_Date_ = Build_HQDATA_labeled(ro("FactureID"), check_Date_)
                        ' Labeled invoices clear the flag, so the EditDate update below never runs
                        ' for these types.
                        forceChangeInvoiceEditDate = False
                    ElseIf FactoreTypeID = 5 Then
                        invoice_Creation_Date_ = Build_HQDATA_labeled_Project(ro("FactureID"), check_Date_)
                    End If

                    ' A "^" in the returned text marks success; otherwise the text itself is shown
                    ' as the error.
                    If invoice_Creation_Date_.Contains("^") Then
                        Dim dt As DataTable
                        If forceChangeInvoiceEditDate Then
                            ' Stores the current user and the chosen YYYYMMDD date on the invoice
                            ' record.
                            sql_Execute("UPDATE CustomersFactures SET EditUserID=" & G_HQ.CurrentUser.UserID & ", EditDate=" & check_Date_ & " WHERE FactureID='" & ro("FactureID").ToString & "'", False, True, True, 30, False, True)
                        End If

                        ' Both lookups are merged into one table, so a row from either table
                        ' counts as a linked journal record.
                        dt = sql_Execute("SELECT * FROM HQ_Info WHERE FacID='" & ro("FactureID").ToString & "'", True, True, True, 30, False, True)
                        dt.Merge(sql_Execute("SELECT * FROM Huq_pro_dat WHERE PID='" & ro("FactureID").ToString & "'", True, True, True, 30, False, True))
                        If dt.Rows.Count > 0 Then
                            Dim Ans As MsgBoxResult = MsgBox("هذه الفاتورة المؤمنة مرتبطة بإحدى المهام المضافة لدفتر اليومية" & vbCrLf & vbCrLf & "هل تريد سحب هذا السجل من دفتر اليومية ؟", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "")
                            ' The withdrawal runs only on Yes; the dialog result is OK whichever
                            ' answer is given.
                            If Ans = MsgBoxResult.Yes Then
                                Cancel_the_CasesOfUpdate_Loads(ro("FactureID"))
                                MsgBox(invoice_Creation_Date_, MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "تنبيه")
                            End If
                        Else
                            MsgBox("لم يتم العثور على مهمة مرتبطة بهذه الفاتورة لسحبها من دفتر اليومية", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "تنبيه")
                        End If

                        DialogResult = DialogResult.OK
                    Else
                        MsgBox(invoice_Creation_Date_, MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, "خطأ")
                        DialogResult = DialogResult.Cancel
                    End If

                    ' The form closes on both success and failure, and the caller tells them apart
                    ' by DialogResult.
                    Me.Close()
                End If
            End If
        End If

    End Sub

End Class
End Namespace
