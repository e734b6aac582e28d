' Handles barcode entry, ingredient search and purchase-order request grids for the warehousing
' form, and turns a chosen request into a filled-in receive-goods entry. Barcode entry and the
' item combo both go through SetItem, which looks up one stock row and copies its name, quantity,
' unit and barcodes into the entry fields. Grid clicks open a date picker, load a purchase order's
' requests, add request rows or start a transfer. Values built into SQL text pass through
' ToGuidLiteral and ToIntegerLiteral first, and the fields below carry state between these
' handlers.
Imports CalraRel
Imports SergeUtils

Namespace RenreNo
Partial Public Class MenuWarehousing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks which lookup-failure message SetItem shows; the transfer click sets it False and then
    ''' uses it to choose between RBGood and RBIngredient.
    ''' </summary>
    Private _RB_Good As Boolean
    ''' <summary>
    ''' Unit lookup table; SetItem reads unit topics from it with Rows.Find(TypeID), so it needs a
    ''' primary key on the type ID.
    ''' </summary>
    Private ItemTable As DataTable
#Region "Recieve Ingredient Variables"
    Private _CalledAfterSave As Boolean
    Private _purchaseOrderID_Transfer As Guid
#End Region
#Region "OrderRequest Variable"
    Private _purchaseOrderID As Guid
    ''' <summary>
    ''' While False, choosing an item in CBStuffID_AddPage triggers a SetItem lookup.
    ''' </summary>
    Private _allowToChangetab As Boolean
#End Region
    Private _StuffID_addPage As Guid

#Region "Search In Purchases"
    Private Sub SearchTxtIngredient_KeyDown(sender As Object, e As KeyEventArgs) Handles SearchTxtIngredient.KeyDown, SearchTxtIngredient_Purchase.KeyDown
        ' Key code 13 is Enter, so the search runs only when Enter is pressed in one of the two
        ' boxes.
        If e.KeyCode = 13 Then
            If sender.Name = SearchTxtIngredient.Name Then
                Butt_Search_Inventory_Click(Butt_Search_Inventory, Nothing)

            ElseIf sender.Name = SearchTxtIngredient_Purchase.Name Then
                ' The old table is taken before the grid is rebound, so counts typed into it can
                ' be copied into the new result.
                Dim Tbl As DataTable = DGVPurchase.DataSource
                ' UPPER on the column and UCase on the text make the match case-insensitive, and
                ' doubling quotes keeps the typed text inside the SQL string literal.
                Dim TblNew As DataTable = GetData("SELECT * FROM Inventory_PO WHERE (StoreID = " & ToIntegerLiteral(CB_fromStore_Request.SelectedValue) & ") and (UPPER(Topic) like '%" & UCase(SearchTxtIngredient_Purchase.Text).Replace("'", "''") & "%' and IsManaged = 1)", True, True, True, 30UI, False, True)
                DGVPurchase.DataSource = TblNew
                ' Rows keep their entered Count only when it is numeric and above zero, and it
                ' goes to the first new row with the same IngredientID.
                For Each r As DataRow In Tbl.Rows
                    If r("Count") IsNot DBNull.Value AndAlso IsNumeric(r("Count")) AndAlso r("Count") > 0 Then
                        For i = 0 To TblNew.Rows.Count - 1
                            If r("IngredientID") = TblNew.Rows(i)("IngredientID") Then
                                TblNew.Rows(i)("Count") = r("Count")
                                Exit For
                            End If
                        Next
                    End If
                Next
            End If
        End If
    End Sub
    Private Sub CB_fromStore_Request_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles CBStuffID_AddPage.SelectedIndexChanged
        ' The value must already be an Integer and the text non-empty, so SetItem is skipped while
        ' the combo is empty or its value is not yet a plain ID.
        If Not _allowToChangetab AndAlso TypeOf sender.SelectedValue Is Integer AndAlso sender.Text <> "" Then
            Dim StoreID As Integer = If(RB_Transfer.Checked = True, CBStoreTo.SelectedValue, CBStore.SelectedValue)
            If StoreID > 0 Then
                SetItem(StoreID, "", CBStuffID_AddPage.SelectedValue)
            End If
        End If
    End Sub

#End Region

    Private Sub BarcodeText_KeyDown(sender As TextBox, e As KeyEventArgs) Handles BarcodeText.KeyDown
        If e.KeyCode = 13 Then
            ' Stops on empty input or input made only of "@" characters.
            If BarcodeText.Text.Replace("@", "") = "" Then Exit Sub
            Dim BarcodeString As String
            ' A 13-character code starting with "00" is cut to the five characters after the
            ' prefix, e.g. "0012345678901" becomes "12345"; other input is used whole.
            If BarcodeText.Text.Length = 13 AndAlso BarcodeText.Text.Substring(0, 2) = "00" Then
                BarcodeString = BarcodeText.Text.Substring(2, 5)
            Else
                BarcodeString = BarcodeText.Text
            End If
            ' In transfer mode the lookup uses CBStore, otherwise CBStoreTo.
            Dim StoreID As Integer = If(RB_Transfer.Checked = True, CBStore.SelectedValue, CBStoreTo.SelectedValue)
            SetItem(StoreID, BarcodeString, 0)
        End If
    End Sub
    Private Sub SetItem(StoreID As Integer, BarcodeString As String, StuffID As Integer)
        Dim StuffTbl As DataTable = GetStuffID(StoreID, BarcodeString, StuffID)
        ' Starts as the passed ID and is replaced by the found row's IngredientID only when the
        ' lookup returns rows.
        Dim ingID As Integer = StuffID
        BarcodeText.Text = ""
        If StuffTbl Is Nothing OrElse StuffTbl.Rows.Count = 0 Then
            If _RB_Good Then
                MsgBox("شماره سریال وارد شده صحیح نیست." & vbCrLf & "در انبار مقصد موجود نیست و یا قبلا خارج شده", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "RenreNo")

            Else
                MsgBox("بارکد وارد شده صحیح نیست.", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "RenreNo")

            End If
        Else
            ingID = StuffTbl.Rows(0)("IngredientID")
            Dim uName As String = StuffTbl.Rows(0)("Topic")
            Dim BName As ULong
            ' Null columns leave the defaults (0 for numbers), so a missing TypeID makes the unit
            ' lookup search for key 0.
            If StuffTbl.Rows(0)("Barcode") IsNot DBNull.Value Then BName = StuffTbl.Rows(0)("Barcode")
            ' A non-null Barcode2 replaces the typed barcode, so the text shown later is the
            ' stored second barcode.
            If StuffTbl.Rows(0)("Barcode2") IsNot DBNull.Value Then BarcodeString = StuffTbl.Rows(0)("Barcode2")
            Dim TypeID As Integer
            If StuffTbl.Rows(0)("TypeID") IsNot DBNull.Value Then TypeID = StuffTbl.Rows(0)("TypeID")
            Dim NumofRecord As Decimal
            If StuffTbl.Rows(0)("Count") IsNot DBNull.Value Then NumofRecord = StuffTbl.Rows(0)("Count")
            ' The Serialize column is optional in the lookup result; when it is absent or null the
            ' checkbox is cleared.
            If StuffTbl.Columns.Contains("Serialize") AndAlso StuffTbl.Rows(0)("Serialize") IsNot DBNull.Value Then
                CBSerialize.Checked = StuffTbl.Rows(0)("Serialize")
            Else
                CBSerialize.Checked = False
            End If

            ' Format "0" writes the number as plain digits with no separators, or "0" when the
            ' column was null.
            PriceTxt.Text = BName.ToString("0")
            GoodNameTxt.Text = uName
            GoodNameTxt.Tag = ingID

            ' Shown rounded with thousands separators, e.g. 12345 becomes "12,345"; the exact
            ' decimal is kept in AddedQuantityTxt.Tag.
            QuantityTxt.Text = (NumofRecord * 1D).ToString("#,##0")
            AddedQuantityTxt.Tag = NumofRecord
            UnitLb.Text = ItemTable.Rows.Find(TypeID)("Topic")
            UnitLb1.Text = ItemTable.Rows.Find(TypeID)("Topic")
            BarcodeText.Text = BarcodeString
            BarcodeText1.Text = BarcodeText.Text
        End If
        BarcodeText.Text = ""
        ' Keyed by the found ingredient, or by the StuffID argument when nothing is found.
        Dim Tbl2 As DataTable = GetData("SELECT * FROM Inventory_PO WHERE IsManaged = 1 AND IngredientID = " & ingID, True, True, True, 30UI, False, True)
        ' The teammate box is ticked only when the ingredient has managed purchase-order rows and
        ' the box is visible; both sides are always evaluated because And does not short-circuit.
        If Tbl2.Rows.Count > 0 And CB_Teammate.Visible = True Then CB_Teammate.Checked = True Else CB_Teammate.Checked = False

    End Sub
    Private Sub tblRequests_CellContentDoubleClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVPurchase.CellClick, DGVPurchaseOrder.CellClick, DGV_PurchaseOrder.CellClick
        ' Header clicks come in with index -1 and are ignored.
        If e.RowIndex > -1 AndAlso e.ColumnIndex > -1 Then
            If sender.Columns(e.ColumnIndex).Name = Col_DueDate_Request.Name Then
                ' The dialog is reused, so it is closed and every control's visibility is set
                ' again to stop an earlier setup from carrying over.
                theInputBox.Close()
                With theInputBox
                    .Text = "ورود تاریخ"
                    .Label23.Visible = False
                    .Label24.Visible = True
                    .LbBankID.Visible = False
                    .Panel_Date.Visible = True
                    .CB_Initial_Day.Visible = True
                    .CB_Initial_Month.Visible = True
                    .CB_Initial_Year.Visible = True
                    .CB_Initial_Year.Enabled = True
                    ' Integer division by 10000 drops the last four digits of Todaysdate to
                    ' preselect the year entry.
                    .CB_Initial_Year.SelectedItem = Todaysdate \ 10000
                    .CBBankID.Visible = False
                    .InputTxt.Visible = False
                    .Defualt_Date = Todaysdate
                    .InputLb.Text = "تاریخ مورد نظر خود را وارد کنید." & vbCrLf & "Due Date"
                End With
                ' The dialog is shown again after an invalid date until the user enters numeric
                ' month and day or leaves with anything other than OK.
                While theInputBox.ShowDialog() = Windows.Forms.DialogResult.OK
                    If IsNumeric(theInputBox.CB_Initial_Month.SelectedItem) And IsNumeric(theInputBox.CB_Initial_Day.SelectedItem) Then
                        ' Year, month and day are joined as text with no separators.
                        sender.Rows(e.RowIndex).Cells(Col_DueDate_Request.Name).Value = theInputBox.CB_Initial_Year.SelectedItem & theInputBox.CB_Initial_Month.SelectedItem & theInputBox.CB_Initial_Day.SelectedItem
                        Exit While
                    Else
                        MsgBox("تاریخ وارد شده صحیح نمی باشد" & vbCrLf & "The entered date isn't valid", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "RenreNo")
                    End If
                End While
            ElseIf sender.Columns(e.ColumnIndex).Name = Date_Col.Name Then
                ' Loads the clicked order's request lines with their source store into
                ' DGV_PurchaseOrder; the order ID and its stores are kept for later row additions.
                Dim RequestsTable As DataTable = GetData("Select dbo.Inventory_PO.StoreID FromStoreID_Request, dbo.Inventory_Requests.* from Inventory_PO inner join Inventory_Topic on Inventory_PO.Topic = Inventory_Topic.Code inner join Inventory_requests on Inventory_PO.ID = Inventory_Requests.PurchaseOrderID where PurchaseOrderID= '" & ToGuidLiteral(sender.Rows(e.RowIndex).Cells(Col_PurchaseOrderID.Name).Value) & "'", True, True, True, 30UI, False, True)
                DGV_PurchaseOrder.DataSource = RequestsTable
                _purchaseOrderID = sender.Rows(e.RowIndex).Cells(Col_PurchaseOrderID.Name).Value
                CB_fromStore_Request.SelectedValue = sender.Rows(e.RowIndex).Cells(Col_fromStoreID_Request.Name).Value
                CB_toStore_Request.SelectedValue = sender.Rows(e.RowIndex).Cells(Col_toStoreID.Name).Value

            ElseIf sender.Columns(e.ColumnIndex).Name = Col_Topic_Request.Name Then
                Dim Tbl As DataTable = DGV_PurchaseOrder.DataSource
                ' The new request takes its stores from the two request combos and its ingredient
                ' and topic from the clicked row.
                Dim newRow = Tbl.NewRow
                newRow("FromStoreID") = CB_fromStore_Request.SelectedValue
                newRow("ToStoreID") = CB_toStore_Request.SelectedValue
                newRow("IngredientID") = sender.Rows(e.RowIndex).Cells(IngredientIDCol2.Name).Value
                newRow("Topic") = sender.Rows(e.RowIndex).Cells(Col_Topic_Request.Name).Value

                Tbl.Rows.Add(newRow)
                DGV_PurchaseOrder.DataSource = Tbl
            ElseIf sender.Columns(e.ColumnIndex).Name = Col_Transfer.Name Then
                ' Only requests whose register cell is still null can be transferred.
                If sender.Rows(e.RowIndex).Cells(Col_Register_Request.Name).Value Is DBNull.Value Then
                    RB_Transfer.Checked = True
                    ' DoEvents lets handlers raised by the radio and store changes run before the
                    ' next values are set.
                    Application.DoEvents()
                    _RB_Good = False
                    If _RB_Good Then RBGood.Checked = _RB_Good Else RBIngredient.Checked = True
                    CBStore.SelectedValue = sender.Rows(e.RowIndex).Cells(Col_FromStoreID_Request_.Name).Value
                    CBStoreTo.SelectedValue = sender.Rows(e.RowIndex).Cells(Col_ToStoreID_Request_.Name).Value
                    Application.DoEvents()
                    _StuffID_addPage = Nothing
                    ' Setting this value raises the CBStuffID_AddPage change handler above, which
                    ' fills the item fields through SetItem before the quantity is entered.
                    CBStuffID_AddPage.SelectedValue = sender.Rows(e.RowIndex).Cells(Col_IngredientID_Request.Name).Value
                    AddedQuantityTxt.Text = sender.Rows(e.RowIndex).Cells(Col_Quantity_Request.Name).Value
                    TabControl1.SelectedTab = TabRecieveGood
                    ' Reset before the Add click so that afterwards the flag reflects only what
                    ' that call did.
                    _CalledAfterSave = False
                    Add_Butt_Click(Add_Butt, Nothing)
                    If _CalledAfterSave Then
                        ' An unset transfer order ID (Guid.Empty) adds no extra ID filter.
                        Dim PurchaseOrderClause As String = If(_purchaseOrderID_Transfer = Nothing, "", " AND Inventory_PO.ID = '" & _purchaseOrderID_Transfer.ToString & "'")
                        GetData("Select * FROM Inventory_PO where 1 = 1" & PurchaseOrderClause & " AND Inventory_PO.IngredientID = " _
                                & ToIntegerLiteral(sender.Rows(e.RowIndex).Cells(Col_IngredientID_Request.Name).Value) & " AND Inventory_PO.ID = '" & ToGuidLiteral(sender.Rows(e.RowIndex).Cells(Col_PurchaseOrderID_.Name).Value) & "'", _
                                False, True, True, 30UI, False, True)
                    End If

                Else
                    MsgBox("درخواست وارد شده یا فاقد شماره پیش فاکتور میباشد و یا به انبار تعیین شده منتقل شده است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "RenreNo")
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the GUID in standard hyphenated form, or an empty string when the value is neither a
    ''' Guid nor text that parses as one.
    ''' </summary>
    Private Shared Function ToGuidLiteral(value As Object) As String
        Dim g As Guid
        If value IsNot Nothing AndAlso TypeOf value Is Guid Then Return DirectCast(value, Guid).ToString()
        If Guid.TryParse(Convert.ToString(value), g) Then Return g.ToString()
        Return ""
    End Function
    ''' <summary>
    ''' Parses with invariant culture and integer style only, so "42" gives "42" while "4.5", null
    ''' or DBNull give an empty string.
    ''' </summary>
    Private Shared Function ToIntegerLiteral(value As Object) As String
        Dim n As Long
        If Long.TryParse(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture), Globalization.NumberStyles.Integer, Globalization.CultureInfo.InvariantCulture, n) Then Return n.ToString(Globalization.CultureInfo.InvariantCulture)
        Return ""
    End Function
End Class
End Namespace
