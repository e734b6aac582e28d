' Validates edited cells for all nine goods-setting grids through one shared handler, choosing a
' rule by the edited column's name. Price-like, number, quantity, discount and level columns must
' hold numeric text in a set range. Layout-index and minimum-value columns may be left blank but
' otherwise need a whole number. When a value is rejected, the handler shows an error box and
' calls CancelEdit on the grid, which discards the typed text and restores the cell's earlier
' value.
Imports Newtonsoft.Json
Imports CalraRel
Imports System.Windows.Forms.DataVisualization.Charting
Namespace RenreNo
Partial Public Class MenuGoodSetting
    Inherits System.Windows.Forms.Form

#Region "Handles"

    ''' <summary>
    ''' sender is typed Object, so Rows, Columns and CancelEdit are late-bound calls on whichever
    ''' DataGridView raised the event. The branches are tried in order and the first matching column
    ''' name wins.
    ''' </summary>
    Private Sub DGVGood_Ingredient_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles DGVGoodType.CellValidating, DGVIngredient.CellValidating, DGVGood.CellValidating, DGVBespoken.CellValidating, DGVGood_Ingredient.CellValidating, DGVScoops.CellValidating, DGVPackings.CellValidating, DGVPackage.CellValidating, DGVPackageGood.CellValidating
        ' Row index -1 is the header row. The new-row placeholder is skipped, so typing into the
        ' blank bottom row is not checked until it becomes a real row.
        If e.RowIndex > -1 AndAlso Not sender.Rows(e.RowIndex).IsNewRow Then
            ' Any column in any of the grids whose name contains "Price" lands here, ahead of the
            ' named-column checks below. For example, "12a" fails IsNumeric, "-5" passes it but is
            ' below zero, and "0" is accepted.
            If sender.Columns(e.ColumnIndex).Name.ToString.Contains("Price") Then
                If Not IsNumeric(e.FormattedValue) Then
                    Dim result = MsgBox(" لطفا یک مقدار عددی وارد نمایید.", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
                    sender.CancelEdit()
                Else
                    ' FormattedValue is the typed text, and the comparison with zero converts it
                    ' to a number at run time, which is why IsNumeric has to pass first.
                    If e.FormattedValue < 0 Then
                        Dim result = MsgBox("طرف حسابی که مبلغی را طلبکار باشد میبایست مبلغ را با علامت منفی مشخص نمود.", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
                        sender.CancelEdit()
                    End If
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = NumberCol6.Name OrElse sender.Columns(e.ColumnIndex).Name = ScoopNumberCol.Name Then
                If Not IsNumeric(e.FormattedValue) Then
                    Dim result = MsgBox("شماره دبه را بصورت عدد وارد نمایید.", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
                    sender.CancelEdit()
                Else
                    If e.FormattedValue <= 0 Then
                        MsgBox("شماره دبه میبایست بزرگتر از صفر باشد.", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
                        sender.CancelEdit()
                    End If
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = QuantityCol4.Name Then
                If Not IsNumeric(e.FormattedValue) Then
                    MsgBox(" لطفاٌ مقدار عددی بصورت اعشاری وارد نمایید.", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
                    sender.CancelEdit()
                Else
                    If e.FormattedValue <= 0 Then
                        Dim result = MsgBox(" لطفا یه مقدار معتبر وارد نمایید.", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
                        sender.CancelEdit()
                    End If
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = DiscountPerCol6.Name Then
                If Not IsNumeric(e.FormattedValue) Then
                    Dim result = MsgBox("لطفا مقدار عددی معتبر وارد نمایید.", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
                    sender.CancelEdit()
                Else
                    If e.FormattedValue < 0 Then
                        MsgBox("میزان تخفیف نسبت به قیمت اصلی نمیتواند بزرگتر از صفر باشد.", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
                        sender.CancelEdit()
                    End If
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = LevelCol2.Name Then
                If Not IsNumeric(e.FormattedValue) Then
                    MsgBox(" لطفاٌ مقدار عددی بصورت اعشاری وارد نمایید.", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
                    sender.CancelEdit()
                Else
                    If e.FormattedValue = "" Then
                        Dim result = MsgBox(" لطفا یه سطح معتبر وارد نمایید.", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
                        sender.CancelEdit()
                    End If
                End If
            ElseIf sender.Columns(e.ColumnIndex).Name = LayoutIndexCol.Name Or sender.Columns(e.ColumnIndex).Name = LayOutIndexCol3.Name Or sender.Columns(e.ColumnIndex).Name = LayOutIndexKioskCol3.Name Then
                If e.FormattedValue.ToString() <> "" AndAlso
            (Not IsNumeric(e.FormattedValue) OrElse
             e.FormattedValue.ToString().Contains(".")) Then
                    Dim result = MsgBox("لطفاٌ یک مقدار صحیح به صورت عددی وارد کنید.", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "خطا")
                    sender.CancelEdit()
                End If

            ElseIf sender.Columns(e.ColumnIndex).Name = MinValCol2.Name Then
                If e.FormattedValue.ToString() <> "" AndAlso
                    (Not IsNumeric(e.FormattedValue) OrElse
                     e.FormattedValue.ToString().Contains(".")) Then
                    MsgBox("لطفاٌ یک مقدار صحیح به صورت عددی وارد کنید.",
                      MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight,
                      "خطا")
                    sender.CancelEdit()
                End If
            End If
        End If
    End Sub


#End Region

End Class
End Namespace
