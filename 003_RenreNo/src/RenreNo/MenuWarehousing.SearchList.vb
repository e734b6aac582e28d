' Search, selection and layout handlers for the warehousing form. Search_Click builds one of five
' SQL inventory queries from the form's filter controls and binds the result to DGV_Inventory.
' ComboBoxEnter and LB_Search_Click share LB_Search as a drop-down of prefix matches for several
' combos; ComboLoadReference names the combo a pick is written back to, and selectIndexSelected
' suppresses one forwarded SelectedValueChanged. A right click on a DGVRecieveGood header records
' the grid in LastMouseCombo and opens a search popup, and UCSearch_Exit later uses that name to
' restore the header colour.
Imports System.Data.SqlClient
Imports CalraRel
Imports System.Math
Imports System.Text.RegularExpressions
Imports VB = Microsoft.VisualBasic
Imports DGV = System.Windows.Forms.DataGridView

Namespace RenreNo
Partial Public Class MenuWarehousing
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses between the serial-number query family and the stocked-quantity family in
    ''' Search_Click.
    ''' </summary>
    Private SNable As Boolean

    ''' <summary>
    ''' Cleared by Butt_Reset_Request_Click; because Guid is a structure, assigning Nothing sets it
    ''' to Guid.Empty.
    ''' </summary>
    Dim SrchGuid As Guid

    ''' <summary>
    ''' The combo whose DataSource LB_Search_Click checks a picked id against and whose
    ''' SelectedValue it then sets.
    ''' </summary>
    Dim ComboLoadReference As ComboBox

    ''' <summary>
    ''' Set by LB_Search_Click before it writes a selection; the next SelectedValueChanged on the
    ''' list clears it without forwarding a click.
    ''' </summary>
    Dim selectIndexSelected As Boolean

    ''' <summary>
    ''' Name of the grid whose column header was last right-clicked; UCSearch_Exit acts only when it
    ''' is DGVRecieveGood.
    ''' </summary>
    Dim LastMouseCombo As String

    Private Sub Search_Click(sender As System.Windows.Forms.Button, e As System.EventArgs)

        ' A store value of 0 means all stores. The StoreID column is shown only then, because a
        ' single store makes it redundant.
        Dim storeid As Integer = CBStoreInventory.SelectedValue
        Dim cmd = ""
        If DGV_Inventory.Columns.Contains(StoreIDIDCol_.Name) Then
            DGV_Inventory.Columns(StoreIDIDCol_.Name).Visible = (storeid = 0)
        End If

        Dim DTInventory As DataTable
        ' The quantity column is picked dynamically: the query reads column "q" followed by the id
        ' reached after 91 calls to NextQuantityId (0 To 90 inclusive), starting from
        ' DBB.QuantityId.
        Dim QId As Integer = DBB.QuantityId
        For i As Integer = 0 To 90
            QId = NextQuantityId(QId)
        Next
        ' cmd collects extra " and ..." conditions that are appended after the fixed WHERE clause
        ' of whichever query runs.
        If SNable Then
            If storeid > 0 Then cmd &= " and storeid = " & storeid
            If CBSpecificStuffInventory.SelectedValue IsNot Nothing Then cmd &= " and stuffid = " & CBSpecificStuffInventory.SelectedValue
            If RadioAlarmVal.Checked Then cmd &= " and q.min_quantity > 0"

            If CB_Active.Checked Then cmd &= " and s.isactive = 1"
            Dim ShowAggregate As String
            ' Aggregation applies only across all stores. Rows are grouped without storeid,
            ' quantities are summed, and the largest min_quantity is kept, so one row covers each
            ' item, shelf, mincode and serial.
            If storeid = 0 AndAlso CB_Aggregate.Checked Then
                ShowAggregate = "select stuffid, q" & QId & " as RealQuantity, shelfcode, mincode, min_quantity, barcode from select_store_available_stored_serials()"
                ' The name filter is upper-cased, and single quotes are doubled so that text such
                ' as O'Brien stays inside the string literal. It is then wrapped as LIKE '%text%'.
                DTInventory = DBB.LoadFromDB("select s.mincode, s.id as Col_StuffID, s.name as Col_Name, s.barcode as Col_Barcode, sum(q.RealQuantity) as RealQuantity, q.shelfcode as Col_ShelfCode, q.mincode, max(q.min_quantity) as Col_Min_Quantity, q.barcode as Col_SN, u.name as Col_Unit from stuff s inner join (" & ShowAggregate & ") as q on s.id = q.stuffid inner join unit u on u.id = s.unitid where q.barcode like '%'" & If(CB_Unzero.Checked, " and q.RealQuantity > 0", "") & If(CB_Active.Checked, " and s.isactive = 1", "") & " and s.name like '%" & UCase(SearchTxtIngredient.Text).Replace("'", "''") & "%'" & cmd & " group by s.mincode, s.id, s.name, s.barcode, q.shelfcode, q.mincode, q.barcode, u.name", True, True, True, 30, False, True)
            Else
                ShowAggregate = "select stuffid, q" & QId & " as RealQuantity, shelfcode, mincode, min_quantity, storeid, barcode from select_store_available_stored_serials()"
                ' Per-store rows; a storeid of 0 is returned as null, so the StoreID cell is empty
                ' rather than 0.
                DTInventory = DBB.LoadFromDB("select s.mincode, case when q.storeid = 0 then null else q.storeid end as StoreID, s.id as Col_StuffID, s.name as Col_Name, s.barcode as Col_Barcode, q.RealQuantity, q.shelfcode as Col_ShelfCode, q.mincode, q.min_quantity as Col_Min_Quantity, q.barcode as Col_SN, u.name as Col_Unit from stuff s inner join (" & ShowAggregate & ") as q on s.id = q.stuffid inner join unit u on u.id = s.unitid where q.barcode like '%' " & If(CB_Unzero.Checked, " and q.RealQuantity > 0", "") & If(CB_Active.Checked, " and s.isactive = 1", "") & " and s.name like '%" & UCase(SearchTxtIngredient.Text).Replace("'", "''") & "%'" & cmd & " order by s.name", True, True, True, 30, False, True)
            End If
        Else
            If storeid > 0 Then cmd &= " and q.storeid = " & storeid
            If CB_Active.Checked Then cmd &= " and s.isactive = 1"
            If CB_SNable.Checked Then cmd &= " And s.snoption = 0"
            If CBSpecificStuffInventory.SelectedValue IsNot Nothing Then cmd &= " And s.id = " & CBSpecificStuffInventory.SelectedValue
            ' The alarm filter keeps items with a positive alarm value whose stocked quantity is
            ' below it. For example, alarm 10 and quantity 4 is kept; alarm 0 is always excluded.
            If RadioAlarmVal.Checked Then cmd &= " and s.alarmvalue > 0 and q.quantity < s.alarmvalue"
            If RadioMinVal.Checked Then cmd &= " and q.quantity < q.min_quantity"

            ' When checked, this lists one row per serial number from the document detail table
            ' instead of quantity rows, and it ignores the aggregate checkbox.
            If CB_SN_Inventory.Checked Then
                DTInventory = DBB.LoadFromDB("select s.mincode, q.storeid as StoreID, s.id as Col_StuffID, s.name as Col_Name, s.barcode as Col_Barcode, q.quantity as RealQuantity, q.shelfcode as Col_ShelfCode, q.mincode, s.alarmvalue as Col_Min_Quantity, d.barcode as Col_SN from store_document_detail_serialnum d inner join stocked_quantity_with_shelfcode_and_mincode_with_serial q on q.id = d.stocked_quantity_id inner join stuff s on s.id = d.stuffid where q.movqid is not null" & If(CB_Unzero.Checked, " and q.quantity > 0", "") & " and s.name like '%" & UCase(SearchTxtIngredient.Text).Replace("'", "''") & "%'" & cmd & " order by s.name, q.storeid", True, True, True, 30, False, True)
            Else
                Dim ShowAggregate As String
                If storeid = 0 AndAlso CB_Aggregate.Checked Then
                    ' Aggregated view across stores; the table function's result gets an extra
                    ' quantity column taken from the chosen q column.
                    ShowAggregate = "select *, q" & QId & " as quantity from select_stocked_quantity_with_shelfcode_and_mincode_aggregated()"
                    DTInventory = DBB.LoadFromDB("select s.mincode, s.id as Col_StuffID, s.name as Col_Name, s.barcode as Col_Barcode, q.quantity as RealQuantity, q.shelfcode as Col_ShelfCode, q.mincode, q.min_quantity as Col_Min_Quantity, u.name as Col_Unit from stuff s inner join (" & ShowAggregate & ") q on q.stuffid = s.id inner join unit u on u.id = s.unitid where 1 = 1" & If(CB_Unzero.Checked, " and q.quantity > 0", "") & If(CB_Active.Checked, " and s.isactive = 1 ", "") & " and s.name like '%" & UCase(SearchTxtIngredient.Text).Replace("'", "''") & "%'" & cmd & " order by s.name", True, True, True, 30, False, True)
                Else
                    ShowAggregate = "select *, q" & QId & " as quantity from stocked_quantity_with_shelfcode_and_mincode_with_min_quantity"
                    DTInventory = DBB.LoadFromDB("select s.mincode, case when q.storeid = 0 then null else q.storeid end as StoreID, s.id as Col_StuffID, s.name as Col_Name, s.barcode as Col_Barcode, q.quantity as RealQuantity, q.shelfcode as Col_ShelfCode, q.mincode, q.min_quantity as Col_Min_Quantity, u.name as Col_Unit from stuff s inner join (" & ShowAggregate & ") q on q.stuffid = s.id inner join unit u on u.id = s.unitid where q.stuffid is not null" & If(CB_Unzero.Checked, " and q.quantity > 0", "") & If(CB_Active.Checked, " and s.isactive = 1 ", "") & " and s.name like '%" & UCase(SearchTxtIngredient.Text).Replace("'", "''") & "%'" & cmd & " order by s.name, q.storeid", True, True, True, 30, False, True)
                End If
            End If
        End If

        ' Header texts are set before binding; the DataSource is assigned last, from whichever
        ' branch ran.
        DGV_Inventory.Columns(RealQuantityCol.Name).HeaderText = "Quantity"
        DGV_Inventory.Columns(Col_ShelfCode.Name).HeaderText = "ShelfCode"
        DGV_Inventory.DataSource = DTInventory
    End Sub
    Private Sub ButtCol_AddPageReset_Click(sender As System.Windows.Forms.Button, e As System.EventArgs) Handles Butt_ColumnSelect.Click

        ' Any open column selector is closed first, so the dialog below starts modal from a closed
        ' state.
        Col_Select.Close()

        If sender.Name = Butt_ColumnSelect.Name Then

            Col_Select.DGV = DGVRecieveGood
            ' Only on OK are the selector's display indexes, values, names, frozen flags and grid
            ' copied back into the form's layout fields.
            If Col_Select.ShowDialog() = DialogResult.OK Then
                Col_DisplayIndexes = Col_Select.Col_DisplayIndexes
                Col_Values = Col_Select.Col_Values
                Col_Name = Col_Select.Col_Name
                Col_Frozen = Col_Select.Col_Frozen

                DGVRecieveGood = Col_Select.DGV

            End If
        End If
    End Sub
    Private Sub ComboBoxEnter(sender As System.Windows.Forms.ComboBox, e As System.EventArgs) Handles CBStuffID_AddPage.GotFocus
        ' Text equal to "System.Data.DataRowView" is what a combo shows when a bound row has no
        ' display member, so it is treated like empty text and the list is hidden.
        If sender.Enabled AndAlso sender.Text IsNot Nothing AndAlso sender.Text <> "" AndAlso sender.Text <> "System.Data.DataRowView" Then
            LB_Search.Visible = True
            ' Combo coordinates are relative to its parent, so the parent's offset is added to
            ' place the list just under the combo; CBStuffID_AddPage gets 5 extra pixels.
            LB_Search.Location = New Point(sender.Location.X + sender.Parent.Location.X, sender.Location.Y + sender.Parent.Location.Y + sender.Size.Height + If(sender.Name = CBStuffID_AddPage.Name, 5, 0))

            Dim DT As DataTable = sender.DataSource
            ' Keeps only rows whose name begins with the typed text.
            Dim DT2 As DataTable = ReturnSelectRowsDataTable(DT, "name", sender.Text)

            LB_Search.DataSource = DT2
            ' Height is capped at 25 rows; otherwise each row gets ItemHeight + 6. For example, 4
            ' matches with ItemHeight 13 give 76 pixels, and 0 matches give height 0.
            If DT2.Rows.Count > 25 Then
                LB_Search.Height = 25 * LB_Search.ItemHeight
            Else
                LB_Search.Height = DT2.Rows.Count * (LB_Search.ItemHeight + 6)
            End If
            If sender.Name = CBSpecificStuff.Name Or sender.Name = CBSpecificStuffInventory.Name Or sender.Name = CBStuffID_AddPage.Name Then
                LB_Search.Width = 350
                ' For these three combos the 350-pixel list is right-aligned: its left edge is the
                ' combo's right edge minus 350.
                LB_Search.Location = New Point(sender.Location.X + sender.Parent.Location.X - LB_Search.Width + sender.Width, sender.Location.Y + sender.Parent.Location.Y + sender.Size.Height + If(sender.Name = CBStuffID_AddPage.Name, 5, 0))
            Else
                ' Other combos get a list at least 170 pixels wide, or as wide as the combo if
                ' wider.
                If sender.Width > 170 Then
                    LB_Search.Width = sender.Width
                Else
                    LB_Search.Width = 170
                End If
            End If

        Else
            LB_Search.Visible = False
        End If
    End Sub
    Private Sub LB_SotuffSale_Enter(sender As System.Windows.Forms.ListBox, e As System.EventArgs) Handles LB_Search.SelectedValueChanged
        ' Forwards only changes made while the list has focus, such as arrow-key moves, and only
        ' when the change was not flagged by LB_Search_Click.
        If sender.SelectedValue IsNot Nothing AndAlso sender.Focused AndAlso Not selectIndexSelected Then
            LB_Search_Click(sender, Nothing)
        End If
        selectIndexSelected = False
    End Sub
    Private Sub LB_Search_Click(sender As System.Windows.Forms.ListBox, e As System.EventArgs) Handles LB_Search.Click
        If sender.SelectedValue IsNot Nothing And ComboLoadReference.DataSource IsNot Nothing Then
            Dim DT As DataTable = ComboLoadReference.DataSource
            ' A list bound to a DataTable may yield a DataRowView; its first column is then used
            ' as the id.
            Dim SelId As Object = If(TypeOf sender.SelectedValue Is DataRowView, sender.SelectedValue(0), sender.SelectedValue)
            ' The id must exist in the target combo's table; if it does not, nothing changes and
            ' the list stays open.
            If DT.Select("id=" & SelId).Length > 0 Then

                selectIndexSelected = True
                ' The flag is raised before the write, so the list's next SelectedValueChanged
                ' only clears it.
                ComboLoadReference.SelectedValue = SelId

                ' The matching named combo is set again explicitly and the list hidden; a combo
                ' not listed here leaves the list visible.
                If ComboLoadReference.Name = CBSpecificStuff.Name Then

                    CBSpecificStuff.SelectedValue = SelId
                    sender.Visible = False

                ElseIf ComboLoadReference.Name = CBSpecificStuffInventory.Name Then

                    CBSpecificStuffInventory.SelectedValue = SelId
                    sender.Visible = False
                ElseIf ComboLoadReference.Name = CBStuffID_AddPage.Name Then

                    CBStuffID_AddPage.SelectedValue = SelId
                    sender.Visible = False
                ElseIf ComboLoadReference.Name = CBDetailAccountFacture.Name Then

                    CBDetailAccountFacture.SelectedValue = SelId
                    sender.Visible = False
                ElseIf ComboLoadReference.Name = CBDetailAccountFacture_.Name Then

                    CBDetailAccountFacture_.SelectedValue = SelId
                    sender.Visible = False
                Else

                End If
            End If
        Else
            LB_Search.Visible = False
        End If
    End Sub
    Private Function ReturnSelectRowsDataTable(ByVal CCDataTable As DataTable, ByVal SortVamp As String, ByVal WHCl As String) As DataTable
        ' Clone copies only the schema, so the result starts empty with the same columns.
        Dim Dt As DataTable = CCDataTable.Clone
        For Each row As DataRow In CCDataTable.Rows _
          .Cast(Of Object) _
          .Select(Function(r) TryCast(r, DataRow)) _
          .Where(Function(r) r.Field(Of String)(SortVamp) Like WHCl & "*")
            Dt.ImportRow(row)
        Next
        Return Dt
    End Function

    ''' <summary>
    ''' Runs after every sort and recolours rows from their current cell values.
    ''' </summary>
    Private Sub DataGridViewRecieveGoodAddProperty(sender As System.Object, e As System.EventArgs) Handles DGVRecieveGood.Sorted
        DGVRecieveGood.RowsDefaultCellStyle.BackColor = Color.White
        DGVRecieveGood.AlternatingRowsDefaultCellStyle.BackColor = Color.AliceBlue
        For i = 0 To DGVRecieveGood.RowCount - 1
            ' A row is marked only when it has a non-empty serial number, a target store and a
            ' last id that differs from its own id.
            If DGVRecieveGood.Rows(i).Cells(SNCol.Name).Value IsNot DBNull.Value AndAlso DGVRecieveGood.Rows(i).Cells(SNCol.Name).Value <> "" AndAlso DGVRecieveGood.Rows(i).Cells(ToStoreIDCol.Name).Value IsNot DBNull.Value AndAlso (DGVRecieveGood.Rows(i).Cells(Col_LastID.Name).Value IsNot DBNull.Value AndAlso DGVRecieveGood.Rows(i).Cells(IDCol.Name).Value <> DGVRecieveGood.Rows(i).Cells(Col_LastID.Name).Value) Then
                If DGVRecieveGood.Rows(i).Cells(Col_LastStoreID.Name).Value Is DBNull.Value Then
                    ' Green when that last record has no store, red when it has one.
                    DGVRecieveGood.Rows(i).DefaultCellStyle.ForeColor = Color.Green
                Else
                    DGVRecieveGood.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                End If
            End If
        Next
    End Sub

    Private Sub DGV_CellMouseClick(ByVal Sender As DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DGVRecieveGood.ColumnHeaderMouseClick
        ' Only a right click on a real column header opens the search popup; the row-header column
        ' (index -1) is skipped.
        If e.Button = System.Windows.Forms.MouseButtons.Right AndAlso e.ColumnIndex >= 0 Then
            LastMouseCombo = Sender.Name
            Sender.Columns(e.ColumnIndex).HeaderCell.Style.BackColor = Color.LightGreen

            Dim uCSearch As New UCSearch
            ' The popup is told the bound field name and the column index so its Search and Exit
            ' events can identify the column.
            uCSearch.Col_Name = Sender.Columns(e.ColumnIndex).DataPropertyName
            uCSearch.Col_Index = e.ColumnIndex
            AddHandler uCSearch.Search, AddressOf DataGridViewCBColumn_Search
            AddHandler uCSearch.Exit, AddressOf DataGridViewCBColumn_Exit

            ' The popup is anchored to the grid at its bottom-left.
            Dim newpopup As New Popup(uCSearch, Sender, Popup.ePlacement.BottomLeft, 0)
            newpopup.Show()

        End If
    End Sub

    Private Sub Butt_Reset_Request_Click(sender As System.Object, e As System.EventArgs) Handles Butt_Reset_Request.Click
        ' Reloads every request_stuff row, discarding any filtered view in DGV_PurchaseOrder.
        Dim DTRequestStuff As DataTable = LoadFromDB("select * from request_stuff", True, True, True, 30, False, True)
        DGV_PurchaseOrder.DataSource = DTRequestStuff
        SrchGuid = Nothing
    End Sub

    ''' <summary>
    ''' Restores the grey header colour that replaced the light-green highlight, but only for
    ''' DGVRecieveGood.
    ''' </summary>
    Private Sub UCSearch_Exit(ByVal ColIndex As Integer)
        If LastMouseCombo = DGVRecieveGood.Name Then
            DGVRecieveGood.Columns(ColIndex).HeaderCell.Style.BackColor = Color.LightGray
        End If
    End Sub
End Class
End Namespace
