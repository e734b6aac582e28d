' Keeps the selected-items grid and the invoice price boxes in step. After the grid finishes
' binding, the totals are recalculated and the total price box is re-synced against the cached
' SumPrice. Grid data errors are reported and the bad cell is cleared. Keystrokes in numeric boxes
' are filtered. Edits to price, tax or discount are reformatted with the currency suffix, and the
' total is rebuilt as price plus tax minus discount.
Imports Serge
Imports System.ServiceModel
Imports System.Data.SqlClient
Imports Snippet
Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' EditTaxAuto is set while topic cells are being filled, so a nested binding event exits early
    ''' instead of looping over the rows again.
    ''' </summary>
    Dim EditDiscountAuto, EditTaxAuto, BlockSelect As Boolean
    Dim FirstTime As Boolean
    ''' <summary>
    ''' Holds the total last read back from TPriceTxt, so the resync below runs only when the shown
    ''' total has changed.
    ''' </summary>
    Dim SumPrice As ULong

    Private Sub DGV_SelectedStuffs_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DGV_SelectedStuffs.DataBindingComplete
        Dim PriceVal As Long
        CalFacture(PriceVal)
        ' Strips the currency suffix before converting; "1,234 تومان" becomes 1234 because CDbl
        ' accepts the group separators.
        If SumPrice <> CDbl(TPriceTxt.Text.Replace("تومان", "")) Then
            Txt_TextChanged(TPriceTxt, Nothing)
            Dim FactureTotalPrice As Long = CLng(TDiscountTxt.Text.Replace("تومان", ""))
            ' Reformats with grouping, so 1234567 shows as "1,234,567 تومان" and 0 shows as "0
            ' تومان".
            TDiscountTxt.Text = FactureTotalPrice.ToString("#,#,#,#,#,#,#,#,#,0 تومان")
            SumPrice = CULng(TPriceTxt.Text.Replace("تومان", ""))
        End If
        If BlockSelect = True Then Exit Sub
        ' Only invoices of this type get the topic autofill; BlockSelect or either edit flag skips
        ' it.
        If FactoreTypeID = 14 Then
            If EditDiscountAuto = True Then Exit Sub
            If EditTaxAuto = True Then Exit Sub
            EditTaxAuto = True 'prevent other risive call when running the sub

            For i As Object = 0 To sender.RowCount - 1
                ' A row is filled only when its item cell shows a value and its topic is DBNull or
                ' empty, so topics the user typed are kept.
                If sender.Rows(i).Cells(StuffIDCol.Name).FormattedValue IsNot DBNull.Value AndAlso sender.Rows(i).Cells(StuffIDCol.Name).FormattedValue IsNot Nothing AndAlso (sender.Rows(i).Cells(TopicCol.Name).Value Is DBNull.Value OrElse sender.Rows(i).Cells(TopicCol.Name).Value = "") Then
                    sender.Rows(i).Cells(TopicCol.Name).Value = sender.Rows(i).Cells(StuffIDCol.Name).FormattedValue
                End If
            Next
            EditTaxAuto = False

        End If
    End Sub

    Private Sub DGV_SelectedStuffs_DataError(ByVal sender As System.Windows.Forms.DataGridView, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DGV_SelectedStuffs.DataError
        ' These two specific messages only produce an error box; no cell is changed.
        If e.Exception.Message = "مشخصه های مورد نظر وارد نشده اند." Or e.Exception.Message = "مشخصه های وارد شده از قبل در سیستم وجود دارند." Then
            Dim Action As MsgBoxResult = MsgBox("امکان انجام عملیات وجود ندارد.", MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطای سیستمی")
            e.Cancel = False
        Else
            If sender.Columns(e.ColumnIndex).Name = StuffIDCol.Name AndAlso e.Exception.Message = "مقدار نامعتبر است. " Then
                Dim Action As MsgBoxResult = MsgBox("پایان اعتبار کالا تمام شده است." & vbNewLine & sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value & " از انتخاب کالای فوق صرفنظر شود.", MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question, "خطای سیستمی")
            Else
                Dim Action As MsgBoxResult = MsgBox(e.Exception.Message + CStr(e.ColumnIndex) + "-" + sender.Columns(e.ColumnIndex).Name + "تومان" & sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, MsgBoxStyle.OkOnly, Nothing)
            End If
            ' Every other error clears the offending cell to DBNull, so the invalid value is not
            ' kept in the grid.
            sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
        End If
    End Sub

    Private Sub Numbers_KeyPress(ByVal sender As System.Windows.Forms.TextBox, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CourierTxt.KeyPress, FactureNumberTxt.KeyPress, TDiscountTxt.KeyPress, TPriceTxt.KeyPress, TTaxTxt.KeyPress, Txt_ContractNumber.KeyPress, Txt_InvoiceNumber.KeyPress, Txt_OfficialNumberPrim.KeyPress
        ' Allows digits and control keys such as Backspace; any other key is swallowed.
        If Char.IsNumber(e.KeyChar) = False AndAlso Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If
        If Char.IsLetter(e.KeyChar) Then ' input is a Letter
            e.Handled = True
        End If
    End Sub

    Private Sub PriceBoxes_TextChanged(ByVal sender As System.Windows.Forms.TextBox, ByVal e As System.EventArgs) Handles DiscountTxt.TextChanged, PriceTxt.TextChanged, TaxTxt.TextChanged
        Try
            ' Reformatting and total updates are suppressed while FirstTime or NoEvent is set.
            If FirstTime OrElse NoEvent Then
                Exit Sub
            End If

            If sender.Text.Replace("تومان", "") = "" Then
                ' An empty or suffix-only box is reset to 0 so that the numeric conversions below
                ' don't fail.
                sender.Text = 0
            End If
            Dim textLength As Long = Convert.ToDouble(sender.Text.Replace("تومان", ""))
            Dim location As Integer = sender.SelectionStart

            Dim PriceVal As String = CStr(sender.Text).Replace("تومان", "")
            sender.Text = (CDbl(PriceVal) * 1).ToString("#,#,#,#,#,#,#,#,#,0 تومان")


            ' The caret moves to the end because the reformatted text, with its separators and
            ' suffix, no longer matches the old caret position.
            sender.SelectionStart = sender.TextLength


            Dim Tax As Long
            Dim Price As Long
            Dim Discount As Long
            If DiscountTxt.Text = "" Then DiscountTxt.Text = 0
            If TaxTxt.Text = "" Then TaxTxt.Text = 0
            If PriceTxt.Text = "" Then PriceTxt.Text = 0
            Tax = CLng(TaxTxt.Text.Replace("تومان", ""))
            Price = CLng(PriceTxt.Text.Replace("تومان", ""))
            Discount = CLng(DiscountTxt.Text.Replace("تومان", ""))

            Try


                ' Tax and discount are capped at the price. For example, with price 100 and tax
                ' 150, tax becomes 100 and TaxTxt copies PriceTxt's text.
                If Tax > Price Then
                    Tax = Price
                    TaxTxt.Text = PriceTxt.Text
                End If
                If Discount > Price Then
                    Discount = Price
                    DiscountTxt.Text = PriceTxt.Text
                End If

                ' With price 1000, tax 90 and discount 200, the total is 890, shown as "890
                ' تومان". A negative total shows a message and zeroes the box.
                If Price + Tax - Discount >= 0 Then
                    TPriceTxt.Text = Convert.ToInt64((Price + Tax - Discount)).ToString("#,#,#,#,#,#,#,#,#,0 تومان")
                Else
                    MsgBox("عدم انتخاب کالا", MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question, "خطای سیستمی")
                    TPriceTxt.Text = 0
                End If
            Catch ex As Exception
                ' Errors in the total calculation are passed to Manage here, and the outer handler
                ' catches errors from the parsing and formatting above.
                ex.Manage(True)
            End Try
        Catch ex As Exception
            ex.Manage(True)
        End Try
    End Sub
End Class
End Namespace
