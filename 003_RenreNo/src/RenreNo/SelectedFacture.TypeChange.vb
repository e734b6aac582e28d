' Keeps a two-level type filter in step with the stuff grid: choosing a parent type reloads the
' child type list and shows all stuff of that parent type, while choosing a child type narrows the
' grid to that type. The IsSender flag stops events raised by rebinding the child list from
' filtering the grid again.
Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

    Dim ListArticles As DataTable
    Dim firstload As Boolean
    Dim IsSender As Boolean


    Private Sub CBType_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles CBParentType.SelectedValueChanged, CBType.SelectedValueChanged
        ' Acts only after the form has loaded and when the combo holds a real, non-empty value.
        ' Otherwise it may reset the article search.
        If firstload = True AndAlso sender.Text <> "" AndAlso TypeOf sender.SelectedValue IsNot DataRowView AndAlso sender.SelectedValue IsNot DBNull.Value AndAlso sender.SelectedValue IsNot Nothing Then
            If sender.Name = CBParentType.Name Then
                Dim typeRows As DataRow() = MainModule.StuffTypeTable.Select("Type = " & sender.SelectedValue)
                ' An empty clone keeps the schema, so the blank row can still be added.
                Dim dt As DataTable = If(typeRows.Length > 0, typeRows.CopyToDataTable, MainModule.StuffTypeTable.Clone())

                Dim row As DataRow = dt.NewRow
                row("Name") = ""
                row("ID") = System.DBNull.Value
                IsSender = False
                dt.Rows.Add(row)
                CBType.DisplayMember = "Name"
                CBType.ValueMember = "ID"

                CBType.DataSource = dt
                IsSender = False
                ' Selecting DBNull picks the blank row. Its empty Text sends the event to the
                ' reset branch, where IsSender is False, so nothing happens.
                CBType.SelectedValue = System.DBNull.Value
                If MainModule.StuffTable.Select("Type = " & sender.SelectedValue).Count > 0 Then
                    dt = MainModule.StuffTable.Select("Type = " & sender.SelectedValue).CopyToDataTable
                    ' If no stuff matches, the grid keeps its earlier rows.
                    DGVStuff.DataSource = dt
                End If
                IsSender = True
            ElseIf sender.Name = CBType.Name Then
                If IsSender Then
                    If MainModule.StuffTable.Select("Type = " & sender.SelectedValue).Count > 0 Then
                        Dim dt As DataTable = MainModule.StuffTable.Select("Type = " & sender.SelectedValue).CopyToDataTable
                        DGVStuff.DataSource = dt
                    End If
                End If

            End If
            IsSender = True
        ElseIf IsSender And ListArticles IsNot Nothing Then

            SearchStuffTxt.Text = ""
            ' Clearing the text and running the key handler reloads the unfiltered article search.
            SearchStuffTxt_KeyDown(SearchStuffTxt, Nothing)
            IsSender = False
        End If
    End Sub

End Class
End Namespace
