' Builds a chart for the goods or ingredient report when either chart button is clicked. It
' reshapes the rows currently bound to DGVReport into a temporary DataTable and hands that table
' to CreateChartPOS inside PanelChart. The same mode tests decide three things in turn: which
' columns the table gets, how each source row fills them, and which columns and chart style are
' drawn. Those tests are the licensed bespoken view, the type filter and the time/date grouping on
' the selected tab, so the three sets of conditions must stay in step. In grouping modes,
' consecutive source rows that share a period are merged into one table row with one value column
' per distinct name.
Imports RenreNo
Imports NorberiaUtils.General
Imports CalraRel

Namespace RenreNo
Partial Public Class MenuReport
    Inherits System.Windows.Forms.Form

    Private Sub ChartButtIngredient_Click(sender As Object, e As EventArgs) Handles ChartButtGood.Click, ChartButtIngredient.Click
        PanelChart.BringToFront()
        ' Clearing first means each click replaces the previous chart instead of stacking a new
        ' one on it.
        PanelChart.Controls.Clear()
        Dim dt_temp As New DataTable
        Dim col_Name As List(Of String)
        Dim last_Day, last_Month As Integer
        Dim dRow As DataRow
        Dim IsRowNeedAdd As Boolean
        ' Nothing is drawn when no report has been bound to the grid; DataSource is used through
        ' late binding as a table with Rows.
        If Not DGVReport.DataSource Is Nothing Then
            col_Name = New List(Of String)

            ' Collects the distinct names from column 10 in first-seen order, leaving out "TỔNG"
            ' rows; a name's position fixes its column number, e.g. names A, B, A, C give A→1,
            ' B→2, C→3.
            For Each dv_Col As DataRow In DGVReport.DataSource.Rows
                If col_Name.FindIndex(Function(g) g = dv_Col(10)) = -1 AndAlso dv_Col(10) <> "TỔNG" Then
                    col_Name.Add(dv_Col(10))
                End If
            Next
            ' The row loop writes only to the columns created here, so this layout test must keep
            ' matching the one in the loop and the one before the chart call.
            If RBBespoken.Checked And ModuleClass.CheckLicence("Licence_QRCode") Then
                Dim column As DataColumn = dt_temp.Columns.Add("Column1")
                column = dt_temp.Columns.Add("Label1")
            Else
                If CBGoodType.Checked Or CBIngredientType.Checked Then
                    Dim column As DataColumn = dt_temp.Columns.Add("Column")
                    column = dt_temp.Columns.Add("Label1")
                ElseIf (TabControl2.SelectedTab Is TabGood And (CBTimeSeverance.Checked Or CBDateSeverance.Checked)) Or
                 (TabControl2.SelectedTab Is TabIngredient And (CBTimeSeveranceIngredient.Checked Or CBDateSeveranceIngredient.Checked)) Then
                    ' One value column and one label column per distinct name let a grouped row
                    ' hold a value for every name side by side; Label1 also serves as the row's
                    ' period label.
                    For i_temp As Integer = 0 To col_Name.Count - 1
                        Dim column As DataColumn = dt_temp.Columns.Add("Column" & i_temp + 1 & ": " & col_Name(i_temp) & ": Column")
                        column = dt_temp.Columns.Add("Label" & i_temp + 1)
                    Next
                Else
                    Dim column As DataColumn = dt_temp.Columns.Add("Column1")
                    column = dt_temp.Columns.Add("Label1")
                End If
            End If
            ' Starts True so the first row is always added; after each add it drops to False and
            ' stays there while later source rows are merged into an existing table row.
            IsRowNeedAdd = True
            For Each dv_Col As DataRow In DGVReport.DataSource.Rows
                dRow = dt_temp.NewRow()
                If RBBespoken.Checked And ModuleClass.CheckLicence("Licence_QRCode") Then
                    dRow("Label1") = dv_Col(10) & "/" & dv_Col(59) & ""
                    IsRowNeedAdd = True
                    dRow("Column1") = dv_Col(0)
                ElseIf CBGoodType.Checked Or CBIngredientType.Checked Then
                    dRow("Label1") = dv_Col(10)
                    ' Only non-"TỔNG" rows re-arm the flag, so total rows are skipped unless one
                    ' comes first.
                    If dv_Col(10) <> "TỔNG" Then
                        IsRowNeedAdd = True
                    End If

                    ' When no specific type is chosen in the combo, column 59 is charted;
                    ' otherwise the column 180 figure scaled down by 10000 is charted.
                    If ((TabControl2.SelectedTab Is TabGood And CBGoodType.Checked) AndAlso (CB_GoodType.SelectedValue Is DBNull.Value Or CB_GoodType.SelectedValue Is Nothing)) _
                        OrElse ((TabControl2.SelectedTab Is TabIngredient And CBIngredientType.Checked) AndAlso (CB_IngredientType.SelectedValue Is DBNull.Value Or CB_IngredientType.SelectedValue Is Nothing)) Then
                        dRow("Column") = dv_Col(59)
                    Else
                        ' "/" is floating division, so 125000 becomes 12.5.
                        dRow("Column") = dv_Col(180) / 10000
                    End If
                Else
                    If (TabControl2.SelectedTab Is TabGood And (CBTimeSeverance.Checked And CBDateSeverance.Checked)) OrElse
                        (TabControl2.SelectedTab Is TabIngredient And (CBTimeSeveranceIngredient.Checked And CBDateSeveranceIngredient.Checked)) Then
                        ' Rows are merged while day and month match the previous source row only.
                        ' The same period appearing again after a different one starts a new table
                        ' row.
                        If (last_Day <> dv_Col(53) Or last_Month <> dv_Col(60)) Then
                            IsRowNeedAdd = True
                            dRow = dt_temp.NewRow()
                        ElseIf dt_temp.Rows.Count > 0 Then
                            ' Reusing the row already in the table leaves the flag False, so it is
                            ' not added a second time, which a DataTable would reject.
                            dRow = dt_temp.Rows(dt_temp.Rows.Count - 1)
                        End If

                        Dim idx As Integer = col_Name.FindIndex(Function(g) g = dv_Col(10))
                        If idx > -1 Then
                            dRow("Label" & idx + 1) = dv_Col(10)
                            dRow("Column" & idx + 1 & ": " & dv_Col(10) & ": " & "Column") = dv_Col(180) / 10000
                        End If

                        ' This is set after the name columns, so the period label overwrites the
                        ' name that name index 0 wrote into Label1.
                        dRow("Label1") = dv_Col(53) & "/" & dv_Col(60)
                    ElseIf TabControl2.SelectedTab Is TabGood And CBTimeSeverance.Checked Or
                            (TabControl2.SelectedTab Is TabIngredient And CBTimeSeveranceIngredient.Checked) Then
                        If last_Month <> dv_Col(60) Then
                            IsRowNeedAdd = True
                            dRow = dt_temp.NewRow()
                        ElseIf dt_temp.Rows.Count > 0 Then
                            dRow = dt_temp.Rows(dt_temp.Rows.Count - 1)
                        End If

                        Dim idx As Integer = col_Name.FindIndex(Function(g) g = dv_Col(10))
                        If idx > -1 Then
                            dRow("Label" & idx + 1) = dv_Col(10)
                            dRow("Column" & idx + 1 & ": " & dv_Col(10) & ": " & "Column") = dv_Col(180) / 10000
                        End If
                        ' Integer division drops the last two digits, e.g. 1234 gives 12.
                        dRow("Label1") = dv_Col(60) \ 100
                    ElseIf (TabControl2.SelectedTab Is TabGood And CBDateSeverance.Checked) Or
                          (TabControl2.SelectedTab Is TabIngredient And CBDateSeveranceIngredient.Checked) Then
                        If last_Day <> dv_Col(53) Then
                            IsRowNeedAdd = True
                            dRow = dt_temp.NewRow()
                        ElseIf dt_temp.Rows.Count > 0 Then
                            dRow = dt_temp.Rows(dt_temp.Rows.Count - 1)
                        End If
                        Dim idx As Integer = col_Name.FindIndex(Function(g) g = dv_Col(10))
                        If idx > -1 Then
                            dRow("Label" & idx + 1) = dv_Col(10)
                            dRow("Column" & idx + 1 & ": " & dv_Col(10) & ": " & "Column") = dv_Col(180) / 10000
                        End If
                        dRow("Label1") = dv_Col(53)
                    Else
                        ' Without grouping, each source row becomes its own table row labelled by
                        ' its name.
                        IsRowNeedAdd = True
                        dRow = dt_temp.NewRow()
                        dRow("Label1") = dv_Col(10)
                        dRow("Column1") = dv_Col(180) / 10000
                    End If
                    ' Stored after every row in this branch, with DBNull kept as 0; the first
                    ' comparison is also against 0, the Integer default.
                    last_Day = If(dv_Col(53) Is DBNull.Value, 0, dv_Col(53))
                    last_Month = If(dv_Col(60) Is DBNull.Value, 0, dv_Col(60))
                End If
                If IsRowNeedAdd Then
                    dt_temp.Rows.Add(dRow)
                    IsRowNeedAdd = False
                End If
            Next
            If RBBespoken.Checked And ModuleClass.CheckLicence("Licence_QRCode") Then
                ' In the bespoken view the chart type comes from the user's choice in
                ' CBChartType_, unlike the fixed values passed below.
                PanelChart.Controls.Add(CreateChartPOS(dt_temp, PanelChart.Width, PanelChart.Height, "CreateChart", CBChartType_.SelectedIndex, "Label1", "Column1", "0", False, False))
            Else
                ' AndAlso binds tighter than OrElse, so the ingredient case is taken whenever its
                ' type box is checked, whatever the combo holds.
                If (TabControl2.SelectedTab Is TabGood And CBGoodType.Checked) AndAlso (CB_GoodType.SelectedValue Is DBNull.Value Or CB_GoodType.SelectedValue Is Nothing) OrElse (TabControl2.SelectedTab Is TabIngredient And CBIngredientType.Checked) Then
                    PanelChart.Controls.Add(CreateChartPOS(dt_temp, PanelChart.Width, PanelChart.Height, "CreateChart", 18, "Column", "Column1", "0", False, False))
                Else

                    PanelChart.Controls.Add(CreateChartPOS(dt_temp, PanelChart.Width, PanelChart.Height, "CreateChart", 4, "Column", "Label1", "0", False, False))
                End If
            End If
        End If
    End Sub

End Class
End Namespace
