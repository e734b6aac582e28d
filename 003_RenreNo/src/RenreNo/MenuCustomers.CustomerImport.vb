' Lets the user pick a spreadsheet file and appends its customer rows to the table bound to the
' customer grid. The click handler opens the file through OLE DB and reads the first usable sheet
' into a temporary table. It then copies each row into a new row of the grid's table, reshaping
' the ID and code columns on the way. Rows are only added to the in-memory table; nothing in this
' handler writes them back to a database.
Imports System.Data.OleDb

Namespace RenreNo
Partial Public Class MenuCustomers
    Inherits System.Windows.Forms.Form

    Private Sub ImportFileCustomerButt_Click(sender As Object, e As EventArgs) Handles ImportFileCustomerButt.Click
        Dim myFileDialog As New OpenFileDialog()
        ' FilterIndex is 1-based, so index 3 selects the third pattern pair built from these
        ' concatenated filter strings.
        myFileDialog.Filter = xlsFilter & xlsxFilter & xlsxFilter & "|All Files (*.*)|*.*"
        myFileDialog.FilterIndex = 3
        myFileDialog.RestoreDirectory = True
        If myFileDialog.ShowDialog() = DialogResult.OK Then
            Dim dtCurrentTableimp As New DataTable
            ' The connection string is the fixed prefix, the chosen path and the fixed suffix
            ' joined together, so the path must not break the string's syntax.
            Dim OleConnimpFile As New OleDbConnection(conrace & myFileDialog.FileName & extCustomer1B)
            Try
                ' If the file cannot be opened, an error box is shown and the handler returns
                ' before any rows are touched.
                OleConnimpFile.Open()
            Catch ex As Exception
                Dim rsx5 As MsgBoxResult = MsgBox(imOpenError, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, messerr)
                Exit Sub
            End Try

            Dim strSheetName As String
            ' The schema query with the "TABLE" restriction lists the workbook's sheets and named
            ' ranges; each entry ending with unblank0F is skipped.
            For Each row As DataRow In OleConnimpFile.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"}).Rows
                strSheetName = row("TABLE_NAME").ToString()
                If Not strSheetName.EndsWith(unblank0F) Then
                    Try
                        ' The first sheet whose query succeeds is loaded, filtered to rows with a
                        ' non-empty customer_name, and the loop then stops.
                        Dim sqlAdpparamimp As New OleDbDataAdapter(selAllCust & sprParameterCustomerTable & "" & strSheetName & "] where customer_name <> '' ", OleConnimpFile)
                        Dim ds1 As Integer = sqlAdpparamimp.Fill(dtCurrentTableimp)
                        Dim rsx5 As MsgBoxResult = MsgBox(dtCurrentTableimp.Rows.Count)
                        Exit For
                    Catch ex As Exception
                        ' A failed query closes the connection and abandons the whole import
                        ' rather than trying the next sheet.
                        Dim rsx4 As MsgBoxResult = MsgBox(imOpenError, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, messerr)
                        OleConnimpFile.Close()
                        Exit Sub
                    End Try

                End If
            Next

            OleConnimpFile.Close()

            ' New rows are added to the grid's own DataTable, so the grid's columns define which
            ' names dtNewCust accepts.
            Dim dtCustomer As DataTable = CType(DGVCustomer.DataSource, DataTable)

            For i As Integer = 0 To dtCurrentTableimp.Rows.Count - 1
                Dim dtNewCust As DataRow = dtCustomer.NewRow()
                Dim dtOldCust As DataRow = dtCurrentTableimp.Rows(i)


                ' ID and code are first copied with all spaces removed; the branches below may
                ' then overwrite or clear them.
                If dtOldCust.Item("Customer_ID") IsNot DBNull.Value Then
                    dtNewCust("Customer_ID") = dtOldCust.Item("Customer_ID").ToString.Replace(" ", "")
                End If
                If dtOldCust.Item("Customer_code") IsNot DBNull.Value Then
                    dtNewCust("Customer_code") = dtOldCust.Item("Customer_code").ToString.Replace(" ", "")
                End If

                ' ID starts with "CS" or "H" and the code is empty: the ID moves into the code
                ' with an "H" prefix unless it already has one. For example, "CS123" gives code
                ' "HCS123" and a null ID.
                If dtOldCust.Item("Customer_ID") IsNot DBNull.Value AndAlso dtOldCust.Item("Customer_ID").ToString.Replace(" ", "") <> "" AndAlso (dtOldCust.Item("Customer_ID").ToString.StartsWith("CS", System.StringComparison.Ordinal) Or dtOldCust.Item("Customer_ID").ToString.Substring(0, 1) = "H") AndAlso (dtOldCust.Item("Customer_code") Is DBNull.Value OrElse dtOldCust.Item("Customer_code").ToString.Replace(" ", "") = "") Then
                    dtNewCust("Customer_code") = If(dtOldCust.Item("Customer_ID").ToString.Substring(0, 1) = "H", dtOldCust.Item("Customer_ID"), "H" & dtOldCust.Item("Customer_ID"))
                    dtNewCust("Customer_ID") = DBNull.Value
                ElseIf dtOldCust.Item("Customer_ID") IsNot DBNull.Value AndAlso dtOldCust.Item("Customer_ID").ToString.Replace(" ", "") <> "" AndAlso dtOldCust.Item("Customer_code") IsNot DBNull.Value AndAlso (dtOldCust.Item("Customer_ID").ToString.StartsWith("CS", System.StringComparison.Ordinal) Or dtOldCust.Item("Customer_ID").ToString.Substring(0, 1) = "H") AndAlso dtOldCust.Item("Customer_ID").ToString.Replace(" ", "") = dtOldCust.Item("Customer_code").ToString.Replace(" ", "") Then
                    dtNewCust("Customer_ID") = DBNull.Value
                ElseIf dtOldCust.Item("Customer_ID") IsNot DBNull.Value AndAlso dtOldCust.Item("Customer_ID").ToString.Replace(" ", "") <> "" AndAlso dtOldCust.Item("Customer_code") IsNot DBNull.Value AndAlso (dtOldCust.Item("Customer_ID").ToString.StartsWith("CS", System.StringComparison.Ordinal) Or dtOldCust.Item("Customer_ID").ToString.Substring(0, 1) = "H") Then
                    dtNewCust("short_customer_name") = If(dtOldCust.Item("short_customer_name").ToString = "", If(dtOldCust.Item("Customer_ID").ToString.Substring(0, 1) = "H", dtOldCust.Item("Customer_ID"), "H" & dtOldCust.Item("Customer_ID")), dtOldCust.Item("short_customer_name").ToString & coma & If(dtOldCust.Item("Customer_ID").ToString.Substring(0, 1) = "H", dtOldCust.Item("Customer_ID"), "H" & dtOldCust.Item("Customer_ID")))
                    dtNewCust("Customer_ID") = DBNull.Value
                ElseIf dtOldCust.Item("Customer_ID") IsNot DBNull.Value AndAlso dtOldCust.Item("Customer_ID").ToString.Replace(" ", "") <> "" AndAlso dtOldCust.Item("Customer_ID").ToString.Contains("-") Then
                    Dim chfr = dtOldCust.Item("Customer_ID").ToString.Split("-"c)(1).Length
                    Dim firs = dtOldCust.Item("Customer_ID").ToString.Split("-"c)(0).Substring(0, dtOldCust.Item("Customer_ID").ToString.Split("-"c)(0).Length - chfr)
                    Dim fssr = CInt(dtOldCust.Item("Customer_ID").ToString.Split("-"c)(0).Substring(dtOldCust.Item("Customer_ID").ToString.Split("-"c)(0).Length - chfr, chfr))
                    Dim fsssr = CInt(dtOldCust.Item("Customer_ID").ToString.Split("-"c)(1))

                    Dim s As String = ""
                    ' A range running backwards, such as "AB0020-15", replaces short_customer_name
                    ' with the end value "AB0015" instead of appending to it.
                    If fssr > fsssr Then
                        dtNewCust("short_customer_name") = firs & fsssr.ToString.PadLeft(chfr, "0"c)
                    Else
                        ' Continuing the example, this builds "AB0013", "AB0014" and "AB0015"
                        ' joined by coma; the start value itself is not added because it becomes
                        ' the ID.
                        For i3 As Integer = fssr + 1 To fsssr
                            If Not i3 = fssr + 1 Then
                                s &= coma
                            End If
                            s &= firs & i3.ToString.PadLeft(chfr, "0"c)
                        Next
                        dtNewCust("short_customer_name") = If(dtOldCust.Item("short_customer_name").ToString = "", s, dtOldCust.Item("short_customer_name").ToString & coma & s)
                    End If


                    ' The ID keeps only the start of the range, padded back to chfr digits, giving
                    ' "AB0012" in the example.
                    dtNewCust("Customer_ID") = firs & fssr.ToString.PadLeft(chfr, "0"c)
                End If

                ' These three copies assume the column exists in the sheet, while the ones below
                ' check Columns.Contains first, so a sheet may lack those columns.
                If dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = CInt(dtOldCust.Item(""))
                If dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = dtOldCust.Item("")
                If dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = dtOldCust.Item("")
                If dtOldCust.Table.Columns.Contains("") AndAlso dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = dtOldCust.Item("").ToString.Replace("", "").Replace("", "")
                If dtOldCust.Table.Columns.Contains("") AndAlso dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = dtOldCust.Item("")
                If dtOldCust.Table.Columns.Contains("") AndAlso dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = dtOldCust.Item("")
                If dtOldCust.Table.Columns.Contains("") AndAlso dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = dtOldCust.Item("")
                If dtOldCust.Table.Columns.Contains("") AndAlso dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = dtOldCust.Item("")
                If dtOldCust.Table.Columns.Contains("") AndAlso dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = dtOldCust.Item("")
                If dtOldCust.Table.Columns.Contains("") AndAlso dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = dtOldCust.Item("")
                If dtOldCust.Table.Columns.Contains("") AndAlso dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = dtOldCust.Item("")
                If dtOldCust.Table.Columns.Contains("") AndAlso dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = dtOldCust.Item("")
                If dtOldCust.Table.Columns.Contains("") AndAlso dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = dtOldCust.Item("")
                If dtOldCust.Table.Columns.Contains("") AndAlso dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = dtOldCust.Item("")
                If dtOldCust.Table.Columns.Contains("") AndAlso dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = dtOldCust.Item("")
                If dtOldCust.Table.Columns.Contains("") AndAlso dtOldCust.Item("") IsNot DBNull.Value Then dtNewCust("") = dtOldCust.Item("")

                ' A message box shows each ID longer than 11 characters when it starts with "H",
                ' or longer than 8 otherwise; the row is still added.
                If dtOldCust.Item("Customer_ID") IsNot DBNull.Value Then
                    If dtOldCust.Item("Customer_ID").ToString()(0) = "H" Then
                        If dtOldCust.Item("Customer_ID").ToString.Length > 11 Then MsgBox(dtOldCust.Item("Customer_ID"))
                    ElseIf dtOldCust.Item("Customer_ID").ToString.Length > 8 Then
                        Dim rsx6 As MsgBoxResult = MsgBox(dtOldCust.Item("Customer_ID"))
                    End If
                End If

                dtCustomer.Rows.Add(dtNewCust)
            Next

            ' Reassigning the same table and refreshing makes the grid repaint with the appended
            ' rows.
            DGVCustomer.DataSource = dtCustomer
            DGVCustomer.Refresh()
        End If
    End Sub
End Class
End Namespace
