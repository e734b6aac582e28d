' Lets the user choose which columns of the DataGridView in DGV are shown, their display order and
' which are frozen, and then applies those choices back to DGV. Load copies each DGV column's
' display index, index, header text, visibility and frozen state into parallel lists at the same
' position, then builds a DataTable from them that is bound to DGVColumns. The save button checks
' the edited rows, writes them back into the lists and onto DGV, and closes with DialogResult OK.
' DGV must be set before the form loads.
Namespace RenreNo
Public Class SelectColumns

    ''' <summary>
    ''' These lists run in parallel: position i describes the same DGV column in each one, and Load
    ''' fills them in the order of DGV's Index values starting at 0.
    ''' </summary>
    Public Col_DisplayIndexes As New List(Of Byte)
    Private Col_ColumnIndexes As New List(Of Byte)
    Public Col_Name As New List(Of String)
    Public Col_Values As New List(Of Boolean)
    Public Col_Frozen As New List(Of Boolean)
    Public DGV As DataGridView

    Private Sub SelectColumns_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) Then
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Escape closes the form only because KeyPreview is turned on here, which sends key presses to
    ''' the form before the focused grid sees them.
    ''' </summary>
    Private Sub SelectColumns_Load() Handles MyBase.Load
        Try
            Me.KeyPreview = True

            Dim DT As New Data.DataTable

            DT.Columns.Add("DisplayIndex", GetType(Short))
            DT.Columns.Add("ColumnIndex", GetType(Short))
            DT.Columns.Add("ColumnName")
            DT.Columns.Add("Values", GetType(Boolean))
            DT.Columns.Add("Frozen", GetType(Boolean))

            If DGV IsNot Nothing Then

                For i As Integer = 0 To DGV.Columns.Count - 1
                    Col_DisplayIndexes.Add(DGV.Columns(i).DisplayIndex)
                    Col_ColumnIndexes.Add(DGV.Columns(i).Index)
                    Col_Name.Add(DGV.Columns(i).HeaderText)
                    Col_Values.Add(DGV.Columns(i).Visible)
                    Col_Frozen.Add(DGV.Columns(i).Frozen)
                Next
            End If

            ' A column whose header contains the fixed marker text still gets its list entries but
            ' no table row, so it never appears in the picker.
            For i As Integer = 0 To Col_DisplayIndexes.Count - 1
                Dim DR As DataRow = DT.NewRow
                DR("DisplayIndex") = Col_DisplayIndexes(i)
                If Col_ColumnIndexes IsNot Nothing AndAlso Col_ColumnIndexes.Count > 0 Then
                    DR("ColumnIndex") = Col_ColumnIndexes(i)
                End If
                DR("ColumnName") = Col_Name(i)
                DR("Values") = Col_Values(i)

                If Col_Frozen IsNot Nothing AndAlso Col_Frozen.Count > 0 Then
                    DR("Frozen") = Col_Frozen(i)
                End If

                If Not Col_Name(i).Contains("عدم نمایش") Then
                    DT.Rows.Add(DR)
                End If
            Next

            ' The grid rows are ordered by original column index, whatever the current display
            ' order is.
            DT.DefaultView.Sort = "ColumnIndex"
            ' If every column was filtered out, or DGV was never set, the form shows a message and
            ' closes without binding anything.
            If DT.Rows.Count = 0 Then
                MsgBox("هیچ ستونی وجود ندارد", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question)
                Me.Close()
            Else
                DGVColumns.DataSource = DT
            End If

        Catch ex As Exception
            ShowErrors(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Clicking the header of the selection column toggles all rows based on the first row. If row
    ''' 0 is checked, every row is unchecked; otherwise every row is checked.
    ''' </summary>
    Private Sub DGVColumns_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVColumns.CellClick
        If e.RowIndex = -1 AndAlso e.ColumnIndex >= 0 AndAlso sender.Columns(e.ColumnIndex).Name = SelectCol.Name Then
            If CBool(DGVColumns.Rows(0).Cells(SelectCol.Name).Value) Then
                For i As Integer = 0 To DGVColumns.Rows.Count - 1
                    DGVColumns.Rows(i).Cells(SelectCol.Name).Value = False
                Next
            Else
                For i As Integer = 0 To DGVColumns.Rows.Count - 1
                    DGVColumns.Rows(i).Cells(SelectCol.Name).Value = True
                Next
            End If
        End If
    End Sub

    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click

        Dim ValueExist As Boolean = False
        Dim TempDisplayIndexes As New List(Of Integer), TempDisplayIndexSuc As Boolean = True

        ' Rows are checked in grid order. TempDisplayIndexSuc holds the previous row's frozen flag
        ' and starts True, so frozen rows must form an unbroken run at the top. For example,
        ' frozen flags True, False, True stop at the third row.
        For i As Integer = 0 To DGVColumns.Rows.Count - 1
            If Not DGVColumns.Rows(i).Cells(Col_Freez.Name).Value Is DBNull.Value Then
                If (TempDisplayIndexSuc = False) AndAlso CBool(DGVColumns.Rows(i).Cells(Col_Freez.Name).Value) Then
                    MsgBox("اگر ستونی ثابت شده باشد باید در ابتدای جدول نمایش داده شود", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical)
                    Exit Sub
                End If

                TempDisplayIndexSuc = CBool(DGVColumns.Rows(i).Cells(Col_Freez.Name).Value)

                ' This turns the row's ColumnIndex into a position in the parallel lists. Load
                ' filled them in Index order, so the position equals the Index.
                Dim ColumnIndex As Integer = (Col_ColumnIndexes.FindIndex(Function(x As Integer) (x = DGVColumns.Rows(i).Cells(Col_ColumnIndex.Name).Value)))

                If (DGVColumns.Rows(i).Cells(Col_DisplayIndex.Name).Value Is DBNull.Value) OrElse (DGVColumns.Rows(i).Cells(Col_DisplayIndex.Name).Value < 0) Then
                    MsgBox("خطای انتخاب ترتیب نمایش ستون", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical)
                    Exit Sub
                Else
                    ' TempDisplayIndexes collects the display indexes accepted so far. If two rows
                    ' both use 2, the second one is rejected before anything is applied to DGV.
                    If (TempDisplayIndexes.FindIndex(Function(x) (x = DGVColumns.Rows(i).Cells(Col_DisplayIndex.Name).Value))) > -1 Then
                        MsgBox("یک ترتیب نمایشی نمی تواند برای دو ستون باشد", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical)
                        Exit Sub
                    Else
                        Col_DisplayIndexes(ColumnIndex) = DGVColumns.Rows(i).Cells(Col_DisplayIndex.Name).Value
                        TempDisplayIndexes.Add(CInt(Col_DisplayIndexes(ColumnIndex)))
                    End If

                    Col_Values(ColumnIndex) = CBool(DGVColumns.Rows(i).Cells(SelectCol.Name).Value)
                    If Col_Values(ColumnIndex) Then
                        ValueExist = Col_Values(ColumnIndex)
                    End If
                End If
            Else
                ' For a row with no frozen value, only the selection is counted, so that row can
                ' still satisfy the at-least-one rule.
                If CBool(DGVColumns.Rows(i).Cells(SelectCol.Name).Value) Then
                    ValueExist = True
                End If
            End If
        Next

        If Not ValueExist Then
            MsgBox("باید حداقل یک فیلد انتخاب شود", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' Every DGV column is hidden first, so any column without a row here, such as a
        ' marker-text column, stays hidden after saving.
        If DGV IsNot Nothing Then
            For i As Integer = 0 To DGV.ColumnCount - 1
                DGV.Columns(i).Visible = False
            Next

            For i As Integer = 0 To DGVColumns.Rows.Count - 1
                If Not DGVColumns.Rows(i).Cells(Col_Freez.Name).Value Is DBNull.Value Then
                    Dim ColumnIndex As Integer = (Col_ColumnIndexes.FindIndex(Function(x As Integer) (x = DGVColumns.Rows(i).Cells(Col_ColumnIndex.Name).Value)))
                    If DGV.Columns(Col_ColumnIndexes(ColumnIndex)).HeaderText.Contains("عدم نمایش") Then
                        DGV.Columns(Col_ColumnIndexes(ColumnIndex)).Visible = False
                    Else
                        DGV.Columns(Col_ColumnIndexes(ColumnIndex)).Visible = CBool(DGVColumns.Rows(i).Cells(SelectCol.Name).Value)
                    End If
                    ' DisplayIndex is set row by row. Because a DataGridView shifts the other
                    ' columns when one moves, the final order depends on the order in which rows
                    ' are applied.
                    DGV.Columns(Col_ColumnIndexes(ColumnIndex)).DisplayIndex = CInt(DGVColumns.Rows(i).Cells(Col_DisplayIndex.Name).Value)
                    DGV.Columns(Col_ColumnIndexes(ColumnIndex)).Frozen = CBool(DGVColumns.Rows(i).Cells(Col_Freez.Name).Value)
                End If
            Next
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Bad cell input, such as text in a numeric column, is passed to ShowErrors instead of raising
    ''' the grid's default error dialog.
    ''' </summary>
    Private Sub DGVColumns_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGVColumns.DataError
        ShowErrors(e.Exception, True)
    End Sub
End Class
End Namespace
