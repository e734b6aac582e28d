' Responds to cell clicks in the invoice grid and the two store grids of the warehousing form. A
' click in one of the three user-ID columns opens the shared user-picker dialog, seeded with the
' cell's current IDs, and writes the picked IDs back, or DBNull when none are chosen. A click in
' an invoice-number or edit column instead fills the shared invoice window and a fresh
' PosInterface from the clicked row, its stored item lines, its payment text and a customer
' lookup, then opens that window in view-only form. When that window closes with OK, its column
' widths are copied back and the invoice search handler is run again.
Imports LanviRa
Imports System.ServiceModel
Imports RenreNo.Functions
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports ValtetecDian
Imports SergeUtils.EasyCompress


Namespace RenreNo
Partial Public Class MenuWarehousing
    Inherits Form

    ''' <summary>
    ''' Handles CellClick for all three grids; sender is whichever grid was clicked, so every
    ''' column-name comparison and cell lookup below runs against that grid.
    ''' </summary>
    Private Sub DGVFactures_CellContentDoubleClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVFacture_.CellClick, DGVStoreGood.CellClick, DGVStoreIngredient.CellClick
        Dim DGV = sender
        ' The header row and the row headers report index -1 and are ignored.
        If e.RowIndex > -1 AndAlso e.ColumnIndex > -1 Then
            ' The three user-ID branches differ only in the column they match. Only an OK result
            ' from the picker changes the cell, so Cancel leaves the cell value untouched.
            If DGV.Columns(e.ColumnIndex).Name = UserIDsCol.Name Then
                UserList.Close()
                ' DBNull is never assigned to UserIDs; only a real cell value seeds the picker.
                If DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value Then
                    UserList.UserIDs = DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                End If
                If UserList.ShowDialog = DialogResult.OK Then
                    ' An empty or missing selection is stored as DBNull rather than as an empty
                    ' value, so the column reads as null.
                    If UserList.UserIDs Is Nothing OrElse UserList.UserIDs.Length = 0 Then
                        DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                    Else
                        DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = UserList.UserIDs
                    End If
                End If
            ElseIf DGV.Columns(e.ColumnIndex).Name = UserIDsCol3.Name Then
                UserList.Close()
                If DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value Then
                    UserList.UserIDs = DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                End If
                If UserList.ShowDialog = DialogResult.OK Then
                    If UserList.UserIDs Is Nothing OrElse UserList.UserIDs.Length = 0 Then
                        DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                    Else
                        DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = UserList.UserIDs
                    End If
                End If
            ElseIf DGV.Columns(e.ColumnIndex).Name = toUserIDsCol3.Name Then
                UserList.Close()
                If DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value Then
                    UserList.UserIDs = DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                End If
                If UserList.ShowDialog = DialogResult.OK Then
                    If UserList.UserIDs Is Nothing OrElse UserList.UserIDs.Length = 0 Then
                        DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                    Else
                        DGV.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = UserList.UserIDs
                    End If
                End If

            ElseIf DGV.Columns(e.ColumnIndex).Name = FactureNumberCol_.Name Or DGV.Columns(e.ColumnIndex).Name = FactureNumberInYearCol.Name Or DGV.Columns(e.ColumnIndex).Name = EditCol_.Name Then
                factureWin.Close()
                factureWin._Parent = Name
                ' The line grid is made read-only and its delete column hidden, since this path
                ' shows an existing invoice rather than editing one.
                factureWin.DGV_SelectedStuffs.ReadOnly = True
                factureWin.DGV_SelectedStuffs.Columns(factureWin.DelCol.Name).Visible = False
                factureWin.Widths = Widths
                factureWin.FactureDate = DGV.Rows(e.RowIndex).Cells(FactureDateCol_.Name).Value

                ' A new PosInterface is built on every click, so marketer, buyer, cost-center,
                ' ledger and payment values from an earlier invoice do not carry over. Fields
                ' whose cells are DBNull stay at their defaults.
                CurrentPosInterface = New PosInterface()

                ' Both the PosInterface key and the window's type ID come from the facture-type
                ' combo's current selection, not from the clicked row.
                CurrentPosInterface.Key = CBFactoreType.SelectedValue

                factureWin.FactoreTypeID = CBFactoreType.SelectedValue
                factureWin.ro = CType(DGV.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
                ' The status column's value, when present, is stored as SaloonID.
                If DGV.Rows(e.RowIndex).Cells(Col_Status_Facture.Name).Value IsNot DBNull.Value Then
                    factureWin.SaloonID = DGV.Rows(e.RowIndex).Cells(Col_Status_Facture.Name).Value
                End If

                ' Item lines for this row come from GetFactureStuffs and are turned into a table
                ' so they can be summed below. dt is reused later for the customer lookup.
                Dim dt = ToDataTable(GetFactureStuffs(factureWin.ro).ToArray)
                Dim TotalRevenu As Long
                For Each dr As DataRow In dt.Rows
                    ' Deleted and Detached rows are skipped so that only live lines enter the
                    ' total.
                    If dr.RowState = DataRowState.Deleted Or dr.RowState = DataRowState.Detached Then
                        Continue For
                    End If

                    ' Per-line tax is count times price times tax percent over 100, with a missing
                    ' tax treated as 0. For example, 2 items at 1000 with tax 9 give 2*1000*9/100
                    ' = 180, rounded to a whole number when stored in the Long.
                    Dim r_ As Long = dr(CntSoldCol.Name) * dr(StuffPriceCol.Name) * If(dr(TaxCol_.Name) Is DBNull.Value, 0, dr(TaxCol_.Name)) / 100

                    TotalRevenu += r_
                Next

                ' This default is a one-slot Payment array whose element keeps its default value;
                ' it is used when the row has no payment text.
                CurrentPosInterface.Payment = New Payment(0) {}

                If DGV.Columns.Contains(Col_PaymentTxt.Name) AndAlso DGV.Rows(e.RowIndex).Cells(Col_PaymentTxt.Name).Value IsNot Nothing AndAlso DGV.Rows(e.RowIndex).Cells(Col_PaymentTxt.Name).Value IsNot DBNull.Value Then
                    Dim payments = New List(Of Payment)

                    ' Payment text holds comma-separated entries, each a colon-separated record.
                    ' Neither separator may appear inside a field, or the split misplaces the
                    ' values.
                    Dim ArrFacts As String() = DGV.Rows(e.RowIndex).Cells(Col_PaymentTxt.Name).Value.ToString.Split(",")

                    For i = 0 To ArrFacts.Length - 1
                        Dim newPayment = New Payment()

                        '"TypeID:Amount:Rrn:AccountID:DueDate:Description:PayTypeID"
                        newPayment.PayBillTypeID = ArrFacts(i).Split(":")(0)
                        ' The first four fields are read without a length check, so every entry
                        ' needs at least three colons. For example, "1:50000:123:7" gives type 1,
                        ' amount 50000, RRN 123 and account 7.
                        newPayment.Amount = ArrFacts(i).Split(":")(1)
                        newPayment.RRN = ArrFacts(i).Split(":")(2)
                        newPayment.AccountID = ArrFacts(i).Split(":")(3)
                        ' Due date, description and pay type are optional trailing fields, each
                        ' set only when present and non-empty. For example, "1:500:9:7::note" sets
                        ' Description but leaves DueDate unset.
                        If ArrFacts(i).Split(":").Length > 4 AndAlso ArrFacts(i).Split(":")(4) <> "" Then
                            newPayment.DueDate = ArrFacts(i).Split(":")(4)
                        End If
                        If ArrFacts(i).Split(":").Length > 5 AndAlso ArrFacts(i).Split(":")(5) <> "" Then
                            newPayment.Description = ArrFacts(i).Split(":")(5)
                        End If
                        If ArrFacts(i).Split(":").Length > 6 AndAlso ArrFacts(i).Split(":")(6) <> "" Then
                            newPayment.PayTypeID = ArrFacts(i).Split(":")(6)
                        End If
                        payments.Add(newPayment)
                    Next

                    CurrentPosInterface.Payment = payments.ToArray
                End If

                Dim fooList As List(Of GetStuffCustomize_Result) = cstm_Stuffs.ToList()
                Dim clust As GetStuffCustomize_Result()

                Dim row As DataRow
                ' Only customization entries with a non-Nothing ExtraChoice go into the combo,
                ' keyed by CustomizeID and displayed by ExtraChoice.
                clust = fooList.FindAll(Function(jj) jj.ExtraChoice IsNot Nothing).ToArray

                Dim dtCustomize = New DataTable

                dtCustomize.Columns.Add("CstmTxt")
                dtCustomize.Columns.Add("Key", GetType(Integer))

                For i = 0 To clust.Length - 1
                    row = dtCustomize.NewRow()
                    row("CstmTxt") = clust(i).ExtraChoice

                    row("Key") = clust(i).CustomizeID
                    dtCustomize.Rows.Add(row)
                Next
                factureWin.CBDetailAccountFacture.DisplayMember = "CstmTxt"
                factureWin.CBDetailAccountFacture.ValueMember = "Key"
                factureWin.CBDetailAccountFacture.DataSource = dtCustomize
                ' The selection is cleared and the combo disabled, so the options are listed with
                ' none chosen and cannot be changed here.
                factureWin.CBDetailAccountFacture.SelectedValue = DBNull.Value
                factureWin.CBDetailAccountFacture.Enabled = False

                ' The row's customer name plus a fixed suffix is passed along with the listed
                ' flags and 30. Only the first returned row's customer code is used below.
                dt = GetListOfCustomerByName(DGV.Rows(e.RowIndex).Cells(CustomerNameCol.Name).Value.ToString + " یا " + " " + " " + " " + " " + " ", True,
                                                      True, True, 30, False, True)

                If DGV.Rows(e.RowIndex).Cells(Col_DeliveryDate.Name).Value IsNot DBNull.Value Then
                    ' Dates are stored as integers, and the custom format inserts the slashes, so
                    ' 12345678 becomes "1234/56/78". A DBNull cell clears the box.
                    factureWin.Txt_SendDatePredection.Text = CInt(DGV.Rows(e.RowIndex).Cells(Col_DeliveryDate.Name).Value).ToString("0000/00/00")
                Else
                    factureWin.Txt_SendDatePredection.Text = Nothing
                End If

                If DGV.Rows(e.RowIndex).Cells(Col_EstablishmentDate.Name).Value IsNot DBNull.Value Then
                    factureWin.Txt_EstablishmentDate.Text = CInt(DGV.Rows(e.RowIndex).Cells(Col_EstablishmentDate.Name).Value).ToString("0000/00/00")
                Else
                    factureWin.Txt_EstablishmentDate.Text = Nothing
                End If

                If DGV.Rows(e.RowIndex).Cells(Col_EstablishmentDatePredection.Name).Value IsNot DBNull.Value Then
                    factureWin.Txt_EstablishmentDatePredection.Text = CInt(DGV.Rows(e.RowIndex).Cells(Col_EstablishmentDatePredection.Name).Value).ToString("0000/00/00")
                Else
                    factureWin.Txt_EstablishmentDatePredection.Text = Nothing
                End If

                ' This repeats the earlier FactureDate assignment from the same cell, but only
                ' when the cell holds a value.
                If DGV.Rows(e.RowIndex).Cells(FactureDateCol_.Name).Value IsNot DBNull.Value Then
                    factureWin.FactureDate = DGV.Rows(e.RowIndex).Cells(FactureDateCol_.Name).Value
                End If
                If DGV.Rows(e.RowIndex).Cells(CourierCostCol_.Name).Value IsNot DBNull.Value Then
                    ' CInt rounds to the nearest integer, with ties going to even, before the
                    ' value is formatted with group separators and no decimals.
                    factureWin.CourierTxt.Text = CInt(DGV.Rows(e.RowIndex).Cells(CourierCostCol_.Name).Value).ToString("N0")
                End If

                If DGV.Rows(e.RowIndex).Cells(DescriptionCol_.Name).Value IsNot DBNull.Value Then
                    factureWin.DesTxt.Text = DGV.Rows(e.RowIndex).Cells(DescriptionCol_.Name).Value
                End If

                If DGV.Rows(e.RowIndex).Cells(MarketerShareCol_.Name).Value IsNot DBNull.Value Then
                    CurrentPosInterface.MarketerShare = DGV.Rows(e.RowIndex).Cells(MarketerShareCol_.Name).Value
                End If
                If DGV.Rows(e.RowIndex).Cells(MarketerCodeCol_.Name).Value IsNot DBNull.Value Then
                    CurrentPosInterface.MarketerCode = DGV.Rows(e.RowIndex).Cells(MarketerCodeCol_.Name).Value
                End If

                If DGV.Rows(e.RowIndex).Cells(CostCenterCol_.Name).Value IsNot DBNull.Value Then
                    CurrentPosInterface.CostCenterKey = DGV.Rows(e.RowIndex).Cells(CostCenterCol_.Name).Value
                End If


                If DGV.Rows(e.RowIndex).Cells(BuyerCodeCol_.Name).Value IsNot DBNull.Value Then
                    CurrentPosInterface.BuyerCode = DGV.Rows(e.RowIndex).Cells(BuyerCodeCol_.Name).Value
                End If
                If DGV.Rows(e.RowIndex).Cells(LedgerIDCol_.Name).Value IsNot DBNull.Value Then
                    CurrentPosInterface.LedgerID = DGV.Rows(e.RowIndex).Cells(LedgerIDCol_.Name).Value
                End If
                ' If the customer lookup returns no rows, CustomerCode falls back to 0.
                factureWin.CustomerCode = If(dt.Rows.Count > 0, dt.Rows(0)(SearchCustomerCodeCol.Name), 0)


                ' The discount box shows the row's discount minus the per-line tax total from
                ' above. A discount of 1180 with a total of 180 shows 1,000, using the current
                ' culture's group separator.
                factureWin.TDiscountTxt.Text = CInt(DGV.Rows(e.RowIndex).Cells(DiscountCol_.Name).Value - TotalRevenu).ToString("N0")

                ' For facture type 12 the tax box shows the marketer share, or 0 when it is
                ' missing; every other type shows the tax column.
                If factureWin.FactoreTypeID = 12 Then
                    If DGV.Rows(e.RowIndex).Cells(MarketerShareCol_.Name).Value Is DBNull.Value Then
                        factureWin.TTaxTxt.Text = 0
                    Else
                        factureWin.TTaxTxt.Text = CInt(DGV.Rows(e.RowIndex).Cells(MarketerShareCol_.Name).Value).ToString("N0")
                    End If
                Else
                    factureWin.TTaxTxt.Text = CInt(DGV.Rows(e.RowIndex).Cells(TaxCol_.Name).Value).ToString("N0")
                End If

                If factureWin.TDiscountTxt.Text = "" Then
                    factureWin.TDiscountTxt.Text = 0
                End If

                ' The controls used to pick stuffs, enter payment and save or reset an invoice are
                ' hidden or disabled, while the description button is made visible.
                factureWin.DGVStuff.Visible = False
                factureWin.Panel1.Visible = False
                factureWin.PaymentTxt.Visible = False
                factureWin.Butt_Reset.Visible = False
                factureWin.Butt_SaveFacture.Visible = False
                factureWin.Label16.Visible = False
                factureWin.Label19.Visible = False
                factureWin.Label20.Visible = False

                factureWin.CBType.Visible = False
                factureWin.CBParentType.Visible = False
                factureWin.SearchStuffTxt.Visible = False
                factureWin.Butt_Des.Visible = True
                factureWin.CBBuyer.Enabled = False
                factureWin.CB_ConsumerID.Enabled = False
                factureWin.CBDetailAccountFacture.Enabled = False
                factureWin.Butt_SaveFacture.Visible = False
                ' The window opens modally over this form, and only an OK result runs the
                ' follow-up steps.
                If factureWin.ShowDialog(Me) = DialogResult.OK Then

                    ' Column widths the window may have changed are copied back, so the next
                    ' opening passes them in again.
                    Widths = factureWin.Widths

                    ' The search button's click handler is called directly, with SearchFactureButt
                    ' as sender and Nothing as the event arguments.
                    SearchButtons_Click(SearchFactureButt, Nothing)
                End If
            End If
        End If

    End Sub

End Class
End Namespace
