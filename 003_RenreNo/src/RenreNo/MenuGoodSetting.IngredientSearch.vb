' Imports ingredient rows from an Excel workbook into the ingredient grid, and drives a shared
' search list (LB_Search) for the CBGood and CBIngredient combo boxes. Typing in either combo
' filters its bound DataTable and shows matches in the list under that combo. Arrow keys move
' through the list, and Enter or a click copies the chosen code back into the active combo.
' SelectedIngredient records which combo last got focus and holds its data source, so the focus
' handler must run before the list's click handler can resolve a selection.
#Disable Warning IDE0079 ' Remove unnecessary suppression
#Disable Warning IDE1006 ' Naming Styles
Namespace RenreNo
Partial Public Class MenuGoodSetting
#Enable Warning IDE1006 ' Naming Styles
#Enable Warning IDE0079 ' Remove unnecessary suppression
    Inherits System.Windows.Forms.Form

    Private Sub Butt_ImportExcel_Ingredient_Click(sender As Object, e As EventArgs) Handles Butt_ImportExcel_Ingredient.Click
        '###############################################################################################################
        'Open File Excel
        '###############################################################################################################
        Dim OpenFile As New OpenFileDialog()
        OpenFile.Filter = "Excel (*.xls)|*.xls|Excel (*.xlsx)|*.xlsx|All Files (*.*)|*.*"
        ' FilterIndex is 1-based, so 3 preselects the third filter pair, "All Files".
        OpenFile.FilterIndex = 3
        OpenFile.RestoreDirectory = True
        If OpenFile.ShowDialog() = DialogResult.OK Then
            '###############################################################################################################
            'Read Excel File and Keep to Datatable
            '###############################################################################################################
            Dim DtExcel As DataTable = New DataTable()
            ' The ACE OLE DB provider treats the first sheet row as column headers by default, so
            ' the header checks below look for those first-row labels.
            Dim OleConn As OleDb.OleDbConnection = New OleDb.OleDbConnection(
                "Provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & OpenFile.FileName & "; Extended Properties=Excel 12.0;")
            Try
                ' If the file cannot be opened as a workbook, a message is shown and the import
                ' ends before anything touches the grid.
                OleConn.Open()
            Catch ex As Exception
                Dim msp2 As Object = MsgBox("ไม่สามารถเปิดไฟล์ Excel นี้ได้ !", vbQuestion + vbCritical + vbMsgBoxRight + vbMsgBoxRtlReading, "แจ้งเตือน")
                Exit Sub
            End Try
            ' The restriction array keeps only schema rows of type TABLE, which is how the
            ' provider lists worksheets and named ranges.
            Dim Schema As DataTable = OleConn.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            For Each row As DataRow In Schema.Rows
                Dim SheetName As String = row("TABLE_NAME").ToString()
                '###############################################################################################################
                'Take Only First Sheet
                '###############################################################################################################
                If SheetName.TrimEnd("'"c).EndsWith("$") Then
                    Try
                        ' Only the first schema entry whose name ends in "$" is read,
                        ' because Exit For stops the loop after the first successful Fill.
                        Dim CmdExcel As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter("Select * FROM [" & SheetName & "]", OleConn)
                        Dim NFillExcel As Integer = CmdExcel.Fill(DtExcel)
                        Dim msp3 As Object = MsgBox(DtExcel.Rows.Count)
                        Exit For
                    Catch ex As Exception
                        ' A sheet that fails to fill ends the whole import with a message and does
                        ' not move on to the next sheet.
                        Dim msp2 As Object = MsgBox("ไม่สามารถเปิดหน้าข้อมูลในไฟล์ Excel นี้ได้ !", vbQuestion + vbCritical + vbMsgBoxRight + vbMsgBoxRtlReading, "แจ้งเตือน")
                        OleConn.Close()
                        OleConn.Dispose()
                        Exit Sub
                    End Try
                End If
            Next
            OleConn.Close()
            '###############################################################################################################
            'Open Good All Cat
            '###############################################################################################################
            Dim DtValtetec As DataTable = DGVIngredient.DataSource
            '###############################################################################################################
            'Check Column Excel
            '###############################################################################################################
            If Not DtExcel.Columns.Contains("IngredientID") Then
                MsgBox("กรุณาระบุหัวคอลัมน์ในไฟล์ Excel เป็น IngredientID", vbQuestion + vbCritical + vbMsgBoxRight + vbMsgBoxRtlReading, "แจ้งเตือน")
                Exit Sub
            End If
            If Not DtExcel.Columns.Contains("IngredientName") Then
                Dim msp2 As Object = MsgBox("กรุณาระบุหัวคอลัมน์ในไฟล์ Excel เป็น IngredientName", vbQuestion + vbCritical + vbMsgBoxRight + vbMsgBoxRtlReading, "แจ้งเตือน")
                Exit Sub
            End If
            If Not DtExcel.Columns.Contains("Price") Then
                Dim msp2 As Object = MsgBox("กรุณาระบุหัวคอลัมน์ในไฟล์ Excel เป็น Price", vbQuestion + vbCritical + vbMsgBoxRight + vbMsgBoxRtlReading, "แจ้งเตือน")
                Exit Sub
            End If
            If Not DtExcel.Columns.Contains("Unit") Then
                MsgBox("กรุณาระบุหัวคอลัมน์ในไฟล์ Excel เป็น Unit", vbQuestion + vbCritical + vbMsgBoxRight + vbMsgBoxRtlReading, "แจ้งเตือน")
                Exit Sub
            End If
            '###############################################################################################################
            'Check Row Excel and paste data to DataTble DtValtetec
            '###############################################################################################################
            For i As Integer = 0 To DtExcel.Rows.Count - 1 Step +1
                Dim NewRow As DataRow = DtValtetec.NewRow()
                Dim Row As DataRow = DtExcel.Rows(i)
                If Not Row("IngredientID") Is DBNull.Value Then
                    NewRow("IngredientCode") = Row("IngredientID")
                Else
                    ' A row with an empty ID is dropped. The NewRow created above is never added,
                    ' so the grid table is unchanged.
                    Continue For
                End If
                If Not Row("IngredientName") Is DBNull.Value Then
                    NewRow("IngredientName") = Row("IngredientName")
                Else
                    ' A missing name also drops the row, so ID and name are both mandatory.
                    Continue For
                End If
                ' Price and Unit are optional. When empty, the new row keeps that column's default
                ' value, so a row (A01, Salt, empty, kg) still imports with only the price unset.
                If Not Row("Price") Is DBNull.Value Then
                    NewRow("PricePerUnit") = Row("Price")
                End If
                If Not Row("Unit") Is DBNull.Value Then
                    NewRow("UnitMeasure") = Row("Unit")
                End If
                DtValtetec.Rows.Add(NewRow)
            Next
            '###############################################################################################################
            'Add to Datagridview CustomCategory
            '###############################################################################################################
            DGVIngredient.DataSource = DtValtetec
            DGVIngredient.Refresh()
        End If
    End Sub

    Private Sub CBIngredient_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles CBIngredient.SelectedIndexChanged
        ' Re-running the search only while the combo is enabled keeps programmatic changes on a
        ' disabled combo from popping up the list.
        If sender.Enabled Then
            SearchTxtIngredient_TextChanged(SearchTxtIngredient, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' When True, text changes hide the list instead of searching, and focus changes do not start a
    ''' new search.
    ''' </summary>
    Private EventIngredientSelectedIndexChanged As Boolean
    ''' <summary>
    ''' Tracks the combo box that last received focus. Its Name and DataSource are overwritten to
    ''' mirror that combo, and the list's click handler compares the Name with CBGood and
    ''' CBIngredient.
    ''' </summary>
    Private SelectedIngredient As ComboBox
    ''' <summary>
    ''' Set once a list selection has been applied. While it is True, SelectedValueChanged on the
    ''' list no longer applies the selection by itself.
    ''' </summary>
    Private SelectIng As Boolean
    Private Sub CB_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles CBGood.GotFocus, CBIngredient.GotFocus
        ' The data source is copied on every focus event, so the click handler always looks up
        ' codes in the table of the combo now in use.
        SelectedIngredient.DataSource = sender.DataSource
        ' A search runs only when focus moves to a different combo than the one recorded, so
        ' refocusing the same combo does not reopen the list.
        If Not EventIngredientSelectedIndexChanged And Not SelectedIngredient.Name = sender.Name Then
            SelectedIngredient.Name = sender.Name
            SearchTxt_TextChanged(sender, Nothing)
        End If
    End Sub

    Private Sub SearchTxtIngredient_KeyDown(sender As ComboBox, e As KeyEventArgs) Handles CBGood.KeyDown, CBIngredient.KeyDown
        If e.KeyCode = Keys.Enter Then
            '###############################################################################################################
            'Enter Text to SearchText1
            '###############################################################################################################
            LB_Search_Click(LB_Search, Nothing)
        ElseIf e.KeyCode = Keys.Down Then
            '###############################################################################################################
            'Press Key Down
            '###############################################################################################################
            If LB_Search.Visible Then
                ' This bounds check stops at the last item. With 3 items at index 2, 3 > 3 is
                ' false and the index stays put. From -1, with nothing selected, Down moves to 0.
                If LB_Search.Items.Count > LB_Search.SelectedIndex + 1 Then
                    LB_Search.SelectedIndex = LB_Search.SelectedIndex + 1
                End If
            End If
            ' Marking the key as handled stops the combo from cycling its own items, so Up and
            ' Down only move the search list.
            e.Handled = True
        ElseIf e.KeyCode = Keys.Up Then
            '###############################################################################################################
            'Press Key Up
            '###############################################################################################################
            If LB_Search.Visible Then
                ' Up stops at the first item, and does nothing when nothing is selected, because
                ' -1 is not greater than 0.
                If LB_Search.SelectedIndex > 0 Then
                    LB_Search.SelectedIndex = LB_Search.SelectedIndex - 1
                End If
            End If
            e.Handled = True
        End If
    End Sub

    Private Sub SearchTxt_Leave(sender As ComboBox, e As EventArgs) Handles CBGood.LostFocus, CBIngredient.LostFocus
        '###############################################################################################################
        'Leave mouse select Something
        '###############################################################################################################
        If Not LB_Search.Focused Then
            LB_Search.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' The list is shown only when searching is allowed, the text is not Nothing, it is not the
    ''' combo's fixed marker text, and it is not blank. Each failed check hides the list.
    ''' </summary>
    Private Sub SearchTxt_TextChanged(sender As ComboBox, e As EventArgs) Handles CBGood.TextChanged, CBIngredient.TextChanged
        If Not EventIngredientSelectedIndexChanged Then
            If Not sender.Text Is Nothing Then
                If Not sender.Text = "-- เลือก --" Then
                    ' Removing spaces makes whitespace-only input count as empty, so "   " hides
                    ' the list.
                    If Not sender.Text.Replace(" ", "") = "" Then
                        '###############################################################################################################
                        'User Surch in SearchTxt
                        '###############################################################################################################
                        LB_Search.Visible = True
                        ' The list is placed directly under the combo that raised the event, so
                        ' both combos can share one list control.
                        LB_Search.Location = New Point(sender.Location.X, sender.Location.Y + sender.Size.Height)
                        Dim DT As DataTable = sender.DataSource
                        If Not DT Is Nothing Then
                            Dim DS_Found As DataTable
                            ' Tables with an IngredientName column are searched and displayed by
                            ' name. Any other table is searched and displayed by IngredientCode.
                            If DT.Columns.Contains("IngredientName") Then
                                DS_Found = FoundSearch(DT, "IngredientName", sender.Text)
                                LB_Search.DisplayMember = "IngredientName"
                            Else
                                DS_Found = FoundSearch(DT, "IngredientCode", sender.Text)
                                LB_Search.DisplayMember = "IngredientCode"
                            End If
                            LB_Search.DataSource = DS_Found
                            ' More than 20 matches caps the height at 20 * ItemHeight. Otherwise
                            ' each row gets ItemHeight + 6, so 5 matches at ItemHeight 13 give 5 *
                            ' 19 = 95 pixels.
                            If DS_Found.Rows.Count > 20 Then
                                LB_Search.Height = 20 * LB_Search.ItemHeight
                            Else
                                LB_Search.Height = DS_Found.Rows.Count * (LB_Search.ItemHeight + 6)
                            End If
                            LB_Search.Width = sender.Width
                        End If
                    Else
                        LB_Search.Visible = False
                    End If
                Else
                    LB_Search.Visible = False
                End If
            Else
                LB_Search.Visible = False
            End If
        Else
            LB_Search.Visible = False
        End If
    End Sub

    Private Sub LB_Search_SelectedIndexChanged(sender As ListBox, e As EventArgs) Handles LB_Search.SelectedValueChanged
        ' Selection changes apply only while the list itself has focus, so arrow keys pressed in
        ' the combo just move the highlight until Enter is pressed.
        If Not sender.SelectedValue Is Nothing AndAlso sender.Focused Then
            If Not SelectIng Then
                LB_Search_Click(sender, Nothing)
            End If
        End If
        SelectIng = True
    End Sub

    Private Sub LB_Search_Click(sender As ListBox, e As EventArgs) Handles LB_Search.Click
        If Not sender.SelectedValue Is Nothing Then
            Dim DT As DataTable = SelectedIngredient.DataSource
            If Not DT Is Nothing Then
                ' Single quotes are doubled so the value is a valid filter literal. A code like
                ' O'B becomes IngredientCode='O''B'.
                Dim ListFound As DataRow() = DT.Select("IngredientCode='" & sender.SelectedValue.ToString().Replace("'", "''") & "'")
                ' The selection is applied only when the code exists in the active combo's table.
                ' Otherwise the list stays open and nothing changes.
                If ListFound.Length > 0 Then
                    SelectIng = True
                    SelectedIngredient.SelectedValue = sender.SelectedValue
                    ' The name recorded on focus decides which real combo receives the value,
                    ' because SelectedIngredient only mirrors one of them.
                    If SelectedIngredient.Name = CBGood.Name Then
                        CBGood.SelectedValue = sender.SelectedValue
                    ElseIf SelectedIngredient.Name = CBIngredient.Name Then
                        CBIngredient.SelectedValue = sender.SelectedValue
                    End If
                    sender.Visible = False
                End If
            Else
                ' This message appears when the active combo has no bound table, not when the code
                ' lookup finds no row.
                MsgBox("Not Found")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns a table with the same columns as DT, holding only rows whose Column value, as text,
    ''' contains TextFound.
    ''' </summary>
    Private Function FoundSearch(DT As DataTable, Column As String, TextFound As String)
        '###############################################################################################################
        'Clone Table and Found ListData
        '###############################################################################################################
        Dim DS_Found As DataTable = DT.Clone
        ' String.Contains is ordinal and case-sensitive, so "salt" does not match "Salt". DBNull
        ' values become empty strings and match only an empty search text.
        Dim Quer = From Rows As DataRow In DT.Rows Where Rows(Column).ToString.Contains(TextFound)
        For Each row As DataRow In Quer
            ' ImportRow copies each matching row's values into the clone, so binding the result to
            ' the list does not move rows out of the source table.
            DS_Found.ImportRow(row)
        Next
        Return DS_Found
    End Function

End Class
End Namespace
