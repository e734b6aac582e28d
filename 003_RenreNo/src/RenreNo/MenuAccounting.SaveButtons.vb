' Save, record and reset handlers for the accounting menu form. Grid edits are sent through
' TestDataGridView with command text from getST, and the bound grids are then reloaded. Selected
' invoices are passed to the ListChequeInCash dialog, which works in one of two modes picked by
' the document type. A date from theInputBox drives a warehouse reset. The SuppressCheckHandling
' field lets code change the radio button state without setting off the matching invoice action.
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When True, AllDGVChk_Checked returns at once, so code can set the radio button without
    ''' running AllInvChk_Click.
    ''' </summary>
    Private SuppressCheckHandling As Boolean

    Private Sub SaveChequeButt_Click(sender As Object, e As EventArgs) Handles SaveChequeButt.Click
        Dim Treasury_Name As String
        Treasury_Name = getST(504234)
        Dim cnt As Integer = 0
' Retry label: a failed save is tried again until three attempts have failed. The counter reaches
' 1 and then 2, which both jump back here, and 3 shows the error.
DUp:
        ' Treasury_Name is placed between two getST fragments to form the command applied to the
        ' treasury grid's DataTable.
        If TestDataGridView(CType(DGV_Treasury.DataSource, DataTable), getST(504846) + Treasury_Name + getST(504861), False, Nothing) Then
            MsgBox(getST(135946), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getST(3726))
            ' After a successful save the treasury search runs again, so the grid shows the stored
            ' state.
            Butt_SearchTreasury_Click(Butt_SearchTreasury, Nothing)
        Else
            cnt += 1
            If cnt < 3 Then
                GoTo DUp
            Else
                MsgBox(getST(100009), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getST(3478))
            End If
        End If
    End Sub

    Private Sub SavePrimaryButt_Click(sender As Button, e As EventArgs) Handles Butt_SaveFactureType.Click, SavePrimaryButt.Click, SavePrimaryDeatailButt.Click
        ' One handler serves three buttons and tells them apart by comparing the sender's Name
        ' with each button's Name.
        If sender.Name = SavePrimaryButt.Name Then
            If TestDataGridView(CType(DGVPrimaryCode.DataSource, DataTable), getST(504912), False, Nothing) Then
                MsgBox(getST(135946), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getST(3726))
                ReadPrimaryCoding()

                ' The primary code grid is rebound to a new CreateDataGridView result, so rows
                ' come from the store and not from the edited table.
                DGVPrimaryCode.DataSource = CreateDataGridView(getST(504991), True, True, True, 30, False, True)
            Else
                MsgBox(getST(100009), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getST(3478))
            End If

        ElseIf sender.Name = SavePrimaryDeatailButt.Name Then
            If TestDataGridView(CType(DGVPrimaryCodeDetail.DataSource, DataTable), getST(505106), False, Nothing) Then
                MsgBox(getST(135946), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getST(3726))
                ReadPrimaryCodingDetail()
                DGVPrimaryCodeDetail.DataSource = CreateDataGridView(getST(505106), True, True, True, 30, False, True)
            Else
                MsgBox(getST(100009), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getST(3478))
            End If

        ElseIf sender.Name = Butt_SaveFactureType.Name Then
            ' The invoice type button uses the same test, re-read and rebind pattern on
            ' DGVFactureType.
            If TestDataGridView(CType(DGVFactureType.DataSource, DataTable), getST(505213), False, Nothing) Then
                MsgBox(getST(135946), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getST(3726))
                ReadPrimaryCodingDetail()
                DGVFactureType.DataSource = CreateDataGridView(getST(505213), True, True, True, 30, False, True)
            Else
                MsgBox(getST(100009), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getST(3478))
            End If
        End If
    End Sub
    Private Sub AccountIDCol_SelectedIndexChanged(sender As ToolStripMenuItem, e As EventArgs)

        ' The menu item carries the account ID in Tag and the target row index in Name. That index
        ' is written into that treasury row's account cell.
        Dim PrimeCodeID As Integer = sender.Tag
        Dim rowIndex As Integer = sender.Name
        Dim accPayment As New Payment
        Dim BancAccName As String = Nothing
        DGV_Treasury.Rows(sender.Name).Cells(AccountIDCol.Name).Value = sender.Tag
    End Sub

    Private Sub Butt_RecordDoc_Click(sender As Button, e As EventArgs) Handles Butt_RecordDoc.Click
        If sender.Name = Butt_RecordDoc.Name Then
            ' An empty invoice grid is rejected before any selection is scanned.
            If DGV_Facture.RowCount = 0 Then
                MsgBox(getST(505288), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getST(3478))
                Exit Sub
            End If
            Dim listID As New List(Of Guid)
            Dim listRows As New List(Of DataRow)
            ' Starting at Integer.MaxValue lets the first checked row set the value. Math.Min then
            ' keeps the smallest invoice date, e.g. rows with 500 and 300 give 300.
            Dim MinDate As Integer = Integer.MaxValue
            For i As Integer = 0 To DGV_Facture.RowCount - 1
                ' Checking for Nothing first skips checkbox cells that have never been set, where
                ' CBool would not be reached.
                If DGV_Facture.Rows(i).Cells(Col_SelFacture.Name).Value IsNot Nothing AndAlso CBool(DGV_Facture.Rows(i).Cells(Col_SelFacture.Name).Value) Then
                    listID.Add(DGV_Facture.Rows(i).Cells(FactureIDCol.Name).Value)
                    listRows.Add(CType(DGV_Facture.Rows(i).DataBoundItem, DataRowView).Row)
                    MinDate = Math.Min(MinDate, CInt(DGV_Facture.Rows(i).Cells(FactureDateCol.Name).Value))
                End If
            Next
            If listID.Count = 0 Then
                MsgBox(getST(505349), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getST(3478))
                Exit Sub
            End If
            With ListChequeInCash
                ' The shared dialog instance is closed before it is set up, because ShowDialog
                ' cannot be called on a form that is already visible.
                .Close()
                .Butt_Close.Visible = False
                ' The first selected ID is passed alone, and the full list, the earliest date and
                ' the bound rows are passed as well.
                .Facture_ID = listID(0)
                .Facture_IDs = listID.ToArray
                .Facture_Date = MinDate
                .rows = listRows.ToArray
                .Butt_Close.Visible = False
                ' The invoice type picks the dialog mode: the first group sets Number to -19 and
                ' the second to -18. Any other type opens no dialog.
                If CBFactoreType.SelectedValue = doctype.FactureFromSupplierFromSupp Or CBFactoreType.SelectedValue = doctype.FactureBankFromSupp Or CBFactoreType.SelectedValue = doctype.FacturePurchaseFromSupp Or CBFactoreType.SelectedValue = doctype.FactureCustomerFromSupp Or CBFactoreType.SelectedValue = doctype.FactureHamlFromSupp Or CBFactoreType.SelectedValue = doctype.FactureReturnFromSupp Then
                    .theDocument.Number = -19
                    If .ShowDialog = DialogResult.OK Then
                        ' The document search is refreshed only when the dialog returns OK.
                        SearchDocButt_Doc_Click(SearchDocButt_Doc, Nothing)
                    End If
                ElseIf CBFactoreType.SelectedValue = doctype.SupplierDRAFromFact Or CBFactoreType.SelectedValue = doctype.FactureFromCustomerFromClient Or CBFactoreType.SelectedValue = doctype.FactureHamlFromCustomer1 Or CBFactoreType.SelectedValue = doctype.FactureHamlFromCustomer2 Or CBFactoreType.SelectedValue = doctype.FactureHamlFromCustomer3 Or CBFactoreType.SelectedValue = doctype.FactureReturnFromCustomer Then
                    .theDocument.Number = -18
                    If .ShowDialog = DialogResult.OK Then
                        SearchDocButt_Doc_Click(SearchDocButt_Doc, Nothing)
                    End If
                End If
            End With
        End If
    End Sub

    Private Sub Butt_ResetWarehouse_Click(sender As Object, e As EventArgs) Handles Butt_ResetWarehouse.Click
        ' theInputBox is reused. Closing it first and hiding unrelated controls turns it into a
        ' date picker with a fixed year.
        theInputBox.Close()
        Dim t1Date As Integer
        With theInputBox
            .Text = getST(179147)
            .Label23.Visible = False
            .Label24.Visible = True
            .LbBankID.Visible = False
            .Panel_Date.Visible = True
            .CB_Initial_Day.Visible = True
            .CB_Initial_Month.Visible = True
            .CB_Initial_Year.Visible = True
            .CB_Initial_Year.Enabled = False
            .CBBankID.Visible = False
            .InputTxt.Visible = False
            ' When Number is 0 the year comes from CurrYear. Otherwise it comes from SelectedDate,
            ' which also becomes the default. Integer division by 10000 drops the last four
            ' digits, e.g. 12345678 \ 10000 = 1234.
            If theDocument.Number = 0 Then
                .CB_Initial_Year.SelectedItem = CurrYear \ 10000
            Else
                .CB_Initial_Year.SelectedItem = SelectedDate \ 10000
                .Defualt_Date = SelectedDate
            End If

            .InputLb.Text = getST(505420)
        End With

