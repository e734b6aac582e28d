' Handlers for the customer form's search boxes and data grids: search text boxes and grid buttons
' call the form's Search routine, and grid clicks open the related edit, telephone and orders
' dialogs before refreshing. Cell validation rejects badly formed cost, percentage and phone
' entries and flags rows whose contact fields changed through ChangedCol. After the first binding
' that has rows, courier cost values are divided by ConstCustomerId once, guarded by FirstBinding.
' Scroll position, sort column and sort order are kept in form fields between these handlers.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports CalraRel.ValtetecOP
Imports LanviRa
Imports SergeUtils

Namespace RenreNo
Partial Public Class MenuCustomers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any of these inputs gaining focus resets the form's default button and clears CBCompany1.
    ''' </summary>
    Private Sub SearchCompanyTxt_GotFocus(sender As Object, e As EventArgs) Handles SearchCustomerTxt.GotFocus, CompanyNameTxt.GotFocus, HeaderNameTxt.GotFocus, SearchBoneCodeTxt.GotFocus, SearchBoneCodeButt.GotFocus, SearchCourierTxt.GotFocus, SearchCompanyTxt.GotFocus
        SetDefaultButton()
        CBCompany1.Text = ""
    End Sub
    ''' <summary>
    ''' Pressing Enter in a search box runs Search, passing the text box itself as sender.
    ''' </summary>
    Private Sub CompanyNameTxt_KeyUp(sender As System.Windows.Forms.TextBox, e As System.Windows.Forms.KeyEventArgs) Handles SearchBoneCodeTxt.KeyDown, SearchCompanyTxt.KeyDown, SearchCourierTxt.KeyDown, SearchCustomerTxt.KeyDown
        If e.KeyCode = Keys.Enter Then

            Search(sender, Nothing)

        End If
    End Sub

    ''' <summary>
    ''' Shared by both customer grids: body clicks act on the clicked column's button, and header
    ''' clicks can toggle the select column.
    ''' </summary>
    Private Sub DGVCustomer_CellClick(sender As System.Windows.Forms.DataGridView, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVCustomer.CellClick, DGVCompanyCustomer.CellClick
        Try
            If e.RowIndex > -1 AndAlso e.ColumnIndex > -1 Then
                SetDefaultButton()
                Select Case sender.Columns(e.ColumnIndex).Name
                    Case EditColCompany.Name
                        ' Scroll position is saved before Search and restored afterwards, so the
                        ' grid shows the same rows after the refresh.
                        RowIndexRemembrance = sender.FirstDisplayedScrollingRowIndex
                        ' A temporary Button named ButtSearchCompany is passed as sender so Search
                        ' runs as if the company search button was pressed.
                        Dim butt As New Button
                        butt.Name = ButtSearchCompany
                        Search(butt, Nothing)

                        If RowIndexRemembrance > -1 Then
                            sender.FirstDisplayedScrollingRowIndex = RowIndexRemembrance
                        End If

                    Case ElseTelCol.Name
                        ' Closing the shared dialog instance first keeps ShowDialog from being
                        ' called on a form that is already visible, which would throw.
                        MenuElseTels.Close()
                        If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value Then

                            MenuElseTels.ElseTels = sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value


                        End If


                        If MenuElseTels.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then

                            ' The grid row index can differ from the DataTable index after
                            ' sorting, so the bound DataRowView's row is looked up in the table.
                            Dim rowIndex As Integer = DirectCast(sender.DataSource, DataTable).Rows.IndexOf(DirectCast(sender.Rows(e.RowIndex).DataBoundItem, DataRowView).Row)

                            DirectCast(sender.DataSource, DataTable).Rows(rowIndex).Item(ReservedTxt) = MenuElseTels.ElseTels

                        End If
                    Case EditCol.Name
                        RowIndexRemembrance = sender.FirstDisplayedScrollingRowIndex 'get Row LocationOnScreen


                        MenuAddEditCustomer.Close()
                        ' DataBoundItem is a DataRowView, so this is the underlying DataRow, and
                        ' edits below change the bound data directly.
                        Dim rowCustomer As DataRow = sender.Rows(e.RowIndex).DataBoundItem.Row

                        ' A DBNull id is left as is, because multiplying would throw.
                        If Not rowCustomer.Item(CustomerIdIdx) Is DBNull.Value Then

                            ' The id is scaled in place on the bound row before it is handed to
                            ' the edit dialog.
                            rowCustomer.Item(CustomerIdIdx) *= ConstCustomerId

                        End If

                        SetAddEditCustomer(rowCustomer, "")

                        Dim result As DialogResult = MenuAddEditCustomer.ShowDialog(Me)

                        Dim butt As New Button
                        butt.Name = ButtSearchCompany
                        Search(butt, Nothing)

                        If RowIndexRemembrance > -1 Then
                            sender.FirstDisplayedScrollingRowIndex = RowIndexRemembrance
                        End If

                    Case OrdersCol.Name
                        MenuCustomerOrders.Close()
                        ' Only managers get the Name_Idx caption on the orders dialog.
                        If CurrentUser.UserAccessLevel = AccessLevels.ManagerAccess Then
                            MenuCustomerOrders.Text = Name_Idx
                        End If

                        MenuCustomerOrders.CustomerCodeTxt.Text = sender.Rows(e.RowIndex).Cells(CustomerCodeCol.Name).Value
                        ' A DBNull full name becomes an empty string, because assigning DBNull to
                        ' Text would fail.
                        MenuCustomerOrders.FullNameTxt.Text = If(sender.Rows(e.RowIndex).Cells(FullNameCol.Name).Value Is DBNull.Value, "", sender.Rows(e.RowIndex).Cells(FullNameCol.Name).Value)

                        Dim result As DialogResult = MenuCustomerOrders.ShowDialog()

                    Case DelCol.Name

                End Select

            ElseIf e.RowIndex = -1 AndAlso e.ColumnIndex > -1 Then

                Select Case sender.Columns(e.ColumnIndex).Name
                    ' Each header click flips one shared flag and writes it to every row: the
                    ' first click checks all rows, the next unchecks them.
                    Case SelectCol.Name
                        'Check Select Checkbox 
                        SelectColIsAllChecked = Not SelectColIsAllChecked

                        For y = 0 To sender.RowCount - 1

                            sender.Rows(y).Cells(SelectCol.Name).Value = SelectColIsAllChecked
                        Next

                End Select
            End If

        Catch ex As Exception
            HandleException(ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Shared by three grids, and only existing rows are checked, never the new-row placeholder. A
    ''' rejected value shows a warning box and cancels the edit.
    ''' </summary>
    Private Sub DGVCustomers_CellValidating(sender As DataGridView, e As DataGridViewCellValidatingEventArgs) Handles DGVCustomer.CellValidating, DGVCompanyPartner.CellValidating, DGVNeighbourhood.CellValidating


        Try
            If e.RowIndex > -1 AndAlso (sender.Rows(e.RowIndex).IsNewRow = False) Then
                Select Case sender.Columns(e.ColumnIndex).Name

                    ' Example: "abc" fails IsNumeric and "3.5" contains a dot, so both are
                    ' refused, while "4" passes.
                    Case CostCol5.Name
                        If Not IsNumeric(e.FormattedValue) Then
                            MsgBox("ΝΑ ΔΩΣΕΤΕ ΕΠΙΚΟΙΝΩΝΙΑ", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, "ΠΡΟΣΟΧΗ")
                            sender.CancelEdit()
                        ElseIf e.FormattedValue.ToString.Contains(".") Then
                            Dim result As MsgBoxResult
                            result = MsgBox("ΝΑ ΔΩΣΕΤΕ ΕΠΙΚΟΙΝΩΝΙΑ ΑΚΕΡΑΙΟ ΤΙΜΗ!", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, "ΠΡΟΣΟΧΗ")
                            sender.CancelEdit()
                        End If
                    Case CompanyPartnerPercent.Name
                        If Not IsNumeric(e.FormattedValue) Then
                            Dim result As MsgBoxResult
                            result = MsgBox("ΝΑ ΔΩΣΕΤΕ ΕΠΙΚΟΙΝΩΝΙΑ", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, "ΠΡΟΣΟΧΗ")
                            Dim cc As Boolean = sender.CancelEdit
                        ElseIf (e.FormattedValue < 0) Or (e.FormattedValue > 100) Then
                            MsgBox("ΕΠΙΤΡΕΠΤΟ ΔΙΑΣΤΗΜΑ 0 - 100 %", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, "ΠΡΟΣΟΧΗ")
                            Dim cc As Boolean = sender.CancelEdit
                        End If

                    Case MobileCol.Name
                        ' AndAlso binds tighter than OrElse, so an empty value is accepted, and
                        ' otherwise the value must be numeric, not negative and free of a dot.
                        ' Example: "-5" and "12.5" are refused.
                        If Not (e.FormattedValue.ToString = "" OrElse (IsNumeric(e.FormattedValue) AndAlso Not e.FormattedValue < 0) AndAlso Not e.FormattedValue.ToString.Contains(".")) Then

                            MsgBox("ΝΑ ΔΩΣΕΤΕ ΕΠΙΚΟΙΝΩΝΙΑ", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, "ΠΡΟΣΟΧΗ")
                            Dim cc As Boolean = sender.CancelEdit
                        End If


                    Case PhoneCol.Name
                        If Not (e.FormattedValue.ToString = "" OrElse (IsNumeric(e.FormattedValue) AndAlso Not e.FormattedValue < 0) AndAlso Not e.FormattedValue.ToString.Contains(".")) Then
                            MsgBox("ΝΑ ΔΩΣΕΤΕ ΕΠΙΚΟΙΝΩΝΙΑ", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, "ΠΡΟΣΟΧΗ")
                            Dim cc As Boolean = sender.CancelEdit
                        End If
                    Case CourierCostColCustomer.Name
                        If Not (e.FormattedValue.ToString = "" OrElse (IsNumeric(e.FormattedValue) AndAlso Not e.FormattedValue < 0) AndAlso Not e.FormattedValue.ToString.Contains(".")) Then
                            MsgBox("ΝΑ ΔΩΣΕΤΕ ΕΠΙΚΟΙΝΩΝΙΑ", MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.Question + MsgBoxStyle.Critical, "ΠΡΟΣΟΧΗ")
                            Dim cc As Boolean = sender.CancelEdit
                        End If

                    Case Else
                        Dim dgvColName = sender.Columns(e.ColumnIndex).Name
                        Try

                            ' Matches columns by part of their name, so numbered variants of
                            ' phone, mobile, house-number and floor columns are covered. The row
                            ' is flagged when an empty cell gets text (ignoring ". ") or an
                            ' existing value differs.
                            If (dgvColName.Contains(TelNumCol5.PartialName) Or dgvColName.Contains(MobileCol.PartialName) Or dgvColName.Contains(PhoneCol.PartialName) _
                            Or dgvColName.Contains(NoHouseCol.PartialName) Or dgvColName.Contains(FloorCol.PartialName)) AndAlso
                           ((sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value And e.FormattedValue.ToString().Replace(". ", "") <> "") _
                           OrElse (sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value AndAlso e.FormattedValue <> sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)) Then
                                sender.Rows(e.RowIndex).Cells(ChangedCol.Name).Value = True
                            End If
                        Catch ex As Exception
                            HandleException(ex, True)
                        End Try
                End Select

            End If

        Catch ex As Exception
            HandleException(ex, True)
        End Try

    End Sub

    Private Sub DGVCustomers_DataError(sender As DataGridView, e As DataGridViewDataErrorEventArgs) Handles DGVCustomer.DataError

        ' For the ElseTel column of DGVCustomer, a value that cannot be shown is replaced with
        ' DBNull. Any other error shows the column, row, value and exception separated by tabs.
        If sender.Name = DGVCustomer.Name AndAlso sender.Columns(e.ColumnIndex).DataPropertyName = ElseTelCol.DataPropertyName Then
            sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
        Else
            Dim result As MsgBoxResult = MsgBox(e.ColumnIndex & ControlChars.Tab & e.RowIndex & ControlChars.Tab & sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString & ControlChars.Tab & e.Exception.ToString)

        End If

    End Sub

    Private Sub DGVCustomers_DataBindingComplete(sender As DataGridView, e As DataGridViewBindingCompleteEventArgs) Handles DGVCustomer.DataBindingComplete
        Try

            ' FirstBinding makes the division run once, on the first binding that has rows;
            ' without it, later rebinds would divide values again.
            If FirstBinding = False AndAlso sender.RowCount > 0 Then

                FirstBinding = True

                For i = 0 To sender.RowCount - 1
                    ' The column check, the new-row check and the DBNull check keep the division
                    ' off missing columns and empty cells.
                    If sender.Columns.Contains(CourierCostColCustomer.Name) AndAlso Not sender.Rows(i).IsNewRow AndAlso Not sender.Rows(i).Cells(CourierCostColCustomer.Name).Value Is DBNull.Value Then
                        sender.Rows(i).Cells(CourierCostColCustomer.Name).Value /= ConstCustomerId
                    End If

                Next

            End If
        Catch ex As Exception
            HandleException(ex, True)
        End Try

    End Sub

    Private Sub DGVCustomers_Sorted(sender As DataGridView, e As EventArgs) Handles DGVCustomer.Sorted
        ' The last sorted column and direction are stored in form fields whenever the user sorts
        ' the grid.
        LastSorted = sender.SortedColumn
        Customer_List_SortOrder = sender.SortOrder

    End Sub



End Class
End Namespace
