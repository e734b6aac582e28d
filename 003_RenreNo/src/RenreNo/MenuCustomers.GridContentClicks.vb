' Handles clicks in the customer, customer-report, SMS and courier-order grids, and refills the
' courier-order grid from a document combo box. A header click on the select column checks or
' clears every row. Body clicks on certain columns open modal popups owned by the MDI parent,
' filled from the clicked row. The report handler saves the scroll position, reruns the search
' after its popup closes, then scrolls back. The combo handler builds date and time filters, runs
' one of three queries chosen by CBPony, copies the rows into a new typed table and writes totals
' to labels.
Imports RenreNo.A

Namespace RenreNo
Partial Public Class MenuCustomers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set from row 0 each time the select header is clicked and then written to every row.
    ''' </summary>
    Private _SelectAll As Boolean
    ''' <summary>
    ''' Top visible row of DGVCustomerReport, saved before the message popup opens so the grid can
    ''' scroll back after the search reloads it.
    ''' </summary>
    Private previousScrollIndex As Integer

    ''' <summary>
    ''' Reacts only to body rows, since the header row index is -1. The OrderIDCol cell must hold a
    ''' Guid or CType throws.
    ''' </summary>
    Private Sub OrderCellContentClick(DGVCustomerReport As DataGridView, e As DataGridViewCellEventArgs) Handles DGVCourierOrder.CellContentClick
        If e.RowIndex > -1 Then
            If DGVCustomerReport.Columns(e.ColumnIndex).Name = OrderNumberCol.Name Then
                ' Close comes first because ShowDialog throws on a form that is already visible.
                MDL.MDIParentForm.pcuSelectedOrder.Close()
                MDL.MDIParentForm.pcuSelectedOrder.OrderID = CType(DGVCustomerReport.Rows(e.RowIndex).Cells(OrderIDCol.Name).Value, Guid)
                Dim C As DialogResult = MDL.MDIParentForm.pcuSelectedOrder.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The parameter hides the DGVCustomerReport field, so the check further down compares names to
    ''' tell which grid raised the click.
    ''' </summary>
    Private Sub DGVCustomerClick(DGVCustomerReport As DataGridView, e As DataGridViewCellEventArgs) Handles DGVCustomer.CellContentClick, DGVCustomerReport.CellContentClick, DGVSMS.CellContentClick
        If e.RowIndex = -1 Then
            If DGVCustomerReport.Columns(e.ColumnIndex).DataPropertyName = Langs.strSelect Then
                ' Row 0 decides the toggle. DBNull or 1 counts as checked, so the click clears
                ' every row. Any other value is used as it is, so a row 0 holding False checks
                ' every row.
                Dim allchecked = If(DGVCustomerReport.Rows(0).Cells(e.ColumnIndex).Value Is DBNull.Value OrElse DGVCustomerReport.Rows(0).Cells(e.ColumnIndex).Value = 1, True, DGVCustomerReport.Rows(0).Cells(e.ColumnIndex).Value)
                _SelectAll = Not allchecked
                For i = 0 To DGVCustomerReport.RowCount - 1
                    DGVCustomerReport.Rows(i).Cells(e.ColumnIndex).Value = _SelectAll
                Next
            End If
        Else
            ' Only the report grid has body-click actions. Body clicks in DGVCustomer and DGVSMS
            ' do nothing.
            If DGVCustomerReport.Name = Me.DGVCustomerReport.Name Then
                If DGVCustomerReport.Columns(e.ColumnIndex).DataPropertyName = Langs.lblRowNumber Then
                    MDL.MDIParentForm.pcuPhoneCallHistory.Close()
                    ' The title changes only in edit mode. Otherwise the popup keeps its current
                    ' text.
                    If DocSaving = DocumentsViewer.DocType.EditDocument Then
                        MDL.MDIParentForm.pcuPhoneCallHistory.Text = Langs.strEditDocument
                    End If
                    MDL.MDIParentForm.pcuPhoneCallHistory.CustomerCodeTxt.Text =
                        CType(DGVCustomerReport.Rows(e.RowIndex).Cells(CustomerCodeColReport.Name).Value, String)
                    ' A DBNull full name becomes an empty string before CStr is applied.
                    MDL.MDIParentForm.pcuPhoneCallHistory.FullNameTxt.Text =
                        CStr(If(DGVCustomerReport.Rows(e.RowIndex).Cells(FullNameColReport.Name).Value Is DBNull.Value, "",
                            DGVCustomerReport.Rows(e.RowIndex).Cells(FullNameColReport.Name).Value))
                    Dim R As DialogResult = MDL.MDIParentForm.pcuPhoneCallHistory.ShowDialog
                ElseIf DGVCustomerReport.Columns(e.ColumnIndex).DataPropertyName = Langs.strReports Or
                    DGVCustomerReport.Columns(e.ColumnIndex).DataPropertyName = Langs.TxtPDF Then
                    ' Saved now because the search after the popup reloads the grid, and the
                    ' reload resets the scroll position.
                    previousScrollIndex = DGVCustomerReport.FirstDisplayedScrollingRowIndex
                    MDL.MDIParentForm.pcuPhoneMessageHistory.Close()
                    ' Single quotes in the customer code are doubled before the code is added to
                    ' the query text.
                    Dim CTable As DataTable = GetTable(Langs.queSelectCustomerMessage & Convert.ToString(DGVCustomerReport.Rows(e.RowIndex).Cells(CustomerCodeColReport.Name).Value).Replace("'", "''"), True, True,
                                                                     True, 30, False, True)
                    ' With no message rows, the method leaves before the popup opens, and the
                    ' search is not rerun.
                    If CTable Is Nothing OrElse CTable.Rows.Count = 0 Then Exit Sub
                    ShowMessageReports(CTable.Rows(0), "")
                    Dim R As DialogResult = MDL.MDIParentForm.pcuPhoneMessageHistory.ShowDialog(Me)
                    ' Reruns the report search with no event args so that the grid shows changes
                    ' made in the popup.
                    SearchCustomerReportClick(SearchCustomerReport, Nothing)
                    ' The value is -1 when no rows were displayed. Assigning -1 would throw.
                    If (previousScrollIndex > -1) Then
                        Me.DGVCustomerReport.FirstDisplayedScrollingRowIndex = previousScrollIndex
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Clears TSell, builds date and time bounds, runs a query, copies the rows, then totals the
    ''' amounts.
    ''' </summary>
    Private Sub DocumentsViewerComboBoxSelectedIndexChanged(CBDoc As ComboBox, e As EventArgs)
        TSell.Text = ""
        Dim SumSell = 0
        Dim SumPony = 0
        Dim SumNotPony = 0
        Dim SumCost = 0
        ' Year, month and day items are joined as text and then parsed. Comparisons order
        ' correctly only if the month and day items have fixed widths.
        Dim DateI As Integer = CInt(YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem)
        Dim DateF As Integer
        ' When the end-date combos are hidden, the range is a single day.
        If YEARCOMBOF.Visible = True Then
            DateF = CInt(YEARCOMBOF.SelectedItem & MONTHCOMBOF.SelectedItem & DAYCOMBOF.SelectedItem)
        Else
            DateF = DateI
        End If
        Dim RefValue1 As Integer, RefValue2 As Integer
        ' Exits before any query runs. The grid and the other labels keep their old values, and
        ' only TSell has been cleared.
        If DateI < 13930000 Then Exit Sub
        Dim StrDateOrder As String = "AND OrderDate>=" & DateI & " AND OrderDate<=" & DateF
        ' Times are compared as HHMM integers, so 9:05 becomes 905.
        Dim StrTimeOrder As String = " AND OrderTime>=" & (HourI.Value * 100 + MinI.Value) & " AND OrderTime<=" & (HourF.Value * 100 + MinF.Value)
        Dim CTable As DataTable
        ' A real courier value is used only when SelectedValue is not Nothing, DBNull or a
        ' DataRowView. Otherwise the literal 3 is sent.
        If Not CBCourier Is Nothing AndAlso Not CBCourier.SelectedValue Is Nothing AndAlso Not CBCourier.SelectedValue Is DBNull.Value AndAlso Not TypeOf CBCourier.SelectedValue Is DataRowView Then
            ' The CBPony index picks the query: 0 runs the plain query, 1 runs the Pony query, and
            ' any other index runs the NotPony query.
            If CBPony.SelectedIndex = 0 Then
                CTable = GetTable("qsrepSelectCustomerMessage '" & Convert.ToString(CBDoc.SelectedValue).Replace("'", "''") & "'" & StrDateOrder & StrTimeOrder, True, True, True, 30, False, True)
            ElseIf (CBPony.SelectedIndex = 1) Then
                CTable = GetTable("qsrepSelectCustomerMessagePony '" & Convert.ToString(CBDoc.SelectedValue).Replace("'", "''") & "'" & StrDateOrder & StrTimeOrder, True, True, True, 30, False, True)
            Else
                CTable = GetTable("qsrepSelectCustomerMessageNotPony '" & Convert.ToString(CBDoc.SelectedValue).Replace("'", "''") & "'" & StrDateOrder & StrTimeOrder, True, True, True, 30, False, True)
            End If
        Else
            If CBPony.SelectedIndex = 0 Then
                CTable = GetTable("qsrepSelectCustomerMessage '" & 3 & "'" & StrDateOrder & StrTimeOrder, True, True, True, 30, False, True)
            ElseIf (CBPony.SelectedIndex = 1) Then
                CTable = GetTable("qsrepSelectCustomerMessagePony '" & 3 & "'" & StrDateOrder & StrTimeOrder, True, True, True, 30, False, True)
            Else
                CTable = GetTable("qsrepSelectCustomerMessageNotPony '" & 3 & "'" & StrDateOrder & StrTimeOrder, True, True, True, 30, False, True)
            End If

        End If
        ' Display table with typed columns. Only the fields copied below are shown.
        Dim Table As New DataTable
        Dim CNumberCol As DataColumn, OTimeCol As DataColumn, DueCol As DataColumn, PISCol As DataColumn, ProductCountCol As DataColumn, MTypeCol As DataColumn, DieCol As DataColumn
        CNumberCol = Table.Columns.Add(Langs.TxtRowNumber, Type.GetType("System.Int32"))
        Table.Columns.Add(Langs.strReports)
        OTimeCol = Table.Columns.Add(Langs.txtOrdTime)
        DueCol = Table.Columns.Add(Langs.TxtDue, Type.GetType("System.Int32"))
        PISCol = Table.Columns.Add(Langs.TxtPhoneInputStatus, Type.GetType("System.Int32"))
        ProductCountCol = Table.Columns.Add(Langs.TxtCountProduct, Type.GetType("System.Int32"))
        MTypeCol = Table.Columns.Add(Langs.TxtMesType, Type.GetType("System.String"))
        DieCol = Table.Columns.Add(Langs.TxtDie, Type.GetType("System.Boolean"))

        ' If the query returned Nothing and left an error message, the error is shown and nothing
        ' is bound.
        If CTable Is Nothing And SqlErrorMessage <> "" Then
            Dim MsgResult As MsgBoxResult = MsgBox(SqlErrorMessage, MsgStyleError, ConstTitleMsgbox)
            Exit Sub
        End If
        Dim RowIndex As Integer

        For RowIndex = 0 To CTable.Rows.Count - 1
            ' Skips rows whose order id is empty once ConstVAnd and ConstVBnd are removed.
            If CTable.Rows(RowIndex)(Langs.queOrderID).ToString.Replace(ConstVAnd, "").Replace(ConstVBnd, "") = "" Then Continue For
            Dim Row As DataRow = CTable.Rows(RowIndex)
            ' Recomputes Due as the SellPrice of the order items minus the deduction, divided by
            ' DecimalMony. The result is written back into the source row before the copy.
            CTable.Rows(RowIndex)(Langs.TxtDue) = (SellPrice(GetOrderItems(Row, False).ToArray, 0, RefValue1, RefValue2, 0, 0, 0, 0, 0) - Row(Langs.TxtDeduct)) / DecimalMony
            Dim lrRow As DataRow = Table.NewRow
            lrRow(Langs.TxtRowNumber) = Row(Langs.TxtRowNumber)
            lrRow(Langs.strReports) = Row(Langs.strReports)
            lrRow(Langs.txtOrdTime) = Row(Langs.txtOrdTime)
            lrRow(Langs.TxtDue) = Row(Langs.TxtDue)
            ' Divided by DecimalMony for display. SumCost adds the raw value and divides only
            ' once, at the end.
            lrRow(Langs.TxtPhoneInputStatus) = Row(Langs.TxtPhoneInputStatus) / DecimalMony
            lrRow(Langs.TxtCountProduct) = Row(Langs.TxtCountProduct)
            lrRow(Langs.TxtMesType) = Row(Langs.TxtMesType)
            lrRow(Langs.TxtDie) = Row(Langs.TxtDie)
            Table.Rows.Add(lrRow)
            SumSell += Row(Langs.TxtDue)
            ' The Die flag sends each Due amount to either the Pony total or the NotPony total.
            If CBool(lrRow(Langs.TxtDie)) Then
                SumPony += Row(Langs.TxtDue)
            Else
                SumNotPony += Row(Langs.TxtDue)
            End If
            SumCost += Row(Langs.TxtPhoneInputStatus)

        Next
        DGVCourierOrder.DataSource = Table
        ' The strIn1000BGT format is used only for totals of 1000 or more. Smaller totals use the
        ' default format.
        TSell.Text = SumSell.ToString(If(SumSell >= 1000, Langs.strIn1000BGT, ""))
        Pony.Text = SumPony.ToString(If(SumPony >= 1000, Langs.strIn1000BGT, ""))
        NotPony.Text = SumNotPony.ToString(If(SumNotPony >= 1000, Langs.strIn1000BGT, ""))
        CourierCost.Text = (SumCost / DecimalMony).ToString(If(SumCost / DecimalMony >= 1000, Langs.strIn1000BGT, ""))

    End Sub
End Class
End Namespace