50:     If theInputBox.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The picker stays open until a numeric month and day are chosen and the date is not
            ' later than SelectedDate. Cancel exits without any change.
            If IsNumeric(theInputBox.CB_Initial_Month.SelectedItem) And IsNumeric(theInputBox.CB_Initial_Day.SelectedItem) Then
                ' Year, month and day are joined as text and converted to Integer, so the
                ' comparison that follows is numeric.
                t1Date = theInputBox.CB_Initial_Year.SelectedItem & theInputBox.CB_Initial_Month.SelectedItem & theInputBox.CB_Initial_Day.SelectedItem
                If t1Date > SelectedDate Then MsgBox(getST(505525), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getST(3478)) : GoTo 50
            Else
                MsgBox(getST(199257), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getST(3478))
                GoTo 50
            End If
        Else
            Return
        End If
        ' The reset command is built from the chosen date and the current user's ID. Here the
        ' CreateDataGridView result is tested as a success flag.
        If CreateDataGridView(getST(505632) & t1Date & getST(506572) & CurrentUser.UserID & getST(507032), False, True, True, 100, False, True) Then
            MsgBox(getST(167863), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getST(3726))
        Else
            MsgBox(getST(509832), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getST(3478))
        End If

    End Sub

    Private Sub AllDGVChk_Checked(sender As RadioButton, e As EventArgs)
        If SuppressCheckHandling Then Return
        ' Only the change to checked starts the invoice action. Unchecking does nothing.
        If sender.Checked Then
            AllInvChk_Click(Nothing, Nothing)
        End If
    End Sub
End Class
End Namespace
