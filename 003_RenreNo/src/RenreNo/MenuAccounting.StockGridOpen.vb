' Handles double-clicks on three stock grids that drill down in turn: a click on a store row in
' the main inventory grid shows that store's inventory, and a click on an inventory row shows the
' stuff grid. A click on a stuff row opens the NewFacture form for that row's facture. To open it,
' the handler queries GetFactures to pick a FactureType and loads the facture with GetNewFacture.
' It then fills NewFacture and FactureAccount from that row, including a discount net of per-item
' discounts and a payment list parsed from a delimited string. NewFacture.Widths and the
' form-level Widths are passed in and read back, so column widths carry across openings.
Imports System.Data.SqlClient
Imports CalraRel
Imports System.Data.OleDb
Imports System.Transactions
Imports RenreNo.Classes
Imports RenreNo.clsPrint
Imports RenreNo.Forms
Imports RenreNo.PublicClass

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves all three grids and branches on the sender's Name; only one grid is left
    ''' visible after each drill-down step.
    ''' </summary>
    Private Sub DGV_Facture_CellDoubleClick(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_MainInventory.CellDoubleClick, DGV_Inventory.CellDoubleClick, DGV_Stuff.CellDoubleClick
        ' A RowIndex of -1 is the column header row, so header double-clicks are ignored for every
        ' grid.
        If e.RowIndex > -1 Then
            If sender.Name = DGV_MainInventory.Name Then
                ' The store ID must be present, non-DBNull and greater than zero before the view
                ' switches; otherwise nothing happens.
                If DGV_MainInventory.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value IsNot Nothing AndAlso DGV_MainInventory.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value IsNot DBNull.Value AndAlso DGV_MainInventory.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value > 0 Then
                    DGV_Inventory.Visible = True
                    DGV_MainInventory.Visible = False
                    DGV_Stuff.Visible = False
                    CBStoreInventory.SelectedValue = DGV_MainInventory.Rows(e.RowIndex).Cells(StoreIDCol.Name).Value
                    ' The clicked row index is kept on the combo's Tag, and the change handler is
                    ' then invoked directly rather than left to the SelectedValue assignment to
                    ' trigger it.
                    CBStoreInventory.Tag = e.RowIndex
                    CBStoreInventory_SelectedIndexChanged(CBStoreInventory, Nothing)
                End If
            ElseIf sender.Name = DGV_Inventory.Name Then
                ' Rows whose StuffID cell is DBNull do not switch the view or run the search.
                If e.RowIndex = -1 OrElse DGV_Inventory.Rows(e.RowIndex).Cells(StuffIDCol.Name).Value Is DBNull.Value Then Return
                DGV_Inventory.Visible = False
                DGV_MainInventory.Visible = False
                DGV_Stuff.Visible = True
                Butt_Search_Inventory_Click(Butt_Search_Inventory, Nothing)
            ElseIf sender.Name = DGV_Stuff.Name Then
                ' The form is closed and reconfigured before reuse: the width settings are passed
                ' in, it is put into conversion mode, and its own save button is hidden.
                NewFacture.Close()
                NewFacture.Widths = Widths
                NewFacture.Convert_Facture = True
                NewFacture.Butt_SaveFacture.Visible = False
                FactureAccount = Nothing
                ' Add_After_Delete is only the starting value; it survives only if no branch below
                ' assigns another type, and when every query returns no rows the method returns
                ' without opening the form.
                Dim ShowType As FactureType = FactureType.Add_After_Delete
                ' The ID cell counts as blank when it is Nothing, DBNull, or empty after CR/LF and
                ' tab characters are removed, and a blank ID ends the handler.
                If sender.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value Is Nothing OrElse sender.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value Is DBNull.Value OrElse sender.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value.ToString.Replace(vbCrLf, "").Replace(vbTab, "") = "" Then Return
                Dim dt As DataTable = GetData("Exec [GetFactures] '" & sender.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value.ToString() & "'", True, True, True, 30, False, True)
                If dt.Rows.Count > 0 Then
                    ' The first row's DeletedDate greater than zero selects a delete type, and a
                    ' non-null true FactureStatus then selects the After variant; for example,
                    ' DeletedDate 1 with FactureStatus True gives After_Delete.
                    If dt.Rows(0)("DeletedDate") > 0 Then
                        If dt.Rows(0)("FactureStatus") IsNot DBNull.Value AndAlso (dt.Rows(0)("FactureStatus")) Then
                            ShowType = FactureType.After_Delete
                        Else
                            ShowType = FactureType.Before_Delete
                        End If
                    Else
                        If dt.Rows(0)("FactureStatus") IsNot DBNull.Value AndAlso (dt.Rows(0)("FactureStatus")) Then
                            ShowType = FactureType.After_AllowReturn
                        Else
                            ShowType = FactureType.Before_AllowReturn
                        End If
                    End If
                Else
                    ' Each further level runs the GetFactures query again with the same ID and,
                    ' only if that run returns rows, assigns the next type in the chain, ending
                    ' with Add_Pre_Before_Buy.
                    dt = GetData("Exec [GetFactures] '" & sender.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value.ToString() & "'", True, True, True, 30, False, True)
                    If dt.Rows.Count > 0 Then
                        If dt.Rows(0)("DeletedDate") > 0 Then
                            If dt.Rows(0)("FactureStatus") IsNot DBNull.Value AndAlso (dt.Rows(0)("FactureStatus")) Then
                                ShowType = FactureType.Add_After_Delete
                            Else
                                ShowType = FactureType.Add_Before_Delete
                            End If
                        Else
                            If dt.Rows(0)("FactureStatus") IsNot DBNull.Value AndAlso (dt.Rows(0)("FactureStatus")) Then
                                ShowType = FactureType.Add_AfterAllowReturn
                            Else
                                ShowType = FactureType.Add_Before_AllowReturn
                            End If
                        End If
                    Else
                        dt = GetData("Exec [GetFactures] '" & sender.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value.ToString() & "'", True, True, True, 30, False, True)
                        If dt.Rows.Count > 0 Then
                            ShowType = FactureType.Add_Before_Buy
                        Else
                            dt = GetData("Exec [GetFactures] '" & sender.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value.ToString() & "'", True, True, True, 30, False, True)
                            If dt.Rows.Count > 0 Then
                                ShowType = FactureType.Add_Pre_Factor
                            Else
                                dt = GetData("Exec [GetFactures] '" & sender.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value.ToString() & "'", True, True, True, 30, False, True)
                                If dt.Rows.Count > 0 Then
                                    ShowType = FactureType.Add_Pre
                                Else
                                    dt = GetData("Exec [GetFactures] '" & sender.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value.ToString() & "'", True, True, True, 30, False, True)
                                    If dt.Rows.Count > 0 Then
                                        ShowType = FactureType.Add_Pre_Before_Buy
                                    Else
                                        Return
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                FactureAccount.FactoreTypeID = ShowType
                Dim GetID As Guid = sender.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value
                Dim Amount As Long = 0
                ' CreatorID stays 0 unless the recorder combo's selected value is an Integer.
                Dim CreatorID As Integer = If(TypeOf (CBRecorder.SelectedValue) Is Integer AndAlso CBRecorder.SelectedValue IsNot Nothing AndAlso CBRecorder.SelectedValue IsNot DBNull.Value, CBRecorder.SelectedValue, 0)
                ' The aggregate flag passed on is true only when the aggregate checkbox is both
                ' visible and checked.
                dt = GetNewFacture(GetID, 0, 0, 0, 0, ShowType, CreatorID, CB_Aggregate.Visible And CB_Aggregate.Checked)
                NewFacture.FactoreTypeID = ShowType
                If dt.Rows.Count > 0 Then
                    NewFacture.ro = dt.Rows(0)
                    ' The item table comes from the facture row after date and money conversion,
                    ' and it drives the per-item discount total.
                    Dim TempT As DataTable = FilterMoney(ConvertAllDate(NewFacture.ro).ToArray)
                    For Each r As DataRow In TempT.Rows
                        ' Deleted or detached rows are skipped because their field values cannot
                        ' be read.
                        If r.RowState = DataRowState.Deleted = True Or r.RowState = DataRowState.Detached = True Then

                        Else
                            ' Each item adds count × fee × discount percent ÷ 100 to Amount; for
                            ' example, 3 items at fee 10000 with 5 percent off add 1500.
                            Dim p As Integer = r(BillDocItemCount.DataPropertyName) * r(BillDocFee.DataPropertyName) * r(BillDocItemOff.DataPropertyName) / 100
                            Amount += p
                        End If
                    Next
                    ' A one-element default Payments array is in place when the result has no
                    ' usable Payments column.
                    FactureAccount.Payments = New Payment(0) {}
                    If dt.Columns.Contains("Payments") AndAlso dt.Rows(0)("Payments") IsNot Nothing AndAlso dt.Rows(0)("Payments") IsNot DBNull.Value Then
                        Dim tempList As New List(Of Payment)
                        ' Payments are comma-separated entries with colon-separated fields: type,
                        ' amount, RRN and account are required, and due date, description and pay
                        ' type are optional positions 4 to 6. For example, "1:50000:123:7" fills
                        ' only the first four fields.
                        Dim payments As String() = dt.Rows(0)("Payments").ToString.Split(New Char() {","c})
                        For i As Integer = 0 To payments.Length - 1
                            Dim pay As New Payment
                            pay.PayBillTypeID = payments(i).Split(New Char() {":"})(0)
                            pay.Amount = payments(i).Split(New Char() {":"})(1)
                            pay.RRN = payments(i).Split(New Char() {":"})(2)
                            pay.AccountID = payments(i).Split(New Char() {":"})(3)
                            ' An optional field is only assigned when it exists and is not empty,
                            ' so empty positions keep the Payment's default values.
                            If payments(i).Split(New Char() {":"}).Length > 4 AndAlso payments(i).Split(New Char() {":"})(4) <> "" Then
                                pay.DueDate = payments(i).Split(New Char() {":"})(4)
                            End If
                            If payments(i).Split(New Char() {":"}).Length > 5 AndAlso payments(i).Split(New Char() {":"})(5) <> "" Then
                                pay.Description = payments(i).Split(New Char() {":"})(5)
                            End If
                            If payments(i).Split(New Char() {":"}).Length > 6 AndAlso payments(i).Split(New Char() {":"})(6) <> "" Then
                                pay.PayTypeID = payments(i).Split(New Char() {":"})(6)
                            End If
                            tempList.Add(pay)
                        Next
                        FactureAccount.Payments = tempList.ToArray
                    End If
                    Dim temp As New DataTable
                    NewFacture.CBDetailAccountFacture.Enabled = False
                    NewFacture.CBDetailAccountFacture.SelectedValue = DBNull.Value
                    ' The detail account combo starts disabled. It becomes enabled only when
                    ' DGV_Facture has a row at the same index whose Doc value is non-null and
                    ' converts to False.
                    If DGV_Facture.Rows.Count > e.RowIndex AndAlso DGV_Facture.Rows(e.RowIndex).Cells(DocCol.Name).Value IsNot DBNull.Value AndAlso DGV_Facture.Rows(e.RowIndex).Cells(DocCol.Name).Value IsNot Nothing Then
                        NewFacture.CBDetailAccountFacture.Enabled = Not Convert.ToBoolean(DGV_Facture.Rows(e.RowIndex).Cells(DocCol.Name).Value)
                    End If
                    ' The customer name has its single quotes doubled before being embedded in the
                    ' GetDetails call, and CustomerCode below falls back to 0 when that call
                    ' returns no rows.
                    temp = GetData("Exec [GetDetails] '" & dt.Rows(0)(CustomerNameCol.DataPropertyName).ToString.Replace("'", "''") & "'", True, True, True, 30, False, True)
                    If dt.Rows(0)(FactureDateCol.DataPropertyName) IsNot DBNull.Value Then
                        NewFacture.FactureDate = dt.Rows(0)(FactureDateCol.DataPropertyName)
                    End If
                    If dt.Rows(0)(CourierCostCol.DataPropertyName) IsNot DBNull.Value Then
                        NewFacture.CourierTxt.Text = CInt(dt.Rows(0)(CourierCostCol.DataPropertyName)).ToString("N0")
                    End If
                    If dt.Rows(0)(DescriptionCol.DataPropertyName) IsNot DBNull.Value Then
                        NewFacture.DesTxt.Text = dt.Rows(0)(DescriptionCol.DataPropertyName)
                    End If
                    If dt.Rows(0)(MarketerShareCol.DataPropertyName) IsNot DBNull.Value Then
                        FactureAccount.MarketerShare = dt.Rows(0)(MarketerShareCol.DataPropertyName)
                    End If
                    If dt.Rows(0)(MarketerCodeCol.DataPropertyName) IsNot DBNull.Value Then
                        FactureAccount.MarketerCode = dt.Rows(0)(MarketerCodeCol.DataPropertyName)
                    End If
                    If dt.Rows(0)(Col_LogesticCode.DataPropertyName) IsNot DBNull.Value Then
                        FactureAccount.LogesticCode = dt.Rows(0)(Col_LogesticCode.DataPropertyName)
                    End If
                    If dt.Rows(0)(Col_Manhour.DataPropertyName) IsNot DBNull.Value Then
                        FactureAccount.ManHour = dt.Rows(0)(Col_Manhour.DataPropertyName)
                    End If
                    If dt.Rows(0)(BuyerCodeCol.DataPropertyName) IsNot DBNull.Value Then
                        FactureAccount.BuyerCode = dt.Rows(0)(BuyerCodeCol.DataPropertyName)
                    End If
                    If dt.Rows(0)(PayBillCol.DataPropertyName) IsNot DBNull.Value Then
                        FactureAccount.PayBill = dt.Rows(0)(PayBillCol.DataPropertyName)
                    End If
                    NewFacture.CustomerCode = If(temp.Rows.Count > 0, temp.Rows(0)("CustomerCode"), 0)
                    If dt.Rows(0)(DiscountCol.DataPropertyName) IsNot DBNull.Value Then
                        ' The stored discount is shown minus the per-item total; for example, a
                        ' stored 5000 with Amount 1500 displays 3500, formatted N0 with group
                        ' separators. Without a stored discount, the raw Amount is shown.
                        NewFacture.TDiscountTxt.Text = CInt(dt.Rows(0)(DiscountCol.DataPropertyName) - Amount).ToString("N0")
                    Else
                        NewFacture.TDiscountTxt.Text = Amount
                    End If
                    ' For Add_After_Delete, the tax box shows the marketer share column instead of
                    ' the tax column, with 0 when that share is DBNull.
                    If NewFacture.FactoreTypeID = FactureType.Add_After_Delete Then
                        If dt.Rows(0)(MarketerShareCol.DataPropertyName) Is DBNull.Value Then
                            NewFacture.TTaxTxt.Text = 0
                        Else
                            NewFacture.TTaxTxt.Text = CInt(dt.Rows(0)(MarketerShareCol.DataPropertyName)).ToString("N0")
                        End If
                    Else
                        If dt.Rows(0)(TaxCol.DataPropertyName) IsNot DBNull.Value Then
                            NewFacture.TTaxTxt.Text = CInt(dt.Rows(0)(TaxCol.DataPropertyName)).ToString("N0")
                        Else
                            NewFacture.TTaxTxt.Text = 0
                        End If
                    End If

                    ' An empty discount box is set to 0 so the form always opens with numeric text
                    ' there.
                    If NewFacture.TDiscountTxt.Text = "" Then
                        NewFacture.TDiscountTxt.Text = 0
                    End If
                    ' Column widths are copied back only when the dialog returns OK, so a
                    ' cancelled dialog leaves the saved widths unchanged.
                    If NewFacture.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Widths = NewFacture.Widths
                    End If
                End If
            End If
        End If
    End Sub

End Class
End Namespace
