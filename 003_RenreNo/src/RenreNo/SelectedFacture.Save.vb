' Saves the invoice being edited in this form. It first validates the form, then rebuilds the item
' list on MainFacture from the grid and copies the header fields onto it. It then dispatches on
' FactoreTypeID to one registration routine (FS_BillID, FS_BuyID, FS_SellID, FS_ConvertID,
' FS_RequestID, FS_PostID, Reger_DiligentFactures or Reger_InsuranceFactures). Every routine's
' DataTable is read the same way: Nothing means show and clear MsgString, one column means show
' the first cell, and more columns are copied back into MainFacture. An Exit Sub anywhere leaves
' the form open with nothing saved past that point. Reaching the end closes the form with
' DialogResult.OK.
Imports RenreNo.MainForm

Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits Form

    ''' <summary>
    ''' Handles the save button. MainFacture is filled step by step, so its fields must be set
    ''' before the registration routine for the invoice type reads it. The PPayname dialog, when
    ''' shown, runs between the header copy and the registration call. Any exception not caught by
    ''' the per-row handler reaches the outer Catch and is reported through MoneyBox, and the form
    ''' stays open.
    ''' </summary>
    Private Sub CButt_Click(sender As Button, e As EventArgs) Handles Butt_SaveFacture.Click
        Try

            ' An invoice with no grid rows is rejected before any state on MainFacture is touched.
            If DGV_SelectedStuffs.Rows.Count = 0 Then
                Dim mres As MsgBoxResult = MsgBox("فاکتور دارای کالا ثبت نشده ", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            End If
            ' A support status is required only when the total amount has changed. A combo with no
            ' selection can report either Nothing or DBNull, so both are tested.
            If TotalAmountChanged AndAlso (CB_SupportStatus.SelectedValue Is Nothing OrElse CB_SupportStatus.SelectedValue Is DBNull.Value) Then
                Dim mres As MsgBoxResult = MsgBox("نوع بک آپ مشخص نشده", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            End If
            ' A read-only invoice whose total changed can be saved only by a user who passes the
            ' TUserCanDo check, and only after a Yes/No confirmation. A user without that
            ' permission is stopped by the ElseIf branch below.
            If ReadOnlyFacture AndAlso TotalAmountChanged AndAlso TUserCanDo("مجاز به تغییرفروش") Then
                Dim res As DialogResult = MsgBox("قیمت کالای تحت کنترل قیمت های مصرف کننده تغییر خواهد کرد" & vbCrLf & "آیا مطمئن هستید؟", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید")
                If res = DialogResult.Yes Then
                    ' The LT_ID from the first row of this lookup keys the two FS_Monetary_Pdf
                    ' queries below. If the lookup returns no rows, dd.Rows(0) throws and the
                    ' outer Catch reports it.
                    Dim dd As DataTable = ReadSqlTable("SELECT LT_ID FROM mh_Factures WHERE  R_id IN ('" & ro("R_id").ToString & "')", True, True, True, 30, False, True)
                    Dim Facts As Object = ReadSqlTable("select FS_Monetary.F_ID from FS_Monetary INNER JOIN FS_MonetaryDesign ON FS_Monetary.MF_ID  = FS_MonetaryDesign.MF_ID " & _
                                                        "Where R_id IN ('" & ro("R_id").ToString & "')", False, True, True, 30, False, True)
                    Dim OldPDFfacts As DataTable = ReadSqlTable("select FS_Monetary_Pdf.F_ID from FS_Monetary_Pdf INNER JOIN FS_MonetaryDesign_Pdf ON FS_Monetary_Pdf.MF_ID  = FS_MonetaryDesign_Pdf.MF_ID " & _
                                                                    "Where R_id IN ('" & dd.Rows(0)("LT_ID").ToString.Replace("'", "''") & "')", True, True, True, 30, False, True)
                    ' The second Pdf query, joined to FS_MonetaryDesign instead of
                    ' FS_MonetaryDesign_Pdf, runs only when the first returns nothing.
                    If OldPDFfacts.Rows.Count = 0 Then
                        Dim OldFacts As Object = ReadSqlTable("select FS_Monetary_Pdf.F_ID from FS_Monetary_Pdf INNER JOIN FS_MonetaryDesign ON FS_Monetary_Pdf.MF_ID  = FS_MonetaryDesign.MF_ID " & _
                                                               "Where R_id IN ('" & dd.Rows(0)("LT_ID").ToString.Replace("'", "''") & "')", False, True, True, 30, False, True)
                    End If
                Else
                    Exit Sub
                End If
            ElseIf ReadOnlyFacture AndAlso TotalAmountChanged Then
                MsgBox("مجاز به این پردازش نمی باشید" & vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            End If

            ' The item list is rebuilt only when the grid, its descriptions or the total changed.
            ' Otherwise MainFacture.Selected_Cus_OP_List keeps whatever it already held, and the
            ' serial and count checks below are skipped.
            If DGV_Des_Changed Or DGV_SelectedStuffs_Change Or TotalAmountChanged Then
                ' Set when at least one qualifying row has no store. It is checked after the loop
                ' so the user sees a single confirmation instead of one per row.
                Dim Add_OverCommition As Boolean
                ' A fresh list is started so that Old_Count below counts only rows earlier in this
                ' same pass.
                MainFacture.Selected_Cus_OP_List = New List(Of Cus_OP)
                For Each row As DataGridViewRow In DGV_SelectedStuffs.Rows
                    Try

                        Dim Selected_Cus_Op As Cus_OP = New Cus_OP
                        ' The last decimal digit of the stuff ID picks the table to test: 1 uses
                        ' Sel_CusOps1, 0 uses Sel_CusOps0. If that table has any entry whose
                        ' FactureID is not 1, and the row has no store ID (DBNull or 0), the later
                        ' confirmation is armed.
                        If (row.Cells(StuffIDCol.Name).Value Mod 10 = 1 And Sel_CusOps1.Select("FactureID <> 1").Length > 0) Or _
                            (row.Cells(StuffIDCol.Name).Value Mod 10 = 0 And Sel_CusOps0.Select("FactureID <> 1").Length > 0) Then
                            If row.Cells(StoreIDCol.Name).Value Is DBNull.Value OrElse row.Cells(StoreIDCol.Name).Value = 0 Then
                                Add_OverCommition = True
                            End If
                        End If
                        ' MellatID is filled only when the cell is non-empty after quotes are
                        ' removed. CULng converts the whole cell text, so a value that does not
                        ' convert throws and the inner Catch stops the save.
                        If row.Cells(BespokenIDsCol.Name).Value IsNot DBNull.Value AndAlso row.Cells(BespokenIDsCol.Name).Value.ToString.Replace("'", "") <> "" Then
                            Selected_Cus_Op.MellatID = CULng(row.Cells(BespokenIDsCol.Name).Value)
                        Else
                            Selected_Cus_Op.MellatID = 0
                        End If
                        If row.Cells(StuffIDCol.Name).Value IsNot DBNull.Value Then Selected_Cus_Op.Code = row.Cells(StuffIDCol.Name).FormattedValue
                        If row.Cells(NumberCol.Name).Value IsNot DBNull.Value Then Selected_Cus_Op.Count = row.Cells(NumberCol.Name).Value
                        If row.Cells(StuffIDCol.Name).Value IsNot DBNull.Value Then Selected_Cus_Op.StuffID = row.Cells(StuffIDCol.Name).Value
                        ' Only stuff IDs ending in 0 or 1 are accepted. For example, 1234 Mod 10 =
                        ' 4 > 1 shows the error, logs it through MoneyBox and abandons the save.
                        If Selected_Cus_Op.StuffID Mod 10 > 1 Then
                            MsgBox("تعداد کالای خریداری شده اشتباه است ", MsgBoxStyle.Exclamation, "خطر")
                            Dim CountError As Exception = New Exception("تعداد کالای خریداری شده اشتباه است ")
                            MoneyBox(CountError, False)
                            Exit Sub
                        End If
                        If row.Cells(PriceCol.Name).Value IsNot DBNull.Value Then Selected_Cus_Op.UnitPrice = row.Cells(PriceCol.Name).Value
                        If row.Cells(StoreIDCol.Name).Value IsNot DBNull.Value Then Selected_Cus_Op.NumOfCusID = row.Cells(StoreIDCol.Name).Value
                        If row.Cells(TotalPriceCol.Name).Value IsNot DBNull.Value Then Selected_Cus_Op.FUnitPrice = row.Cells(TotalPriceCol.Name).Value
                        If row.Cells(DesCol.Name).Value IsNot DBNull.Value Then Selected_Cus_Op.Descriptions = row.Cells(DesCol.Name).Value
                        If row.Cells(Col_HideUnitCost.Name).Value IsNot DBNull.Value Then Selected_Cus_Op.HideCost = row.Cells(Col_HideUnitCost.Name).Value
                        If row.Cells(Col_ConsumerCode.Name).Value IsNot DBNull.Value Then Selected_Cus_Op.ConsumerCode = row.Cells(Col_ConsumerCode.Name).Value
                        If row.Cells(BespokenIDsCol.Name).Value IsNot DBNull.Value Then
                            ' The cell holds backtick-separated numbers. Each numeric piece that
                            ' equals a MellatID in Mellat_List adds that entry to Mellats, and
                            ' non-numeric or unmatched pieces are skipped.
                            Dim SerialNumbers As String() = row.Cells(BespokenIDsCol.Name).Value.ToString.Split("`"c)
                            Selected_Cus_Op.Mellats = New List(Of Cus_OPMellat)
                            For i As Integer = 0 To SerialNumbers.Length - 1
                                If IsNumeric(SerialNumbers(i)) Then
                                    Dim Index As Integer = Mellat_List.ToList.FindIndex(Function(s) s.MellatID = SerialNumbers(i))
                                    If Index > -1 Then
                                        Dim Selected_perNumber As Cus_OPMellat = Mellat_List(Index)
                                        ' Integer division by 1,000,000 keeps the leading digits
                                        ' of the piece: "3000017" \ 1000000 gives Count = 3. A
                                        ' piece above the Integer range makes CInt throw, which
                                        ' the inner Catch turns into an aborted save.
                                        Selected_perNumber.Count = CInt(SerialNumbers(i)) \ 1000000
                                        Selected_Cus_Op.Mellats.Add(Selected_perNumber)
                                    End If
                                End If
                            Next
                        End If
                        If row.Cells(PriceCol.Name).Value IsNot DBNull.Value Then Selected_Cus_Op.UnitPrice = row.Cells(PriceCol.Name).Value
                        If row.Cells(ExpDateCol.Name).Value IsNot DBNull.Value Then Selected_Cus_Op.ExpirationDate = row.Cells(ExpDateCol.Name).Value
                        If row.Cells(UnitIDCol.Name).Value IsNot DBNull.Value Then Selected_Cus_Op.UnitID = row.Cells(UnitIDCol.Name).Value
                        ' Stock checks run only for the listed invoice types. All other types add
                        ' the row without any count or serial check.
                        If FactoreTypeID = 2 Or FactoreTypeID = 8 Or FactoreTypeID = 7 Or FactoreTypeID = 8 Or FactoreTypeID = 11 Or FactoreTypeID = 12 Or FactoreTypeID = 5 Then
                            ' Old_Count is the sum of Count over rows already added in this pass
                            ' that match the current one through CalculateCusOP_Count. For
                            ' example, earlier matching rows with counts 2 and 3 give Old_Count =
                            ' 5, so a new row of 4 is checked as a need of 9.
                            Dim Cus_ops() As Cus_OP = MainFacture.Selected_Cus_OP_List.FindAll(AddressOf Selected_Cus_Op.CalculateCusOP_Count).ToArray()
                            Dim Old_Count As Integer = 0
                            If Not Cus_ops Is Nothing Then
                                If Cus_ops.Length > 0 Then
                                    For x As Integer = 0 To Cus_ops.Length - 1
                                        Old_Count += Cus_ops(x).Count
                                    Next
                                End If
                            End If
                            Dim SerialIDs As String
                            Dim RepairID As Long
                            ' The stock-level serial check runs only when FixRepaircBox is set,
                            ' the row has a store, and the grid itself changed. In that call
                            ' StuffID is passed as the first argument and NumOfCusID \ 10 as the
                            ' second, so 457 becomes 45.
                            If FixRepaircBox AndAlso Selected_Cus_Op.NumOfCusID > 0 AndAlso DGV_SelectedStuffs_Change Then
                                Dim MCount As Integer = Selected_Cus_Op.StuffID
                                Dim MNumberOfCusID As Integer = Selected_Cus_Op.NumOfCusID \ 10
                                Dim Newcount As Decimal = Selected_Cus_Op.Count + Old_Count
                                RepairID = 0
                                ' A false result from CheckSerialCount stops the whole save. The
                                ' current row is never added, and MainFacture keeps a partial
                                ' list.
                                If CheckSerialCount(MCount, MNumberOfCusID, Newcount, SerialIDs, RepairID, 0, 0) = False Then
                                    Dim MEssage As MsgBoxResult = MsgBox("تعداد سریال برای شماره کالای " & Selected_Cus_Op.Code & " شماره " & (Selected_Cus_Op.Count + Old_Count) & " کافی نمی باشد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                                    Exit Sub
                                End If
                            End If

                            ' The check is repeated for each component of the row. Old_Count is
                            ' reset per component and becomes the sum, over earlier rows holding a
                            ' matching component, of the row Count times that component's Count.
                            ' For example, an earlier row of Count 2 whose match has Count 3 adds
                            ' 6.
                            If Not Selected_Cus_Op.Mellats Is Nothing AndAlso Selected_Cus_Op.Mellats.Count > 0 Then
                                For i As Integer = 0 To Selected_Cus_Op.Mellats.Count - 1
                                    Old_Count = 0
                                    For x As Integer = 0 To MainFacture.Selected_Cus_OP_List.Count - 1
                                        If MainFacture.Selected_Cus_OP_List(x).Mellats Is Nothing Then
                                            Continue For
                                        End If
                                        Dim oldMellats As Cus_OPMellat() = MainFacture.Selected_Cus_OP_List(x).Mellats.FindAll(AddressOf Selected_Cus_Op.Mellats(i).CalculateCusOP_Serial).ToArray()
                                        If Not oldMellats Is Nothing AndAlso oldMellats.Length > 0 Then
                                            For y As Integer = 0 To oldMellats.Length - 1
                                                Old_Count += (MainFacture.Selected_Cus_OP_List(x).Count * oldMellats(y).Count)
                                            Next
                                        End If
                                    Next
                                    ' Component checks also need AppOptions.SerialControl. The
                                    ' first argument is the component's NumOfCusID times 10 plus
                                    ' 2, so 45 becomes 452. The needed amount is the current row
                                    ' Count plus Old_Count.
                                    If FixRepaircBox AndAlso AppOptions.SerialControl Then
                                        Dim MCount As Integer = Selected_Cus_Op.Mellats(i).NumOfCusID * 10 + 2
                                        Dim MNumberOfCusID As Integer = Selected_Cus_Op.NumOfCusID \ 10
                                        Dim Newcount As Decimal = Selected_Cus_Op.Count + Old_Count
                                        RepairID = 0
                                        If CheckSerialCount(MCount, MNumberOfCusID, Newcount, SerialIDs, RepairID, 0, 0) = False Then
                                            Dim MEssage As MsgBoxResult = MsgBox("کالای محتوی قطعه " & Selected_Cus_Op.Mellats(i).Code & " شماره " & Selected_Cus_Op.Count & " کافی نمی باشد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                                            Exit Sub
                                        End If
                                    End If
                                Next
                            End If
                        End If

                        ' The row is added only after every check for it has passed, so the next
                        ' rows' Old_Count sums see it.
                        MainFacture.Selected_Cus_OP_List.Add(Selected_Cus_Op)
                    Catch ex As Exception
                        ' A failing row is reported and the save stops here. It never reaches the
                        ' Add above, so the invoice is not registered with fewer items than the
                        ' grid shows.
                        MoneyBox(ex, True)
                        ' Exiting here skips the over-commission prompt and the rest of the save;
                        ' the form stays open.
                        Exit Sub
                    End Try
                Next
                ' Types 14, 15 and 16 never ask. For the others, a row flagged in the loop needs
                ' an explicit Yes before the save continues.
                If FactoreTypeID <> 14 AndAlso FactoreTypeID <> 15 AndAlso FactoreTypeID <> 16 AndAlso Add_OverCommition Then
                    Dim res As DialogResult = MsgBox("سریال CP در شماره رزرو کالاها فاقد سریال ارتقا می باشند آیا مطمئن هستید؟", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید")
                    If res <> DialogResult.Yes Then
                        Exit Sub
                    End If
                End If
            End If
            ' From here on, header fields are copied from the controls. The "NIL" marker is
            ' stripped from amount text before conversion.
            MainFacture.FactureDate = FactureDate
            ' An empty invoice number, or one containing "NIL", is stored as 0. The later
            ' permission and payment branches treat 0 as a new invoice. Non-numeric text makes
            ' Convert.ToInt64 throw into the outer Catch.
            MainFacture.InvoiceNumber = If(FactureNumberTxt.Text <> "" AndAlso Not FactureNumberTxt.Text.Contains("NIL"), Convert.ToInt64(FactureNumberTxt.Text), 0)
            MainFacture.TPrice = PriceTxt.Text.Replace("NIL", "")
            MainFacture.TTax = TaxTxt.Text.Replace("NIL", "")
            MainFacture.PTax = TTaxTxt.Text.Replace("NIL", "")
            ' Total discount is the sum of the two discount boxes, for example 200 + 50 = 250.
            MainFacture.Discount = Convert.ToInt64(TDiscountTxt.Text.Replace("NIL", "")) + Convert.ToInt64(DiscountTxt.Text.Replace("NIL", ""))
            If FactoreTypeID = 2 Or FactoreTypeID = 12 Then
                ' For types 2 and 12 the courier amount is stored negated: text "1500" becomes
                ' -1500.
                MainFacture.Courier = CLng(-CDbl(CourierTxt.Text.Replace("NIL", "")))
            Else
                MainFacture.Courier = CourierTxt.Text.Replace("NIL", "")
            End If
            ' Default topic. The type branches below overwrite it where a type needs another
            ' value.
            MainFacture.FactureTopicID = 5
            MainFacture.F_PayList = Payment_List.ToArray

            ' For these types, or a new invoice the user cannot price, or a zero total, the
            ' payment list is replaced by one payment of the whole total with PayBillTypeID 0.
            ' CLng rounds a fractional total.
            If FactoreTypeID = 6 Or FactoreTypeID = 8 Or FactoreTypeID = 9 Or FactoreTypeID = 7 _
                Or FactoreTypeID = 10 Or FactoreTypeID = 11 Or (Not AmountAccess And MainFacture.InvoiceNumber = 0) Or CDbl(TotalPriceTxt.Text) = 0 Then
                Dim Payments As List(Of Payment) = New List(Of Payment)
                Dim Payment As Payment = New Payment
                Payment.PayBillTypeID = 0
                Payment.Amount = CLng(TotalPriceTxt.Text)
                Payments.Add(Payment)
                MainFacture.F_PayList = Payments.ToArray
            End If
            MainFacture.HistoryID = LoginUser.ID
            MainFacture.BuyerID = CBBuyer.SelectedValue
            MainFacture.Descriptions = DesTxt.Text
            MainFacture.ShowOfficial = CB_Official.Checked
            MainFacture.ShowPrint = CB_Print.Checked
            MainFacture.ShowBack = CB_Support.Checked
            MainFacture.ShowPost = CB_Print.Checked
            MainFacture.ShowPos = CB_POS.Checked
            If FactoreTypeID = 14 Then
                ' GetItemChecked returns a Boolean, and a True Boolean converts to -1, so each
                ' checked box adds a negative weight. With boxes 0 and 2 checked the sum is -1 + 0
                ' - 4 = -5, and 0 - (-5) stores 5.
                MainFacture.SupportStatus = 0 - (CLB_Included.GetItemChecked(0) * 1 + CLB_Included.GetItemChecked(1) * 2 + CLB_Included.GetItemChecked(2) * 4)
            Else
                MainFacture.SupportStatus = If(CB_SupportStatus.SelectedValue Is Nothing OrElse CB_SupportStatus.SelectedValue Is DBNull.Value, 0, CB_SupportStatus.SelectedValue)
            End If
            MainFacture.RepairStatus = If(CB_RepairStatus.SelectedValue Is Nothing OrElse CB_RepairStatus.SelectedValue Is DBNull.Value, 0, CB_RepairStatus.SelectedValue)
            MainFacture.ShiftID = If(CB_PSP.SelectedValue Is Nothing OrElse CB_PSP.SelectedValue Is DBNull.Value, 0, CB_PSP.SelectedValue)
            MainFacture.SupportDescriptions = Txt_SupportDes.Text
            MainFacture.Param1 = Txt_Param1.Text
            MainFacture.Param2 = Txt_Param2.Text
            Dim ReserveCanceled As Boolean = False
            Dim Histories As Integer = 0
            ' Histories holds TH_DATE from the first history row of an already saved invoice, or
            ' stays 0 when there is none. It is compared with FactureDate just below.
            If InvoiceID <> Nothing Then
                Dim History As DataTable = ReadSqlTable("SELECT th_Buy.TH_DATE FROM TRH_Facture INNER JOIN th_Buy ON TRH_Facture.TH_ID = th_Buy.TH_ID  WHERE TRH_Facture.F_ID IN ('" & InvoiceID.ToString & "')", True, True, True, 30, False, True)
                If History.Rows.Count > 0 Then
                    Histories = History.Rows(0)("TH_DATE")
                End If
            End If
            ' Un-ticking the reserve box on a reserved type 2 or 12 invoice moves the invoice date
            ' to TodayDate. It also sets ReserveCanceled, which later adds a confirmation record
            ' after FS_SellID succeeds.
            If CB_Reserve.Visible AndAlso (FactoreTypeID = 12 Or FactoreTypeID = 2) AndAlso Not CB_Reserve.Checked AndAlso CB_Reserve.Checked <> MainFacture.Reserved Then
                MainFacture.FactureDate = TodayDate
                ReserveCanceled = True
            ElseIf CB_Reserve.Visible AndAlso CB_Reserve.Checked AndAlso InvoiceID <> Nothing AndAlso MainFacture.InvoiceNumber <> 0 AndAlso Histories >= FactureDate Then
                Dim mres As MsgBoxResult = MsgBox("فاکتور در انتظار قابل ثبت نیست." & vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            End If
            MainFacture.Reserved = CB_Reserve.Checked
            MainFacture.W_Attachment = CB_Attachment.Checked
            ' Types 6, 7, 8 and 9 are saved hidden. Type 15 overrides this below with the reserve
            ' box.
            MainFacture.ShowFactore = Not (FactoreTypeID = 7 Or FactoreTypeID = 9 Or FactoreTypeID = 6 Or FactoreTypeID = 8)
            MainFacture.EmergencyStatus = 0
            ' Type 15 takes any non-placeholder official number text. All other types also require
            ' it to be numeric, and fall back to 0.
            If FactoreTypeID = 15 Then
                If Txt_OfficialNumber.Visible AndAlso Txt_OfficialNumber.Text IsNot Nothing AndAlso Txt_OfficialNumber.Text <> "" AndAlso Txt_OfficialNumber.Text <> "در انتظار" Then
                    MainFacture.OfficialNumber = Txt_OfficialNumber.Text
                Else
                    MainFacture.OfficialNumber = 0
                End If
            ElseIf Txt_OfficialNumber.Visible AndAlso Txt_OfficialNumber.Text IsNot Nothing AndAlso Txt_OfficialNumber.Text <> "" AndAlso Txt_OfficialNumber.Text <> "در انتظار" AndAlso IsNumeric(Txt_OfficialNumber.Text) Then
                MainFacture.OfficialNumber = Txt_OfficialNumber.Text
            Else
                MainFacture.OfficialNumber = 0
            End If
            If Txt_OfficialNumberPrim.Visible AndAlso Txt_OfficialNumberPrim.Text IsNot Nothing AndAlso Txt_OfficialNumberPrim.Text <> "" AndAlso Txt_OfficialNumberPrim.Text <> "در انتظار" AndAlso IsNumeric(Txt_OfficialNumberPrim.Text) Then
                MainFacture.OfficialNumberPrim = Txt_OfficialNumberPrim.Text
            Else
                MainFacture.OfficialNumberPrim = 0
            End If

            ' An invoice without ro or without an R_id gets an empty Guid. The type 14 address
            ' check below treats that as a new invoice.
            MainFacture.RowID = If(ro Is Nothing OrElse ro("R_id") Is DBNull.Value, CType(Nothing, Guid), ro("R_id"))
            ' Type 16 stores the contract text as ContractNumber. Other types store a numeric
            ' contract number in EmergencyStatus, which was reset to 0 just above.
            If FactoreTypeID = 16 Then
                If Txt_ContractNumber.Text IsNot Nothing AndAlso Txt_ContractNumber.Text <> "" Then
                    MainFacture.ContractNumber = Txt_ContractNumber.Text
                End If
            ElseIf Txt_ContractNumber.Text IsNot Nothing AndAlso Txt_ContractNumber.Text <> "" AndAlso IsNumeric(Txt_ContractNumber.Text) Then
                MainFacture.EmergencyStatus = Txt_ContractNumber.Text
            End If
            ' This ElseIf chain stops at the first rule that matches. Each rule shows its message
            ' and exits, except the last, which asks Yes/No, so only one complaint is shown per
            ' click. Type 14 and 16 invoices need CB_ConsumerID, and the others need
            ' CBDetailAccountFacture.
            If Not (FactoreTypeID = 14 Or FactoreTypeID = 16) AndAlso CBDetailAccountFacture.SelectedValue Is Nothing Then
                Dim res As MsgBoxResult = MsgBox("مرجع حساب انتخاب نشده" + vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            ElseIf (FactoreTypeID = 14 Or FactoreTypeID = 16) AndAlso CB_ConsumerID.SelectedValue Is Nothing Then
                Dim res As MsgBoxResult = MsgBox("مرجع حساب انتخاب نشده" + vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub

            ElseIf (Convert_Facture Or FactoreTypeID = 16) AndAlso (TotalPriceTxt.Text = "در انتظار" Or TotalPriceTxt.Text = "") Then
                Dim res As MsgBoxResult = MsgBox("قیمت فاکتور اشتباه می باشد" + vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            ElseIf Not CB_Official.Checked AndAlso (TTaxTxt.Text.Replace("NIL", "") > 0 Or TaxTxt.Text.Replace("NIL", "") > 0) Then
                MsgBox("فاکتور رسمی نشده نمی تواند دارای مالیات باشد ", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            ElseIf FactoreTypeID <> 16 AndAlso CB_Official.Checked AndAlso TDiscountTxt.Text > 0 AndAlso TTaxTxt.Text.Replace("NIL", "") = 0 Then
                MsgBox("فاکتور بعد از تخفیف نمی تواند مالیات نداشته باشد ", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            ElseIf FactoreTypeID = 14 AndAlso CB_Reserve.Checked AndAlso CB_Official.Checked AndAlso (TTaxTxt.Text.Replace("NIL", "") > 0 Or TaxTxt.Text.Replace("NIL", "") > 0) Then
                Dim res As MsgBoxResult = MsgBox("اگر فاکتور به صورت فروش ثبت شود مالیات محاسبه می شود" + vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            ElseIf CBDetailAccountFacture.SelectedValue IsNot Nothing AndAlso CB_ConsumerID.SelectedValue IsNot Nothing AndAlso CBDetailAccountFacture.SelectedValue = CB_ConsumerID.SelectedValue Then
                Dim res As MsgBoxResult = MsgBox("یکی از مراجع فاکتور اشتباه می باشد" + vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            ElseIf (FactoreTypeID = 2 Or FactoreTypeID = 12 Or FactoreTypeID = 7) AndAlso CB_RepairStatus.SelectedValue IsNot Nothing AndAlso (CB_RepairStatus.SelectedValue = 11 Or CB_RepairStatus.SelectedValue = 29) AndAlso Txt_Address.Text = "" Then
                MsgBox("آدرس گیرنده نامشخص می باشد" + vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            ElseIf (MainFacture.RowID = Nothing AndAlso FactoreTypeID = 14) AndAlso Txt_Address.Text <> "" AndAlso CB_Print.Checked = False Then
                MsgBox("فاکتور چاپ پستی نشده مقصد و آدرس پست نامشخص می باشد", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            ElseIf (FactoreTypeID = 2 Or FactoreTypeID = 12 Or FactoreTypeID = 7) AndAlso CB_RepairStatus.Enabled AndAlso CB_RepairStatus.SelectedValue Is Nothing Then
                Dim res As MsgBoxResult = MsgBox("وضعیت امداد انتخاب نشده" + vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            ElseIf (FactoreTypeID = 2 Or FactoreTypeID = 12 Or FactoreTypeID = 7) AndAlso Txt_OfficialNumber.Visible AndAlso Txt_OfficialNumber.Text.Replace("در انتظار", "") <> "" AndAlso Not CB_Official.Checked Then
                MsgBox("فاکتور دارای رسمی جانبی بدون ثبت فاکتور رسمی قابل ثبت نمی باشد " & vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            ElseIf FactoreTypeID = 14 AndAlso CB_Print.Checked AndAlso Txt_Address.Text = "" Then
                Dim res As MsgBoxResult = MsgBox("برای فاکتور پستی شماره سامانه پستی و آدرس گیرنده پستی باید وارد شود" + vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            ElseIf FactoreTypeID = 15 AndAlso (Txt_OfficialNumberPrim.Text.Replace("در انتظار", "") <> "" OrElse Txt_OfficialNumber.Text.Replace("در انتظار", "") <> "" OrElse Txt_SendDatePredection.Text.Replace("در انتظار", "") <> "") AndAlso
                (ro Is Nothing OrElse (ro!R_ConveringFacture Is DBNull.Value OrElse ro!R_ConveringFacture Is DBNull.Value) OrElse Not ro!R_ConveringFacture OrElse Not ro!R_ConveringFacture) Then
                MsgBox("فاکتور رسمی و تحویلی خالی و برگشتی متصل باید از طریق سرویس تغییر وضعیت ثبت شود" + vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            ElseIf CB_Official.Checked AndAlso TTaxTxt.Text.Replace("NIL", "") = 0 AndAlso TaxTxt.Text.Replace("NIL", "") = 0 AndAlso Not FactoreTypeID = 10 AndAlso Not FactoreTypeID = 11 Then
                Dim res As DialogResult = MsgBox("فاکتور به صورت ریالی ثبت خواهد شد با این حال ادامه می دهید؟" + vbCrLf, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید")
                If res <> DialogResult.Yes Then Exit Sub
            End If
            ' The consumer object is created only when missing, so values set on an existing one
            ' earlier are kept.
            If MainFacture.F_Consumer Is Nothing Then MainFacture.F_Consumer = New ConsumerStandard
            If FactoreTypeID = 14 Or FactoreTypeID = 16 Then
                MainFacture.F_Consumer.ConsumerID = CB_ConsumerID.SelectedValue
            Else
                MainFacture.F_Consumer.ConsumerID = CBDetailAccountFacture.SelectedValue
            End If
            MainFacture.F_Consumer.Address = Txt_Address.Text

            Dim Buyer_Guid As New Guid
            ' The bill is looked up by ConsumerID \ 10, so consumer 4567 queries bill 456. With no
            ' row, Buyer_Guid stays the empty Guid.
            Dim BuyerData As DataTable = ReadSqlTable("SELECT Mh_Buy_Cons.Cons_ID FROM Mh_Buy_Cons INNER JOIN fs_Bills ON Mh_Buy_Cons.F_ID = fs_Bills.F_ID WHERE fs_Bills.B_ID =" & CStr(MainFacture.F_Consumer.ConsumerID \ 10), True, True, True, 30, False, True)
            If BuyerData.Rows.Count > 0 Then
                Buyer_Guid = BuyerData.Rows(0)("Cons_ID")
            End If
            ' When Txt_InvoiceNumber carries a Guid tag, it must equal the consumer found above.
            ' An empty lookup therefore mismatches any non-empty tag.
            If Not Txt_InvoiceNumber.Tag Is Nothing AndAlso CType(Txt_InvoiceNumber.Tag, Guid) <> Buyer_Guid Then
                MsgBox("مشتری اشتباه انتخاب شده" + vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                Exit Sub
            End If
            ' Types 1 and 3. The user needs one of the two permissions, unless the invoice is new
            ' (InvoiceNumber 0).
            If FactoreTypeID = 1 Or FactoreTypeID = 3 Then

                If TUserCanDo("CanShowFacture") Or TUserCanDo("ShowCusOPPurchase") _
                    Or MainFacture.InvoiceNumber = 0 Then
                    Dim res As DialogResult
                    ' A zero total skips payment entry. Otherwise a user with amount access edits
                    ' payments in PPayname. A user without access can save only a new invoice, and
                    ' is refused on an existing one.
                    If CDbl(TotalPriceTxt.Text) = 0 Then
                        res = DialogResult.OK
                    Else
                        If AmountAccess Then
                            ' PPayname is closed before it is reconfigured and shown again as a
                            ' modal dialog owned by this form. Its OK button is hidden when items
                            ' or total changed.
                            PPayname.Close()
                            PPayname.Order_Purchase = FactoreTypeID = 3
                            If DGV_SelectedStuffs_Change Or TotalAmountChanged Then
                                PPayname.OKButt.Visible = False
                            End If
                            res = PPayname.ShowDialog(Me)
                        ElseIf MainFacture.InvoiceNumber = 0 Then
                            res = DialogResult.OK
                        Else
                            Dim res1 As MsgBoxResult = MsgBox("فروشنده حق دخالت در قیمت را دارا نمی باشد" + vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                            Exit Sub
                        End If
                    End If

                    ' OK continues. Abort first runs Dentistry_Invoice.Exit_But_Click and then
                    ' still continues with the save. Any other result leaves the form open.
                    If res = DialogResult.OK Then
                    ElseIf res = DialogResult.Abort Then
                        Dentistry_Invoice.Exit_But_Click(Nothing, Nothing)
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
                If FactoreTypeID = 1 Then
                    MainFacture.FactureTopicID = 5
                ElseIf FactoreTypeID = 3 Then
                    MainFacture.FactureTopicID = 6
                End If
                ' A converted invoice goes through FS_BillID. Otherwise FS_BuyID is used, unless
                ' ro is a converting invoice whose grid changed; in that case nothing is
                ' registered and the existing number from FactureNumberYearTxt is only shown.
                If Convert_Facture Then
                    Dim Invoiced As DataTable = FS_BillID(MainFacture)
                    If Invoiced Is Nothing Then
                        ' MsgString holds the reason set by the failed routine. It is cleared
                        ' after display so the next failure starts empty.
                        Dim res0 As MsgBoxResult = MsgBox(MsgString, MsgOKCancel, CaptionStr)
                        MsgString = ""
                        Exit Sub
                    Else
                        If Invoiced.Columns.Count = 1 Then
                            MsgBox(Invoiced.Rows(0)(0), MsgOKCancel, CaptionStr)
                        Else
                            ' When several rows come back, each non-null column overwrites the
                            ' same fields, so the last row's values remain: column 0 the invoice
                            ' number, 2 BuyID, 3 the date, 5 F_BuyID.
                            For Each Row As DataRow In Invoiced.Rows
                                If Not Row(0) Is DBNull.Value Then MainFacture.InvoiceNumber = CLng(Row(0))
                                If Not Row(2) Is DBNull.Value Then MainFacture.BuyID = Row(2)
                                If Not Row(3) Is DBNull.Value Then MainFacture.FactureDate = CInt(Row(3))
                                If Not Row(5) Is DBNull.Value Then MainFacture.F_BuyID = CInt(Row(5))
                            Next
                            ' The message differs only in layout: users with the preview
                            ' permission get the right-to-left style.
                            If TUserCanDo("AccessPreviewList") Then
                                Dim res2 As MsgBoxResult = MsgBox("شماره فاکتور ثبت شده:" & MainFacture.F_BuyID & vbCrLf, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید")
                            Else
                                Dim res2 As MsgBoxResult = MsgBox("شماره فاکتور ثبت شده:" & MainFacture.F_BuyID & vbCrLf, MsgBoxStyle.OkOnly)
                            End If
                        End If
                    End If
                ElseIf ro Is Nothing OrElse ro("R_ConveringFacture") Is DBNull.Value OrElse (Not ro("R_ConveringFacture") And Not ro("R_ConveringFacture") = "True") OrElse Not DGV_SelectedStuffs_Change Then
                    MainFacture.MarketerID = CBBuyer.SelectedValue
                    MainFacture.FLogisiticID = CB_Logestic.SelectedValue
                    ' HasOutMoney is set when the document setting is a temporary receive, or when
                    ' an existing converting invoice is saved with its grid unchanged.
                    If DocSettings.FactureTypeID2 = DocRecType.Temporary_Receive OrElse (Not ro Is Nothing AndAlso Not DGV_SelectedStuffs_Change AndAlso ro("R_ConveringFacture")) Then
                        MainFacture.HasOutMoney = True
                    Else
                        MainFacture.HasOutMoney = False
                    End If
                    Dim Invoiced As DataTable = FS_BuyID(MainFacture)
                    If Invoiced Is Nothing Then
                        Dim res0 As MsgBoxResult = MsgBox(MsgString, MsgOKCancel, CaptionStr)
                        MsgString = ""
                        Exit Sub
                    Else
                        If Invoiced.Columns.Count = 1 Then
                            MsgBox(Invoiced.Rows(0)(0), MsgOKCancel, CaptionStr)
                        Else
                            For Each Row As DataRow In Invoiced.Rows
                                If Not Row(0) Is DBNull.Value Then MainFacture.InvoiceNumber = CLng(Row(0))
                                If Not Row(2) Is DBNull.Value Then MainFacture.BuyID = Row(2)
                                If Not Row(3) Is DBNull.Value Then MainFacture.FactureDate = CInt(Row(3))
                                If Not Row(5) Is DBNull.Value Then MainFacture.F_BuyID = CInt(Row(5))
                            Next
                            Dim res2 As MsgBoxResult = MsgBox("شماره فاکتور ثبت شده:" & MainFacture.F_BuyID & vbCrLf, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید")
                        End If
                    End If
                Else
                    Dim res As MsgBoxResult = MsgBox("شماره فاکتور ثبت شده:" & FactureNumberYearTxt.Text & vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "اطلاعات")
                End If
            ElseIf FactoreTypeID = 2 Or FactoreTypeID = 4 Or FactoreTypeID = 12 Or FactoreTypeID = 10 Then
                If TUserCanDo("CanShowFacture") Or TUserCanDo("ShowCusOPPurchase") _
                    Or MainFacture.InvoiceNumber = 0 Then
                    If CBBuyer.SelectedValue IsNot DBNull.Value AndAlso CBBuyer.SelectedValue > 0 Then
                        MainFacture.MarketerID = CBBuyer.SelectedValue
                    End If
                    Dim res As DialogResult
                    If MainFacture.FactureTopicID = 8 Or CDbl(TotalPriceTxt.Text) = 0 Then
                        res = DialogResult.OK
                    Else
                        If AmountAccess Then
                            ' If bills already exist for this invoice's RowID, the user must
                            ' confirm before editing payments again.
                            Dim BB As DataTable = ReadSqlTable("SELECT FS_Bills.B_ID FROM fs_Bills WHERE fs_Bills.F_ID IN ('" & MainFacture.RowID.ToString & "')", True, True, True, 30, False, True)
                            If BB.Rows.Count > 0 Then
                                If Not MsgBox("تعهد برای صندوقدار ثبت شده  موجود باشد آیا ادامه می دهید؟", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.YesNo, "اطلاعات") = MsgBoxResult.Yes Then
                                    Exit Sub
                                End If
                            End If
                            PPayname.Close()
                            ' Order_Purchase is set for types 2 and 12. The marketer share
                            ' controls are shown only when a marketer is set.
                            PPayname.Order_Purchase = (FactoreTypeID = 2 Or FactoreTypeID = 12)
                            If TotalAmountChanged = True Then
                                PPayname.OKButt.Visible = False
                            End If

                            If MainFacture.MarketerID > 0 Then
                                PPayname.Label3.Visible = True
                                PPayname.MarketerShareTxt.Visible = True
                            End If
                            res = PPayname.ShowDialog(Me)
                        Else
                            MsgBox("فروشنده حق دخالت در قیمت را دارا نمی باشد" + vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                            Exit Sub
                        End If
                    End If
                    If res = DialogResult.OK Then
                    ElseIf res = DialogResult.Abort Then
                        Dentistry_Invoice.Exit_But_Click(Nothing, Nothing)
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
                ' The number fields below accept only numeric, non-placeholder text, and fall back
                ' to 0. EmergencyStatus is reassigned here, replacing the value set before the
                ' validation chain.
                If Not Txt_InvoiceNumber.Text Is Nothing AndAlso Txt_InvoiceNumber.Text <> "" AndAlso Txt_InvoiceNumber.Text <> "در انتظار" AndAlso IsNumeric(Txt_InvoiceNumber.Text) Then
                    MainFacture.RCB_Num = Txt_InvoiceNumber.Text
                Else
                    MainFacture.RCB_Num = 0
                End If
                If Not Txt_ContractNumber.Text Is Nothing AndAlso Txt_ContractNumber.Text <> "" AndAlso Txt_ContractNumber.Text <> "در انتظار" AndAlso IsNumeric(Txt_ContractNumber.Text) Then
                    MainFacture.EmergencyStatus = Txt_ContractNumber.Text
                Else
                    MainFacture.EmergencyStatus = 0
                End If
                ' C_TrakingCode is packed as five parts separated by "NIL": tracking code, send
                ' date, establishment date, predicted establishment date and invoice date, each
                ' with "/" removed. For example "12/34" becomes "1234". This branch appends to
                ' whatever C_TrakingCode already holds.
                If Not Txt_TrackingCode.Text Is Nothing AndAlso Txt_TrackingCode.Text <> "" AndAlso Txt_TrackingCode.Text <> "در انتظار" AndAlso IsNumeric(Txt_TrackingCode.Text) Then
                    MainFacture.F_Consumer.C_TrakingCode = Txt_TrackingCode.Text
                End If
                MainFacture.F_Consumer.C_TrakingCode += "NIL"
                If Not Txt_SendDatePredection.Text Is Nothing AndAlso Txt_SendDatePredection.Text <> "" AndAlso Txt_SendDatePredection.Text <> "در انتظار" AndAlso IsNumeric(Txt_SendDatePredection.Text.Replace("/", "")) Then
                    MainFacture.SendDatePredection = Txt_SendDatePredection.Text.Replace("/", "")
                    MainFacture.F_Consumer.C_TrakingCode &= MainFacture.SendDatePredection
                End If
                MainFacture.F_Consumer.C_TrakingCode += "NIL"
                If Not Txt_EstablishmentDate.Text Is Nothing AndAlso Txt_EstablishmentDate.Text <> "" AndAlso Txt_EstablishmentDate.Text <> "در انتظار" AndAlso IsNumeric(Txt_EstablishmentDate.Text.Replace("/", "")) Then
                    MainFacture.F_Consumer.C_TrakingCode += Txt_EstablishmentDate.Text.Replace("/", "")
                End If
                MainFacture.F_Consumer.C_TrakingCode += "NIL"
                If Not Txt_EstablishmentDatePredection.Text Is Nothing AndAlso Txt_EstablishmentDatePredection.Text <> "" AndAlso Txt_EstablishmentDatePredection.Text <> "در انتظار" AndAlso IsNumeric(Txt_EstablishmentDatePredection.Text.Replace("/", "")) Then
                    MainFacture.F_Consumer.C_TrakingCode += Txt_EstablishmentDatePredection.Text.Replace("/", "")
                End If
                MainFacture.F_Consumer.C_TrakingCode += "NIL"
                If Not Txt_FactureDate.Text Is Nothing AndAlso Txt_FactureDate.Text <> "" AndAlso Txt_FactureDate.Text <> "در انتظار" AndAlso IsNumeric(Txt_FactureDate.Text.Replace("/", "")) Then
                    MainFacture.F_Consumer.C_TrakingCode += Txt_FactureDate.Text.Replace("/", "")
                End If
                ' Topic by type: 2 gives 5, 4 gives 6, 12 gives 7 and 10 gives 8.
                If FactoreTypeID = 2 Then
                    MainFacture.FactureTopicID = 5
                ElseIf FactoreTypeID = 4 Then
                    MainFacture.FactureTopicID = 6
                ElseIf FactoreTypeID = 12 Then
                    MainFacture.FactureTopicID = 7
                ElseIf FactoreTypeID = 10 Then
                    MainFacture.FactureTopicID = 8
                End If
                ' The bill ID is FactureDate \ 10000, so 12345678 queries bill 1234, and the
                ' record is also filtered by this invoice's InvoiceID.
                Dim F_BuyID As DataTable = ReadSqlTable("SELECT TH_Buy.TH_BUY FROM FS_Monetary INNER JOIN fs_Bills ON FS_Monetary.F_ID = fs_Bills.F_ID INNER JOIN th_Buy ON FS_Monetary.TH_ID = th_Buy.TH_ID WHERE fs_Bills.B_ID = " & CStr(FactureDate \ 10000) & " AND FS_Monetary.F_ID IN ('" & InvoiceID.ToString & "')", True, True, True, 30, False, True)
                If F_BuyID.Rows.Count > 0 AndAlso MainFacture.F_Consumer.Cons_ID <> Nothing AndAlso CType(F_BuyID.Rows(0)("Cons_ID"), Guid) <> MainFacture.F_Consumer.Cons_ID Then
                    Dim res As MsgBoxResult = MsgBox("خطا در اطلاعات تعهدات" & vbCrLf & "(BuyID)", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطر")
                    Exit Sub
                End If
                ' InvoiceID and the consumer are copied here because FS_ConvertID and FS_SellID
                ' read them from MainFacture.
                MainFacture.InvoiceID = InvoiceID
                If Not CB_ConsumerID.SelectedValue Is DBNull.Value Then MainFacture.ConsumerID = CB_ConsumerID.SelectedValue
                If Convert_Facture Then
                    Dim Invoiced As DataTable = FS_ConvertID(MainFacture)
                    If Invoiced Is Nothing Then
                        Dim res0 As MsgBoxResult = MsgBox(MsgString, MsgOKCancel, CaptionStr)
                        MsgString = ""
                        Exit Sub
                    Else
                        If Invoiced.Columns.Count = 1 Then
                            MsgBox(Invoiced.Rows(0)(0), MsgOKCancel, CaptionStr)
                        Else
                            ' Only the invoice number is read back from a conversion; the last row
                            ' wins.
                            For Each Row As DataRow In Invoiced.Rows
                                MainFacture.InvoiceNumber = CLng(Row(0))
                            Next
                            Dim res2 As MsgBoxResult = MsgBox("شماره فاکتور ثبت شده:" & MainFacture.InvoiceNumber & vbCrLf, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید")
                        End If
                    End If

                Else
                    If ro Is Nothing OrElse ro("R_ConveringFacture") Is DBNull.Value OrElse (Not ro("R_ConveringFacture") And Not ro("R_ConveringFacture") = "True") OrElse Not DGV_SelectedStuffs_Change Then
                        Dim Invoiced As DataTable = FS_SellID(MainFacture)
                        If Invoiced Is Nothing Then
                            Dim res0 As MsgBoxResult = MsgBox(MsgString, MsgOKCancel, CaptionStr)
                            MsgString = ""
                            Exit Sub
                        Else
                            If Invoiced.Columns.Count = 1 Then
                                MsgBox(Invoiced.Rows(0)(0), MsgOKCancel, CaptionStr)
                            Else
                                ' FS_SellID returns a wider table: column 0 the invoice number, 1
                                ' BuyID, 2 RowID, 4 the date, 10 F_BuyID.
                                For Each Row As DataRow In Invoiced.Rows
                                    If Not Row(0) Is DBNull.Value Then MainFacture.InvoiceNumber = CLng(Row(0))
                                    If Not Row(1) Is DBNull.Value Then MainFacture.BuyID = CInt(Row(1))
                                    If Not Row(2) Is DBNull.Value Then MainFacture.RowID = CType(Row(2), Guid)
                                    If Not Row(4) Is DBNull.Value Then MainFacture.FactureDate = CInt(Row(4))
                                    If Not Row(10) Is DBNull.Value Then MainFacture.F_BuyID = CInt(Row(10))
                                Next
                                ' Only a cancelled reservation records a confirmation row, and it
                                ' needs the RowID returned just above.
                                If ReserveCanceled Then
                                    Dim ress As Object = ReadSqlTable("Insert into FS_ConfirmationIDs (F_ID,R_ID,ConfirmationID) values (" & CStr(LoginUser.ID) & ", " & CStr(TodayDate) & ", '" & MainFacture.RowID.ToString & "')", False, True, True, 30, False, True)
                                End If
                                Dim res2 As MsgBoxResult = MsgBox("شماره فاکتور ثبت شده:" & MainFacture.F_BuyID & vbCrLf, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید")
                            End If
                        End If
                    Else
                        Dim res As MsgBoxResult = MsgBox("شماره فاکتور ثبت شده:" & FactureNumberYearTxt.Text & vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "اطلاعات")
                    End If
                End If
            ElseIf FactoreTypeID = 5 Then
                If Not (TUserCanDo("CanShowFacture") Or TUserCanDo("ShowCusOPPurchase") _
                    Or MainFacture.InvoiceNumber = 0) Then Exit Sub

                MainFacture.HasOutMoney = False
                Dim FS_ID As DataTable = FS_RequestID(MainFacture)
                If FS_ID Is Nothing Then
                    Dim res0 As MsgBoxResult = MsgBox(MsgString, MsgOKCancel, CaptionStr)
                    MsgString = ""
                    Exit Sub
                Else
                    If FS_ID.Columns.Count = 1 Then
                        Dim res1 As MsgBoxResult = MsgBox(FS_ID.Rows(0)(0), MsgOKCancel, CaptionStr)
                    Else
                        For Each Row As DataRow In FS_ID.Rows
                            If Not Row(0) Is DBNull.Value Then MainFacture.InvoiceNumber = CLng(Row(0))
                            If Not Row(2) Is DBNull.Value Then MainFacture.BuyID = CInt(Row(2))
                            If Not Row(3) Is DBNull.Value Then MainFacture.FactureDate = CInt(Row(3))
                        Next
                        Dim res As MsgBoxResult = MsgBox("شماره فاکتور ثبت شده:" & MainFacture.InvoiceNumber & vbCrLf, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید")
                    End If
                End If
            ElseIf FactoreTypeID = 6 Or FactoreTypeID = 8 Then
                If ro Is Nothing OrElse ro("R_ConveringFacture") Is DBNull.Value OrElse (Not ro("R_ConveringFacture") And Not ro("R_ConveringFacture") = "True") OrElse Not DGV_SelectedStuffs_Change Then
                    If FactoreTypeID = 6 Then
                        MainFacture.FactureTopicID = 5
                    ElseIf FactoreTypeID = 8 Then
                        MainFacture.FactureTopicID = 6
                    End If
                    MainFacture.MarketerID = CBBuyer.SelectedValue
                    MainFacture.FLogisiticID = CB_Logestic.SelectedValue

                    If ro IsNot Nothing AndAlso Not DGV_SelectedStuffs_Change AndAlso ro("R_ConveringFacture") Then
                        MainFacture.HasOutMoney = True
                    Else
                        MainFacture.HasOutMoney = False
                    End If
                    Dim FS_ID As DataTable = FS_BuyID(MainFacture)
                    If FS_ID Is Nothing Then
                        Dim res0 As MsgBoxResult = MsgBox(MsgString, MsgOKCancel, CaptionStr)
                        MsgString = ""
                        Exit Sub
                    Else
                        If FS_ID.Columns.Count = 1 Then
                            Dim res1 As MsgBoxResult = MsgBox(FS_ID.Rows(0)(0), MsgOKCancel, CaptionStr)
                        Else
                            For Each Row As DataRow In FS_ID.Rows
                                If Not Row(0) Is DBNull.Value Then MainFacture.InvoiceNumber = CLng(Row(0))
                                If Not Row(2) Is DBNull.Value Then MainFacture.BuyID = CInt(Row(2))
                                If Not Row(3) Is DBNull.Value Then MainFacture.FactureDate = CInt(Row(3))
                                If Not Row(5) Is DBNull.Value Then MainFacture.F_BuyID = CInt(Row(5))
                            Next
                            Dim res As MsgBoxResult = MsgBox("شماره فاکتور ثبت شده:" & MainFacture.F_BuyID & vbCrLf, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید")
                        End If
                    End If
                Else
                    Dim res As MsgBoxResult = MsgBox("شماره فاکتور ثبت شده:" & FactureNumberYearTxt.Text & vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "اطلاعات")
                End If
            ElseIf FactoreTypeID = 7 Or FactoreTypeID = 9 Then
                ' Unlike types 2, 4, 12 and 10, the tracking code is reset first, so it always
                ' holds exactly the five "NIL"-separated parts.
                MainFacture.F_Consumer.C_TrakingCode = ""
                If Not Txt_TrackingCode.Text Is Nothing AndAlso Txt_TrackingCode.Text <> "" AndAlso Txt_TrackingCode.Text <> "در انتظار" AndAlso IsNumeric(Txt_TrackingCode.Text) Then
                    MainFacture.F_Consumer.C_TrakingCode = Txt_TrackingCode.Text
                End If
                MainFacture.F_Consumer.C_TrakingCode += "NIL"
                If Not Txt_SendDatePredection.Text Is Nothing AndAlso Txt_SendDatePredection.Text <> "" AndAlso Txt_SendDatePredection.Text <> "در انتظار" AndAlso IsNumeric(Txt_SendDatePredection.Text.Replace("/", "")) Then
                    MainFacture.SendDatePredection = Txt_SendDatePredection.Text.Replace("/", "")
                    MainFacture.F_Consumer.C_TrakingCode &= MainFacture.SendDatePredection
                End If
                MainFacture.F_Consumer.C_TrakingCode += "NIL"
                If Not Txt_EstablishmentDate.Text Is Nothing AndAlso Txt_EstablishmentDate.Text <> "" AndAlso Txt_EstablishmentDate.Text <> "در انتظار" AndAlso IsNumeric(Txt_EstablishmentDate.Text.Replace("/", "")) Then
                    MainFacture.F_Consumer.C_TrakingCode += Txt_EstablishmentDate.Text.Replace("/", "")
                End If
                MainFacture.F_Consumer.C_TrakingCode += "NIL"
                If Not Txt_EstablishmentDatePredection.Text Is Nothing AndAlso Txt_EstablishmentDatePredection.Text <> "" AndAlso Txt_EstablishmentDatePredection.Text <> "در انتظار" AndAlso IsNumeric(Txt_EstablishmentDatePredection.Text.Replace("/", "")) Then
                    MainFacture.F_Consumer.C_TrakingCode += Txt_EstablishmentDatePredection.Text.Replace("/", "")
                End If
                MainFacture.F_Consumer.C_TrakingCode += "NIL"
                If Not Txt_FactureDate.Text Is Nothing AndAlso Txt_FactureDate.Text <> "" AndAlso Txt_FactureDate.Text <> "در انتظار" AndAlso IsNumeric(Txt_FactureDate.Text.Replace("/", "")) Then
                    MainFacture.F_Consumer.C_TrakingCode += Txt_FactureDate.Text.Replace("/", "")
                End If
                If ro Is Nothing OrElse ro("R_ConveringFacture") Is DBNull.Value OrElse (Not ro("R_ConveringFacture") And Not ro("R_ConveringFacture") = "True") OrElse Not DGV_SelectedStuffs_Change Then
                    If CB_ConsumerID.SelectedValue IsNot DBNull.Value Then MainFacture.ConsumerID = CB_ConsumerID.SelectedValue
                    ' Type 7 sets RCB_Num and topic 5. Type 9 sets only topic 6.
                    If FactoreTypeID = 7 Then
                        If Not Txt_InvoiceNumber.Text Is Nothing AndAlso Txt_InvoiceNumber.Text <> "" AndAlso Txt_InvoiceNumber.Text <> "در انتظار" AndAlso IsNumeric(Txt_InvoiceNumber.Text) Then
                            MainFacture.RCB_Num = Txt_InvoiceNumber.Text
                        Else
                            MainFacture.RCB_Num = 0
                        End If
                        MainFacture.FactureTopicID = 5
                    ElseIf FactoreTypeID = 9 Then
                        MainFacture.FactureTopicID = 6
                    End If
                    Dim Invoiced As DataTable = FS_SellID(MainFacture)
                    If Invoiced Is Nothing Then
                        Dim res0 As MsgBoxResult = MsgBox(MsgString, MsgOKCancel, CaptionStr)
                        MsgString = ""
                        Exit Sub
                    Else
                        If Invoiced.Columns.Count = 1 Then
                            MsgBox(Invoiced.Rows(0)(0), MsgOKCancel, CaptionStr)
                        Else
                            For Each Row As DataRow In Invoiced.Rows
                                If Not Row(0) Is DBNull.Value Then MainFacture.InvoiceNumber = CLng(Row(0))
                                If Not Row(1) Is DBNull.Value Then MainFacture.BuyID = CInt(Row(1))
                                If Not Row(4) Is DBNull.Value Then MainFacture.FactureDate = CInt(Row(4))
                                If Not Row(10) Is DBNull.Value Then MainFacture.F_BuyID = CInt(Row(10))
                            Next
                            Dim res As MsgBoxResult = MsgBox("شماره فاکتور ثبت شده:" & MainFacture.F_BuyID & vbCrLf, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید")
                        End If
                    End If
                Else
                    Dim res As MsgBoxResult = MsgBox("شماره فاکتور ثبت شده:" & FactureNumberYearTxt.Text & vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "اطلاعات")
                End If
            ElseIf FactoreTypeID = 13 Or FactoreTypeID = 11 Then
                ' Types 13 and 11: type 13 gets topic 7 and the payment dialog when the user has
                ' amount access. Type 11 gets topic 8 and goes straight on.
                If ro Is Nothing OrElse ro("R_ConveringFacture") Is DBNull.Value OrElse (Not ro("R_ConveringFacture") And Not ro("R_ConveringFacture") = "True") OrElse Not DGV_SelectedStuffs_Change Then
                    Dim res As DialogResult
                    If FactoreTypeID = 13 Then

                        MainFacture.FactureTopicID = 7
                        If AmountAccess Then
                            PPayname.Close()
                            PPayname.Order_Purchase = (FactoreTypeID = 11)
                            If DGV_SelectedStuffs_Change OrElse TotalAmountChanged Then
                                PPayname.OKButt.Visible = False
                            End If
                            res = PPayname.ShowDialog(Me)
                        Else
                            res = DialogResult.OK
                        End If
                    ElseIf FactoreTypeID = 11 Then
                        MainFacture.FactureTopicID = 8
                        res = DialogResult.OK
                    End If
                    ' Only OK registers through FS_BuyID. Any other result skips registration here
                    ' but still reaches the close at the end of the handler.
                    If res = DialogResult.OK Then
                        MainFacture.MarketerID = CBBuyer.SelectedValue
                        MainFacture.FLogisiticID = CB_Logestic.SelectedValue

                        If ro IsNot Nothing AndAlso Not DGV_SelectedStuffs_Change AndAlso ro("R_ConveringFacture") Then
                            MainFacture.HasOutMoney = True
                        Else
                            MainFacture.HasOutMoney = False
                        End If
                        Dim Invoiced As DataTable = FS_BuyID(MainFacture)
                        If Invoiced Is Nothing Then
                            Dim res0 As MsgBoxResult = MsgBox(MsgString, MsgOKCancel, CaptionStr)
                            MsgString = ""
                            Exit Sub
                        Else
                            If Invoiced.Columns.Count = 1 Then
                                MsgBox(Invoiced.Rows(0)(0), MsgOKCancel, CaptionStr)
                            Else
                                For Each Row As DataRow In Invoiced.Rows
                                    If Not Row(0) Is DBNull.Value Then MainFacture.InvoiceNumber = CLng(Row(0))
                                    If Not Row(2) Is DBNull.Value Then MainFacture.BuyID = Row(2)
                                    If Not Row(3) Is DBNull.Value Then MainFacture.FactureDate = CInt(Row(3))
                                    If Not Row(5) Is DBNull.Value Then MainFacture.F_BuyID = CInt(Row(5))

                                Next
                                Dim res2 As MsgBoxResult = MsgBox("شماره فاکتور ثبت شده:" & MainFacture.F_BuyID & vbCrLf, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید")
                            End If
                        End If
                    End If
                Else
                    Dim res As MsgBoxResult = MsgBox("شماره فاکتور ثبت شده:" & FactureNumberYearTxt.Text & vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "اطلاعات")
                End If
            ElseIf FactoreTypeID = 14 Then
                ' Type 14 clears ConsumerID. If ro already has a postal record, the user must
                ' confirm the data changed before saving again.
                MainFacture.ConsumerID = 0
                If Not ro Is Nothing AndAlso Not ro("PO_PostID") Is DBNull.Value Then
                    If Not MsgBox("مدارک پستی برای دندانپزشکی ثبت شده است آیا اطلاعات تغییر کرده است ؟" & vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.YesNo, "خطر") = MsgBoxResult.Yes Then Exit Sub
                End If
                If Not Txt_ContractNumber.Text Is Nothing AndAlso Txt_ContractNumber.Text <> "" AndAlso IsNumeric(Txt_ContractNumber.Text) Then
                    MainFacture.EmergencyStatus = Txt_ContractNumber.Text
                End If
                If Not Txt_TrackingCode.Text Is Nothing AndAlso Txt_TrackingCode.Text <> "" Then
                    MainFacture.TrakingCode = Txt_TrackingCode.Text
                End If
                ' A new type 14 invoice takes its BuyID from DentistryReceivedWarrantyID and topic
                ' 5.
                If MainFacture.InvoiceNumber = 0 Then
                    MainFacture.BuyID = DentistryReceivedWarrantyID
                    MainFacture.FactureTopicID = 5
                End If
                If AmountAccess And (TUserCanDo("CanShowFacture") Or TUserCanDo("ShowCusOPPurchase") _
                    Or MainFacture.InvoiceNumber = 0) Then
                    PPayname.Close()
                    PPayname.Order_Purchase = True
                    If DGV_SelectedStuffs_Change OrElse TotalAmountChanged Then
                        PPayname.OKButt.Visible = False
                    End If
                    If CBBuyer.SelectedValue IsNot DBNull.Value AndAlso CBBuyer.SelectedValue > 0 Then
                        PPayname.Label3.Visible = True
                        PPayname.MarketerShareTxt.Visible = True
                        MainFacture.MarketerID = CBBuyer.SelectedValue
                    Else
                        MainFacture.MarketerID = 0
                    End If
                    Dim res As DialogResult
                    ' A reserved type 14 invoice skips the payment dialog and gets one full-total
                    ' payment instead.
                    If CB_Reserve.Checked Then
                        Dim P_List As List(Of Payment) = New List(Of Payment)
                        Dim P As Payment = New Payment
                        P.PayBillTypeID = 0
                        P.Amount = CLng(TotalPriceTxt.Text)
                        P_List.Add(P)
                        MainFacture.F_PayList = P_List.ToArray
                        res = DialogResult.OK
                    Else
                        res = PPayname.ShowDialog(Me)
                    End If

                    If res = DialogResult.OK Then
                        ' Without the print box, the address is blanked in both the text box and
                        ' the consumer before FS_PostID runs.
                        If CB_Print.Checked = False Then
                            Txt_Address.Text = ""
                            MainFacture.F_Consumer.Address = ""
                        End If
                        Dim Invoiced As DataTable = FS_PostID(MainFacture)
                        If Invoiced Is Nothing Then
                            Dim res0 As MsgBoxResult = MsgBox(MsgString, MsgOKCancel, CaptionStr)
                            MsgString = ""
                            Exit Sub
                        Else
                            If Invoiced.Columns.Count = 1 Then
                                Dim res1 As MsgBoxResult = MsgBox(Invoiced.Rows(0)(0), MsgOKCancel, CaptionStr)
                            Else
                                For Each Row As DataRow In Invoiced.Rows
                                    If Not Row(0) Is DBNull.Value Then MainFacture.InvoiceNumber = CLng(Row(0))
                                    If Not Row(1) Is DBNull.Value Then MainFacture.BuyID = CInt(Row(1))
                                    If Not Row(1) Is DBNull.Value Then MainFacture.RowID = CType(Row(2), Guid)
                                    If Not Row(3) Is DBNull.Value Then MainFacture.FactureDate = CInt(Row(3))
                                Next
                                ' Every ID in Row_List_ID is recorded against the RowID just
                                ' returned, so this must run after the result rows are read.
                                If Not Row_List_ID Is Nothing AndAlso Row_List_ID.Count > 0 Then
                                    For i As Integer = 0 To Row_List_ID.Count - 1
                                        Dim ress As Object = ReadSqlTable("Insert into FS_ConfirmationIDs (F_ID,R_ID,ConfirmationID) values (" & CStr(LoginUser.ID) & ", '" & MainFacture.RowID.ToString & "', '" & Row_List_ID(i).ToString.Replace("'", "''") & "')", False, True, True, 30, False, True)
                                    Next
                                End If
                                Dim res2 As MsgBoxResult = MsgBox("شماره پست ثبت شده:" & MainFacture.InvoiceNumber & vbCrLf, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید")
                            End If
                        End If
                    ElseIf res = DialogResult.Abort Then
                        Dentistry_Invoice.Exit_But_Click(Nothing, Nothing)
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            ElseIf FactoreTypeID = 15 Then
                ' Type 15 replaces the visibility set earlier with the reserve box.
                MainFacture.ShowFactore = CB_Reserve.Checked
                MainFacture.W_Attachment = CB_Attachment.Checked
                MainFacture.ConsumerID = 0
                If Not Txt_SendDatePredection.Text Is Nothing AndAlso Txt_SendDatePredection.Text <> "" AndAlso Txt_SendDatePredection.Text <> "در انتظار" AndAlso IsNumeric(Txt_SendDatePredection.Text.Replace("/", "")) Then
                    MainFacture.SendDatePredection = Txt_SendDatePredection.Text.Replace("/", "")
                End If
                If Not Txt_ContractNumber.Text Is Nothing AndAlso Txt_ContractNumber.Text <> "" AndAlso IsNumeric(Txt_ContractNumber.Text) Then
                    MainFacture.EmergencyStatus = Txt_ContractNumber.Text
                End If
                If Not Txt_TrackingCode.Text Is Nothing AndAlso Txt_TrackingCode.Text <> "" Then
                    MainFacture.TrakingCode = Txt_TrackingCode.Text
                End If
                If Not Txt_InvoiceNumber.Text Is Nothing AndAlso Txt_InvoiceNumber.Text <> "" AndAlso Txt_InvoiceNumber.Text <> "در انتظار" AndAlso IsNumeric(Txt_InvoiceNumber.Text) Then
                    MainFacture.RCB_Num = Txt_InvoiceNumber.Text
                Else
                    MainFacture.RCB_Num = 0
                End If
                MainFacture.FactureTopicID = 5

                ' Items are sorted by Code before Reger_DiligentFactures. A Nothing code makes
                ' CompareTo throw into the outer Catch.
                MainFacture.Selected_Cus_OP_List.Sort(Function(item1, item2) item1.Code.CompareTo(item2.Code))
                Dim Result As DataTable = Reger_DiligentFactures(MainFacture)
                If Result Is Nothing Then
                    MsgBox(MsgString, MsgOKCancel, CaptionStr) : MsgString = ""
                    Exit Sub
                End If
                If Result.Columns.Count = 1 Then
                    Dim res1 As MsgBoxResult = MsgBox(Result.Rows(0)(0), MsgOKCancel, CaptionStr)
                Else
                    For Each Row As DataRow In Result.Rows
                        If Not Row(0) Is DBNull.Value Then MainFacture.InvoiceNumber = CLng(Row(0))
                        If Not Row(1) Is DBNull.Value Then MainFacture.BuyID = CInt(Row(1))
                        If Not Row(3) Is DBNull.Value Then MainFacture.FactureDate = CInt(Row(3))
                    Next
                    MsgBox("شماره فاکتور ثبت شده:" & MainFacture.InvoiceNumber & vbCrLf, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید")
                End If
            ElseIf FactoreTypeID = 16 Then
                ' Type 16 reuses the discount and percentage tax boxes as BonCarteEN and
                ' WarrantyTax.
                MainFacture.BonCarteEN = TDiscountTxt.Text.Replace("NIL", "") ' BonCarteEN
                MainFacture.WarrantyTax = TTaxTxt.Text.Replace("NIL", "")
                If Not Txt_TrackingCode.Text Is Nothing AndAlso Txt_TrackingCode.Text <> "" Then
                    MainFacture.TrakingCode = Txt_TrackingCode.Text
                End If
                MainFacture.FactureTopicID = 5
                If Not Txt_EstablishmentDate.Text Is Nothing AndAlso Txt_EstablishmentDate.Text <> "" AndAlso Txt_EstablishmentDate.Text <> "در انتظار" AndAlso IsNumeric(Txt_EstablishmentDate.Text.Replace("/", "")) Then
                    MainFacture.ValidationDate = Txt_EstablishmentDate.Text.Replace("/", "")
                End If
                If Not Txt_EstablishmentDatePredection.Text Is Nothing AndAlso Txt_EstablishmentDatePredection.Text <> "" AndAlso Txt_EstablishmentDatePredection.Text <> "در انتظار" AndAlso IsNumeric(Txt_EstablishmentDatePredection.Text.Replace("/", "")) Then
                    MainFacture.ExpireDate = Txt_EstablishmentDatePredection.Text.Replace("/", "")
                End If
                If AmountAccess And (TUserCanDo("CanShowFacture") Or TUserCanDo("ShowCusOPPurchase") _
                    Or MainFacture.InvoiceNumber = 0) Then
                    Dim res As DialogResult
                    ' Payments come from the boxes rather than a dialog: the base price, plus the
                    ' tax as a second payment with AccountID 2 when it is positive. For example,
                    ' 1000 and 90 give two payments.
                    Dim P_List As List(Of Payment) = New List(Of Payment)
                    Dim P As Payment = New Payment
                    P.PayBillTypeID = 0
                    P.Amount = CLng(TPriceTxt.Text.Replace("NIL", ""))
                    P_List.Add(P)
                    If CDbl(TaxTxt.Text.Replace("NIL", "")) > 0 Then
                        P = New Payment
                        P.PayBillTypeID = 0
                        P.Amount = CLng(TaxTxt.Text.Replace("NIL", ""))
                        P.AccountID = 2
                        P_List.Add(P)
                    End If
                    MainFacture.F_PayList = P_List.ToArray

                    res = DialogResult.OK
                    If res = DialogResult.OK Then
                        ' As for type 15, the items are sorted by Code before
                        ' Reger_InsuranceFactures. Its result columns are 0 the number, 1 RowID
                        ' and 2 the date.
                        MainFacture.Selected_Cus_OP_List.Sort(Function(item1, item2) item1.Code.CompareTo(item2.Code))
                        Dim Result As DataTable = Reger_InsuranceFactures(MainFacture)
                        If Result Is Nothing Then
                            Dim res0 As MsgBoxResult = MsgBox(MsgString, MsgOKCancel, CaptionStr) : MsgString = ""
                            Exit Sub
                        End If
                        If Result.Columns.Count = 1 Then
                            MsgBox(Result.Rows(0)(0), MsgOKCancel, CaptionStr)
                        Else
                            For Each Row As DataRow In Result.Rows
                                If Not Row(0) Is DBNull.Value Then MainFacture.InvoiceNumber = CLng(Row(0))
                                If Not Row(1) Is DBNull.Value Then MainFacture.RowID = CType(Row(1), Guid)
                                If Not Row(2) Is DBNull.Value Then MainFacture.FactureDate = CInt(Row(2))
                            Next
                            Dim res2 As MsgBoxResult = MsgBox("شماره فاکتور بیمه ثبت شده:" & MainFacture.InvoiceNumber & vbCrLf, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تایید")
                        End If
                    ElseIf res = DialogResult.Abort Then
                        Dentistry_Invoice.Exit_But_Click(Nothing, Nothing)
                    Else
                        Exit Sub
                    End If
                Else
                    Exit Sub
                End If
            End If
            ' Reached by every path that did not exit early, including a one-column message
            ' result. The caller always sees OK here.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MoneyBox(ex, True)
        End Try
    End Sub

End Class
End Namespace
