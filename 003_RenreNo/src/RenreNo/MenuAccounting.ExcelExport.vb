' Exports one of the form's data grids to a tab-separated text file that the user saves under an
' .xls name, and also holds a modal reopen of a salary form and a date-combo handler. One click
' handler serves five export buttons. It picks the grid from the button pressed and, for the
' detail report, expands invoice rows into one row per item with computed discount, tax and total.
' It then writes a header line and one line per grid row through a UTF-16 StreamWriter and offers
' to open the result. For the detail report the rewritten table stays bound during the export, and
' the invoice search is rerun afterwards to reload the grid.
Imports System.IO

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All five buttons are told apart by comparing the sender's Name with each button's Name, so a
    ''' new export button needs both a Handles entry and a branch below. Cancelling the dialog
    ''' writes nothing and opens nothing.
    ''' </summary>
    Private Sub Excel_Click(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles Butt_ExportExcell_Treasury.Click, _
                Butt_ExportExcell_Doc.Click, Butt_ExportExcelFactor.Click, Butt_Excel_Inventory.Click, Butt_ReportByDeatail.Click
        ' report builds one output line at a time, and cellText holds the text of the current
        ' header or cell.
        Dim cellText As String, report$ = ""

        Dim dgv As DataGridView
        Dim myFile As StreamWriter = Nothing

        Try
            Dim dlg As New SaveFileDialog
            dlg.Filter = "Excel Worksheets(*.xls)|*.xls"
            Dim res = dlg.ShowDialog()

            If res = DialogResult.OK Then

                ' False overwrites an existing file instead of appending. Unicode encoding writes
                ' UTF-16 with a byte-order mark, which lets Excel read non-Latin text from the
                ' tab-separated output.
                myFile = New StreamWriter(dlg.FileName, False, System.Text.Encoding.Unicode)

                If sender.Name = Butt_ExportExcell_Doc.Name Then
                    dgv = DGVDoc_Doc
                ElseIf sender.Name = Butt_ExportExcell_Treasury.Name Then
                    dgv = DGV_Treasury
                ElseIf sender.Name = Butt_ExportExcelFactor.Name Then
                    dgv = DGV_Facture
                ElseIf sender.Name = Butt_Excel_Inventory.Name Then
                    ' The inventory button exports whichever of the four inventory grids is
                    ' visible, checked in this order. If none is visible, dgv stays Nothing, and
                    ' the first column access below throws into the outer Catch after the empty
                    ' file has already been created.
                    If DGV_Report.Visible Then
                        dgv = DGV_Report
                    ElseIf DGV_Inventory.Visible Then
                        If CBStoreInventory.Text IsNot Nothing Then
                            report &= "Warehouse : " + CBStoreInventory.Text
                        End If
                        dgv = DGV_Inventory
                    ElseIf DGV_MainInventory.Visible Then
                        dgv = DGV_MainInventory
                    ElseIf DGV_Stuff.Visible Then
                        If CBStoreInventory.Text IsNot Nothing Then
                            report &= " Warehouse : " + Lb_Topic.Text
                        End If
                        dgv = DGV_Stuff
                    End If
                ElseIf sender.Name = Butt_ReportByDeatail.Name Then
                    ' The detail report reuses the invoice grid but rewrites its bound DataTable
                    ' in place so each invoice's items appear as separate rows; the search at the
                    ' end of the export reloads the grid.
                    dgv = DGV_Facture
                    dgv.BindingContext = New BindingContext
                    Dim ds = CType(dgv.DataSource, DataTable)

                    Dim dtr As DataTable
                    dtr = CType(dgv.DataSource, DataTable)

                    Dim j As Integer = 0
                    ' These visibility settings decide which columns pass the column filter below,
                    ' and so which columns reach the file.
                    dgv.Columns(RecordTimeCol.Name).Visible = False
                    dgv.Columns(PayCodeCol.Name).Visible = False
                    dgv.Columns(Col_Official.Name).Visible = True
                    dgv.Columns(Col_Attachment.Name).Visible = False
                    dgv.Columns(Col_Ready.Name).Visible = True
                    dgv.Columns(Col_Support.Name).Visible = True
                    dgv.Columns(ConvertCol.Name).Visible = False
                    dgv.Columns(CancelCol.Name).Visible = True
                    dgv.Columns(TPriceCol.Name).Visible = True
                    ' The added column receives each item's stuff name. It is added only when
                    ' absent, because adding a duplicate column name to a DataTable throws.
                    If Not ds.Columns.Contains("اضافه") Then
                        Dim dc As DataColumn = ds.Columns.Add("اضافه")
                    End If
                    ' A While loop is used because rows are inserted during the walk; j must step
                    ' past the current invoice and every row inserted for it.
                    While j < ds.Rows.Count
                        Try
                            If ds.Rows(j)(StuffIDsCol.DataPropertyName) IsNot DBNull.Value Then
                                ' The ID, price, tax and discount fields hold brace-wrapped comma
                                ' lists read in parallel by position; for example "{12,15}"
                                ' becomes "12" and "15".
                                Dim stuffids = ds.Rows(j)(StuffIDsCol.DataPropertyName).ToString.Replace("}", "").Replace("{", "").Split(",")
                                Dim Prices = ds.Rows(j)(PricesCol.DataPropertyName).ToString.Replace("}", "").Replace("{", "").Split(",")
                                Dim Taxes = ds.Rows(j)(TaxesCol.DataPropertyName).ToString.Replace("}", "").Replace("{", "").Split(",")
                                Dim Discounts = ds.Rows(j)(DiscountPersCol.DataPropertyName).ToString.Replace("}", "").Replace("{", "").Split(",")
                                Dim inserted As Integer = 0
                                For i = 0 To stuffids.Length - 1
                                    ' Items whose ID is not found in StuffB.produtos are skipped
                                    ' entirely: nothing is written for them and inserted does not
                                    ' grow.
                                    Dim index As Integer = StuffB.produtos.ToList.FindIndex(Function(stuff) stuff.StuffID = stuffids(i))
                                    If index > -1 Then
                                        ' Item 0 is written into the invoice row itself, whose
                                        ' item-name column is overwritten with the customer name.
                                        ' Later items become new rows.
                                        If i = 0 Then
                                            ds.Rows(j)(StuffsNameCol.DataPropertyName) = ds.Rows(j)(Col_CustomerName.DataPropertyName)
                                            ds.Rows(j)("اضافه") = StuffB.produtos(index).StuffName
                                            ' TaxMoreCol receives the item's price, not a tax.
                                            ds.Rows(j)(TaxMoreCol.DataPropertyName) = Prices(i)
                                            ' The discount is price × percent / 100, and a missing
                                            ' or empty discount or tax entry counts as 0. Example:
                                            ' price 500 with an empty discount and tax 10 gives
                                            ' discount 0, tax (500 − 0) × 10 / 100 = 50 and total
                                            ' 550.
                                            ds.Rows(j)(DiscountMoreCol.DataPropertyName) = (Prices(i) * If(Discounts.Length > i, If(Discounts(i) <> "", Discounts(i), 0), 0)) / 100
                                            ds.Rows(j)(PriceMoreDiscountCol.DataPropertyName) =
                                                ((Prices(i) - ds.Rows(j)(DiscountMoreCol.DataPropertyName)) * If(Taxes.Length > i, If(Taxes(i) <> "", Taxes(i), 0), 0)) / 100
                                            ds.Rows(j)(TPriceMoreCol.DataPropertyName) = (ds.Rows(j)(TaxMoreCol.DataPropertyName) - ds.Rows(j)(DiscountMoreCol.DataPropertyName)) + ds.Rows(j)(PriceMoreDiscountCol.DataPropertyName)
                                        Else
                                            ' Copies the invoice's header fields so each item row
                                            ' reads on its own in the export. Columns not copied,
                                            ' including the ID list, stay empty.
                                            Dim myrow = ds.NewRow
                                            If index > -1 Then
                                                myrow(FactureNumberInYearCol.DataPropertyName) = ds.Rows(j)(FactureNumberInYearCol.DataPropertyName)
                                                myrow(Col_CustomerName.DataPropertyName) = ds.Rows(j)(Col_CustomerName.DataPropertyName)
                                                myrow(FactureDateCol.DataPropertyName) = ds.Rows(j)(FactureDateCol.DataPropertyName)
                                                myrow(PayBillCostCol.DataPropertyName) = ds.Rows(j)(PayBillCostCol.DataPropertyName)
                                                myrow(LedgerIDCol.DataPropertyName) = ds.Rows(j)(LedgerIDCol.DataPropertyName)
                                                myrow(CancelCol.DataPropertyName) = ds.Rows(j)(CancelCol.DataPropertyName)
                                                myrow(DeliveryCol.DataPropertyName) = ds.Rows(j)(DeliveryCol.DataPropertyName)
                                                myrow(Col_Ready.DataPropertyName) = ds.Rows(j)(Col_Ready.DataPropertyName)
                                                myrow(Col_Official.DataPropertyName) = ds.Rows(j)(Col_Official.DataPropertyName)
                                                myrow(Col_Reserved.DataPropertyName) = ds.Rows(j)(Col_Reserved.DataPropertyName)
                                                myrow(Col_Confirmed.DataPropertyName) = ds.Rows(j)(Col_Confirmed.DataPropertyName)
                                                myrow(Col_Attachment.DataPropertyName) = ds.Rows(j)(Col_Attachment.DataPropertyName)
                                                myrow("اضافه") = StuffB.produtos(index).StuffName
                                                myrow(TaxMoreCol.DataPropertyName) = Prices(i)
                                                myrow(DiscountMoreCol.DataPropertyName) = (Prices(i) * If(Discounts.Length > i, If(Discounts(i) <> "", Discounts(i), 0), 0)) / 100
                                                ' For later items, tax is also taken on the discounted
                                                ' price. Example: (1000 − 100) × 9 / 100 = 81, so the
                                                ' total is 1000 − 100 + 81 = 981.
                                                myrow(PriceMoreDiscountCol.DataPropertyName) =
                                                    ((Prices(i) - myrow(DiscountMoreCol.DataPropertyName)) * If(Taxes.Length > i, If(Taxes(i) <> "", Taxes(i), 0), 0)) / 100
                                                myrow(TPriceMoreCol.DataPropertyName) = (myrow(TaxMoreCol.DataPropertyName) - myrow(DiscountMoreCol.DataPropertyName)) + myrow(PriceMoreDiscountCol.DataPropertyName)
                                                ' Inserting after the rows already added keeps each
                                                ' invoice's items directly below it and in list order.
                                                ds.Rows.InsertAt(myrow, j + inserted + 1)
                                                inserted += 1
                                            End If
                                        End If
                                    End If
                                Next
                                ' Skips the invoice row and its inserted item rows together.
                                ' Because the new rows have no ID list, revisiting them would only
                                ' advance j one row at a time.
                                j += inserted + 1
                            Else
                                j += 1
                            End If
                        Catch ex As Exception
                            ' Any failure on a row, such as a price that cannot be converted to a
                            ' number, leaves that row as far as it got and moves on to the next
                            ' index.
                            j += 1
                        End Try
                    End While
                    ' Rebinds the grid to the rewritten table so the export loops below see the
                    ' inserted item rows.
                    dgv.DataSource = ds
                End If
                report = ""
                ' The header and data loops apply the same column filter. A column must be
                ' visible, wider than 5 pixels and not one of the excluded ID or action columns,
                ' so headings and values stay aligned.
                For y = 0 To dgv.Columns.Count - 1
                    If dgv.Columns(y).Visible AndAlso dgv.Columns(y).Width > 5 AndAlso
                                                    (dgv.Columns(y).Name <> StoreIDCol_.Name _
                                                    And dgv.Columns(y).Name <> StoreIDCol__.Name _
                                                    And dgv.Columns(y).DataPropertyName <> VerifyCol_Doc.DataPropertyName _
                                                    And dgv.Columns(y).DataPropertyName <> DocRegCol.DataPropertyName _
                                                    And dgv.Columns(y).DataPropertyName <> ConvertCol.DataPropertyName _
                                                    And dgv.Columns(y).DataPropertyName <> DelCol.DataPropertyName _
                                                    And dgv.Columns(y).DataPropertyName <> Col_Cancel.DataPropertyName _
                                                    And dgv.Columns(y).DataPropertyName <> Col_SelFacture.DataPropertyName) Then

                        cellText = dgv.Columns(y).HeaderText
                        If y <> dgv.Columns.Count - 1 Then
                            report &= cellText & vbTab
                        Else
                            report &= cellText
                        End If
                    End If
                Next
                myFile.WriteLine(report)
                report = ""
                ' Every column that passes the filter adds one field, and each grid row becomes
                ' one line.
                For y = 0 To dgv.Rows.Count - 1
                    For x = 0 To dgv.Columns.Count - 1
                        Try
                            If dgv.Columns(x).Visible AndAlso dgv.Columns(x).Width > 5 AndAlso
                                (dgv.Columns(x).Name <> StoreIDCol_.Name _
                                And dgv.Columns(x).Name <> StoreIDCol__.Name _
                                And dgv.Columns(x).DataPropertyName <> VerifyCol_Doc.DataPropertyName _
                                And dgv.Columns(x).DataPropertyName <> DocRegCol.DataPropertyName _
                                And dgv.Columns(x).DataPropertyName <> ConvertCol.DataPropertyName _
                                And dgv.Columns(x).DataPropertyName <> DelCol.DataPropertyName _
                                And dgv.Columns(x).DataPropertyName <> Col_Cancel.DataPropertyName _
                                And dgv.Columns(x).DataPropertyName <> Col_SelFacture.DataPropertyName) Then

                                ' DBNull values and empty formatted text both become an empty
                                ' field, so the line keeps its column count.
                                If dgv.Item(x, y).Value IsNot DBNull.Value Then
                                    Try
                                        If dgv.Item(x, y).FormattedValue IsNot DBNull.Value AndAlso dgv.Item(x, y).FormattedValue.ToString <> "" Then
                                            ' Commas are removed first, so thousands separators
                                            ' vanish ("1,250" becomes "1250"). Then separate,
                                            ' carriage returns and tabs are turned into commas, so
                                            ' cell text cannot break the tab-separated layout.
                                            cellText = dgv.Item(x, y).FormattedValue.ToString.Replace(",", "").Replace(separate, ",").Replace(vbCr, ",").Replace(vbTab, ",")
                                        Else
                                            cellText = ""
                                        End If
                                    Catch ex As Exception
                                        ' A failure here is logged, and the previous value of cellText
                                        ' is written for this cell.
                                        SaveError(ex, True)
                                    End Try
                                Else
                                    cellText = ""
                                End If

                                If x <> dgv.Columns.Count - 1 Then
                                    report &= cellText & vbTab
                                Else
                                    report &= cellText
                                End If

                            End If
                        Catch ex As Exception
                        End Try
                    Next
                    myFile.WriteLine(report)
                    report = ""

                Next
                ' The file is closed before the grid is reloaded and before it may be opened, so
                ' the opening program sees the complete contents.
                myFile.Close()
                If sender.Name = Butt_ReportByDeatail.Name Then
                    ' Reruns the invoice search to rebind the invoice grid, replacing the item
                    ' rows that were inserted only for the export.
                    SearchFactureButt_Click(SearchFactureButt, Nothing)
                End If
                Dim Clens As MsgBoxResult = MsgBox("Export to Excel was successful" + vbCrLf + "Do you want to open it?", MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Export to Excel")

                If Clens = MsgBoxResult.Yes Then
                    ' Process.Start with a file path opens it in the program the system associates
                    ' with .xls.
                    Dim Prc As Process = Process.Start(dlg.FileName)
                End If

            End If
        Catch ex As Exception
            ' A FileNotFoundException is replaced by a new exception with a fixed message. The new
            ' exception carries the original's inner exception, not the original itself, so
            ' SaveError and the message box show the fixed text.
            If TypeOf ex Is FileNotFoundException Then
                ex = New Exception("اشکال در نرم افزار اکسل وجود دارد. ", ex.InnerException)
            End If
            SaveError(ex, False)
            Dim Clens As MsgBoxResult = MsgBox("خطا در ارسال به اکسل : " & ex.ToString, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "Error")

        Finally
            ' Closing a StreamWriter that is already closed is harmless. This line also releases
            ' the file when an exception stops the export midway.
            If myFile IsNot Nothing Then myFile.Close()
            FileClose(1)
        End Try
    End Sub
    Private Sub SearchButt_Underlying_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' ShowDialog throws if the form is already shown, so it is closed first and then shown
        ' modally.
        MonthlyTotalSalaryFrm.Close()
        MonthlyTotalSalaryFrm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Runs only for day and month changes. The year combo is read here, but changing it does not
    ''' trigger this handler.
    ''' </summary>
    Private Sub TimeGoChangeCombo(sender As ComboBox, e As EventArgs) Handles DAYCOMBOS.SelectedIndexChanged, MONTHCOMBOS.SelectedIndexChanged
        ' Any blank part leaves CBToday as it is.
        If YEARCOMBOS.Text = "" Or MONTHCOMBOS.Text = "" Or DAYCOMBOS.Text = "" Then
            Exit Sub
        End If
        Try

            ' The parts are combined into a yyyymmdd number through implicit conversion: year
            ' 1400, month 3 and day 9 give 14000309, which is compared with Date_Now. Text that is
            ' not a number throws and is logged below. A hidden CBToday is set unchecked.
            If CBToday.Visible = True AndAlso YEARCOMBOS.Text * 10000 + MONTHCOMBOS.Text * 100 + DAYCOMBOS.Text = Date_Now Then
                CBToday.Checked = True
            Else
                CBToday.Checked = False
            End If
        Catch ex As Exception
            ex.Source = "Handles PersianMonth.SelectedIndexChanged - MenuAccounting Class - Search Tab"
            SaveError(ex, True)
        End Try
    End Sub
    Private Sub PrintButt_Click_SanadLedger(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub SearchPrintButt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub CheckCBDetailAccounts(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub Checknameandcode(sender As Object, e As KeyEventArgs)
    End Sub

    Private Sub SearchFactureButt_Click_Excel(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub RefreshButt_Doc_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ShowColumn(sender As Object, e As EventArgs)

    End Sub

    Private Sub TxtDocNo_F_Doc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DGVDoc_Doc_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    End Sub

    Private Sub MenuAccounting_Data_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs)

    End Sub
    Private Sub GridEX1_Treasury_CellEdited(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs)

    End Sub
End Class
End Namespace
