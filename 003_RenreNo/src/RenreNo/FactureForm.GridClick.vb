' Handles clicks in the facture grid, either opening the selected facture in FactureEditorForm for
' editing or deleting it after checks. For an edit, the clicked row's bound DataRow, its payments,
' a detail-account list and a buyer lookup are loaded into the shared BuildFacture and the
' editor's controls before the editor is shown modally. For a delete, the handler first asks the
' database whether the facture is linked to a sale invoice number and only runs the DeleteFacture
' procedure when it is not. Both branches refresh the grid through ViewBTN_Click afterwards.
Namespace RenreNo
Partial Public Class FactureForm
    Inherits System.Windows.Forms.Form

    Private Sub DGVFacture_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVFacture.CellClick
        Try
            ' A header click reports row index -1, and there is no bound row to read for it.
            If e.RowIndex = -1 Then Exit Sub
            If sender.Columns(e.ColumnIndex).Name = FactureNumberCol.Name Or sender.Columns(e.ColumnIndex).Name = EditCol.Name Then
                ' Any open editor is closed before its fields are refilled, and BuildFacture is
                ' replaced so no values from an earlier edit remain.
                FactureEditorForm.Close()
                BuildFacture = New FctureStruct With {.Type = FactureType.Edit}
                FactureEditorForm.ro = CType(sender.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
                ' The row's payments go through DoubleEntryGenerator; the non-deleted rows of the
                ' resulting table give the discount that is later subtracted from the grid's
                ' discount.
                Dim DblContition = DoubleEntryGenerator(GetListOfPayments(FactureEditorForm.ro).ToArray)
                Dim Discount As Long
                For Each Row As DataRow In DblContition.Rows
                    If Row.RowState = DataRowState.Deleted Or Row.RowState = DataRowState.Detached Then Continue For
                    ' Late-bound arithmetic yields a Double that is rounded to Integer, for
                    ' example 2 * 3 * 50 / 100 = 3, and 1 * 1 * 250 / 100 = 2.5 becomes 2 under
                    ' round-half-to-even.
                    Dim NewDiscount As Integer = Row("InvoiceCount") * Row("Factor") * Row("Amount") / 100
                    Discount += NewDiscount
                Next

                ' With no FactureDetails text, the editor gets one default Payment rather than an
                ' empty array.
                BuildFacture.Pays = New Payment(0) {}
                If sender.Columns.Contains("FactureDetails") AndAlso sender.Rows(e.RowIndex).Cells("FactureDetails").Value IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells("FactureDetails").Value IsNot DBNull.Value Then
                    Dim Pays As New List(Of Payment)
                    ' FactureDetails is comma-separated entries, each colon-separated as
                    ' PayBillTypeID:Amount:RRN:AccountID, optionally followed by DueDate,
                    ' Description and PayTypeID; "1:5000:x:7" gives one payment with no optional
                    ' fields. An entry with fewer than four fields throws, and the Catch below
                    ' reports it.
                    Dim splitsstr = sender.Rows(e.RowIndex).Cells("FactureDetails").Value.ToString.Split(","c)
                    For i = 0 To splitsstr.Length - 1
                        Dim pay As New Payment
                        pay.PayBillTypeID = splitsstr(i).Split(":"c)(0)
                        pay.Amount = splitsstr(i).Split(":"c)(1)
                        pay.RRN = splitsstr(i).Split(":"c)(2)
                        pay.AccountID = splitsstr(i).Split(":"c)(3)
                        ' Optional fields are set only when present and non-empty, so trailing
                        ' empty segments leave the Payment defaults in place.
                        If splitsstr(i).Split(":"c).Length > 4 AndAlso splitsstr(i).Split(":"c)(4) <> "" Then pay.DueDate = splitsstr(i).Split(":"c)(4)
                        If splitsstr(i).Split(":"c).Length > 5 AndAlso splitsstr(i).Split(":"c)(5) <> "" Then pay.Description = splitsstr(i).Split(":"c)(5)
                        If splitsstr(i).Split(":"c).Length > 6 AndAlso splitsstr(i).Split(":"c)(6) <> "" Then pay.PayTypeID = splitsstr(i).Split(":"c)(6)
                        Pays.Add(pay)
                    Next
                    BuildFacture.Pays = Pays.ToArray
                End If

                ' Only accounts with Type 2 become rows of the combo's data source, with the group
                ' as the display text and the Key as the value.
                Dim DblCond = DetailAccountList.ToList.FindAll(Function(r) r.Type = 2).ToArray
                Dim Tbl = New DataTable
                Tbl.Columns.Add("CashBoxDetailName")
                Tbl.Columns.Add("CashBoxDetailID", GetType(Integer))
                For i = 0 To DblCond.Length - 1
                    Dim rw = Tbl.NewRow
                    rw("CashBoxDetailName") = DblCond(i).ValtetecAccountDetailGroup
                    rw("CashBoxDetailID") = DblCond(i).Key
                    Tbl.Rows.Add(rw)
                Next
                FactureEditorForm.CBDetailAccountFacture.DisplayMember = "CashBoxDetailName"
                FactureEditorForm.CBDetailAccountFacture.ValueMember = "CashBoxDetailID"
                FactureEditorForm.CBDetailAccountFacture.DataSource = Tbl
                FactureEditorForm.CBDetailAccountFacture.SelectedValue = DBNull.Value

                FactureEditorForm.CBDetailAccountFacture.Enabled = False
                FactureEditorForm.CBDetailAccountFacture.SelectedValue = DBNull.Value
                ' Finds buyers linked to any facture with the same customer name; single quotes
                ' are doubled so the name stays inside the SQL literal.
                Dim Onames = CType(FillDataTable("SELECT DISTINCT Buyers.BuyerID, Buyers.BuyerCode FROM Buyers INNER JOIN Factures ON Factures.BuyerCode = Buyers.BuyerCode WHERE Factures.CustomerName='" + sender.Rows(e.RowIndex).Cells(CustomerNameCol.Name).Value.ToString.Replace("'", "''") + "'", True, True, True, 30, False, True), DataTable)
                If sender.Rows(e.RowIndex).Cells(CourierCostCol.Name).Value IsNot DBNull.Value Then FactureEditorForm.CourierTxt.Text = CType(sender.Rows(e.RowIndex).Cells(CourierCostCol.Name).Value, Integer).ToString("N0")
                If sender.Rows(e.RowIndex).Cells(DescriptionCol.Name).Value IsNot DBNull.Value Then FactureEditorForm.DesTxt.Text = sender.Rows(e.RowIndex).Cells(DescriptionCol.Name).Value
                If sender.Rows(e.RowIndex).Cells(MarketerShareCol.Name).Value IsNot DBNull.Value Then BuildFacture.MarketerShare = sender.Rows(e.RowIndex).Cells(MarketerShareCol.Name).Value
                If sender.Rows(e.RowIndex).Cells(MarketerCodeCol.Name).Value IsNot DBNull.Value Then BuildFacture.MarketerCode = sender.Rows(e.RowIndex).Cells(MarketerCodeCol.Name).Value
                If sender.Rows(e.RowIndex).Cells(CostCenterCol.Name).Value IsNot DBNull.Value Then BuildFacture.CostCenterID = sender.Rows(e.RowIndex).Cells(CostCenterCol.Name).Value
                If sender.Rows(e.RowIndex).Cells(BuyerCodeCol.Name).Value IsNot DBNull.Value Then BuildFacture.BuyerID = sender.Rows(e.RowIndex).Cells(BuyerCodeCol.Name).Value
                ' The first matching BuyerID is used, or 0 when no buyer matches.
                FactureEditorForm.CustomerCode = If(Onames.Rows.Count > 0, Onames.Rows(0).Item("BuyerID"), 0)
                ' The editor shows the grid discount minus the summed discount, for example 10000
                ' - 3 = 9997.
                FactureEditorForm.TDiscountTxt.Text = CInt(sender.Rows(e.RowIndex).Cells(DiscountCol.Name).Value - Discount).ToString("N0")
                FactureEditorForm.TTaxTxt.Text = CInt(sender.Rows(e.RowIndex).Cells(TaxCol.Name).Value).ToString("N0")
                If FactureEditorForm.TDiscountTxt.Text = "" Then FactureEditorForm.TDiscountTxt.Text = 0
                ' The grid is reloaded only when the editor closes with OK.
                If FactureEditorForm.ShowDialog = DialogResult.OK Then ViewBTN_Click(SearchFactureButt, Nothing)
            ElseIf sender.Columns(e.ColumnIndex).Name = DelCol.Name Then
                Dim Ans As DialogResult = MsgBox("ایا حذف فاکتور را تایید میکنید.", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight, "!!! تایید")
                If Ans = DialogResult.Yes Then
                    Dim FactureID = CType(sender.Rows(e.RowIndex).Cells(FactureIDCol.Name).Value, Guid)
                    Dim IsValid As Boolean
                    ' Which radio button is checked selects the query branch; the three queries
                    ' are identical. If none is checked, IsValid stays False.
                    If RBOrder.Checked Or RBOrderReturn.Checked Or RBLendingOrder.Checked Or RBLendingOrderReturn.Checked Then
                        ' A null result from FillDataTable propagates through ?. and counts as
                        ' False.
                        IsValid = CType(FillDataTable("SELECT 1 FROM Facture_Detail_Header INNER JOIN Facture_Header ON Facture_Detail_Header.FatcureID = Facture_Header.FactureID WHERE Facture_Detail_Header.FatcureID='" + FactureID.ToString + "' AND Facture_Detail_Header.SaleInvoiceNo IS NOT NULL", True, True, True, 30, False, True), DataTable)?.Rows.Count > 0
                    ElseIf RBPurchase.Checked Or RBPurchaseReturn.Checked Or RBLendingPurchase.Checked Or RBLendingPurchaseReturn.Checked Then
                        IsValid = CType(FillDataTable("SELECT 1 FROM Facture_Detail_Header INNER JOIN Facture_Header ON Facture_Detail_Header.FatcureID = Facture_Header.FactureID WHERE Facture_Detail_Header.FatcureID='" + FactureID.ToString + "' AND Facture_Detail_Header.SaleInvoiceNo IS NOT NULL", True, True, True, 30, False, True), DataTable)?.Rows.Count > 0
                    ElseIf RBWastage.Checked Then
                        IsValid = CType(FillDataTable("SELECT 1 FROM Facture_Detail_Header INNER JOIN Facture_Header ON Facture_Detail_Header.FatcureID = Facture_Header.FactureID WHERE Facture_Detail_Header.FatcureID='" + FactureID.ToString + "' AND Facture_Detail_Header.SaleInvoiceNo IS NOT NULL", True, True, True, 30, False, True), DataTable)?.Rows.Count > 0
                    End If
                    ' A linked row with a SaleInvoiceNo blocks deletion, and the user is told to
                    ' remove that linked record first.
                    If IsValid Then
                        MsgBox("این فاکتور دارای یک ویرایش تصفیه‌حسابی درج‌شده است. جهت حذف فاکتور، ابتدا ویرایش تصفیه‌حسابی پیوسته را حذف کنید. " + vbNewLine + " ضمنا تصفیه انجام شده از طریق قسمت تصفیه حساب قابل مشاهده می باشد", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "پیام")
                        ViewBTN_Click(SearchFactureButt, Nothing)
                    Else
                        ' A second confirmation comes first, and AndAlso skips DeleteFacture
                        ' unless the answer is Yes. The grid refreshes only when ExecuteQuery
                        ' returns True.
                        If MsgBox("این فاکتور فاقد تصفیه حساب است، آیا مایل به حذف آن هستید؟", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight, "هشدار") = MsgBoxResult.Yes AndAlso A.ExecuteQuery("DeleteFacture @FactureID", False, True, True, 30UI, False, True, {New SqlClient.SqlParameter("@FactureID", FactureID)}) Then ViewBTN_Click(SearchFactureButt, Nothing)
                    End If
                End If
            End If
        Catch er As Exception
            ' Every exception from either branch, including malformed FactureDetails and failed
            ' casts, ends here.
            ShowErrorMessage(er, True)
        End Try
    End Sub
End Class
End Namespace
