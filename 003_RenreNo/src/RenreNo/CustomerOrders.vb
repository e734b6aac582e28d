' Lists customer orders filtered by pay type, cancel state, date range and customer, and shows
' discount, payment and purchase totals. Load binds the pay-type column's list, sets currency
' captions, hides and unchecks the boxes for pay types that CheckBills turns off, then runs the
' search once. The search builds one Where string that is used by two queries: the grid rows and
' the totals. A click on the pay cell of a cash row marks that order as paid after the user
' confirms, and a click on any other cell opens SelectedOrder for that order.
Imports RenreNo.CheckBillDetails
Namespace RenreNo
Public Class CustomerOrders
    ''' <summary>
    ''' Lower date bound, applied only when above zero; FDate is the upper bound with the same rule.
    ''' Each search reads them again, so values set before Load shape the first search.
    ''' </summary>
    Public IDate As Integer
    Public FDate As Integer
    Private Sub CustomerOrders_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub CustomerOrders_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Lets the form see keys before the focused control, so Escape closes it from
            ' anywhere.
            KeyPreview = True
            Dim dt As DataTable = ExcSql(StringTable.GetString(145079), True, True, True, 30, False, True)
            PayBillTypeCol.DataSource = dt
            PayBillTypeCol.DisplayMember = StringTable.GetString(10565)
            PayBillTypeCol.ValueMember = StringTable.GetString(49658)
            CBPayBone.Checked = True : CBPayCredit.Checked = True
            Label3.Text = DefaultCurrencyTitle
            Label4.Text = DefaultCurrencyTitle
            Label6.Text = DefaultCurrencyTitle
            DGVOrder.Columns(TPriceCol.Name).HeaderText = StringTable.GetString(145132) & DefaultCurrencyTitle & StringTable.GetString(13310)
            If Not CheckBills.PayCardItem Then CBPayCard.Visible = False : CBPayCard.Checked = False
            If Not CheckBills.CardItem Then CBPayBone.Visible = False : CBPayBone.Checked = False
            ' The single-line If applies to all statements, so the pay button is hidden too.
            If Not CheckBills.CreditItem Then CBPayCredit.Visible = False : CBPayCredit.Checked = False : DGVOrder.Columns(PayCol.Name).Visible = False
            If Not CheckBills.PayInternetItem Then CBPayInternet.Visible = False
            ' Starts checked only if its own box is visible and the bill-details form's
            ' internet-order box is both visible and checked.
            CBPayInternet.Checked = CBPayInternet.Visible And FBillDetails.CB_InternetOrder.Visible And FBillDetails.CB_InternetOrder.Checked
            ' The first search runs after boxes are hidden. A hidden box is unchecked, so its
            ' pay type is left out of the filter.
            SearchOrder_Click(Nothing, Nothing)

        Catch ex As Exception
            ' A failure is logged and the form stays open, possibly with no first search run.
            LogException(ex, True)
        End Try
    End Sub
    Private Sub SearchOrder_Click(sender As Object, e As EventArgs) Handles SearchOrder.Click
        ' The pay column follows the credit box.
        DGVOrder.Columns(PayCol.Name).Visible = CBPayCredit.Checked
        Dim Where = StringTable.GetString(145143)
        Dim Sql = ""
        ' A checked Boolean adds as -1, so the sum runs from 0 to -6 and equals -6 only when all
        ' six are checked. In that case the pay-type clause is skipped. With four checked, -4 >
        ' -6, so the clause is built. With none checked the test passes, but Sql stays empty and
        ' nothing is added.
        If (CBPayBone.Checked + CBPayCredit.Checked + CBPayInternet.Checked + CBPayCash.Checked + CBNotPay.Checked + CBPayCard.Checked) > (0 - 6) Then
            If CBPayBone.Checked Then
                ' The first selected type gets the opening fragment and each later one the joining
                ' fragment. A closing fragment follows the last one.
                If Sql = "" Then Sql &= StringTable.GetString(124060) Else Sql &= StringTable.GetString(34022)
                Sql &= StringTable.GetString(145166) & ePayType.CardPay
            End If
            If CBPayCredit.Checked Then
                If Sql = "" Then Sql &= StringTable.GetString(124060) Else Sql &= StringTable.GetString(34022)
                Sql &= StringTable.GetString(145166) & ePayType.CreditPay
            End If
            If CBPayInternet.Checked Then
                If Sql = "" Then Sql &= StringTable.GetString(124060) Else Sql &= StringTable.GetString(34022)
                Sql &= StringTable.GetString(145166) & ePayType.Internet
            End If
            If CBPayCash.Checked Then
                If Sql = "" Then Sql &= StringTable.GetString(124060) Else Sql &= StringTable.GetString(34022)
                Sql &= StringTable.GetString(145166) & ePayType.Cash
            End If
            If CBNotPay.Checked Then
                If Sql = "" Then Sql &= StringTable.GetString(124060) Else Sql &= StringTable.GetString(34022)
                Sql &= StringTable.GetString(145166) & ePayType.NotPay
            End If
            If CBPayCard.Checked Then
                If Sql = "" Then Sql &= StringTable.GetString(124060) Else Sql &= StringTable.GetString(34022)
                Sql &= StringTable.GetString(145166) & ePayType.Card
            End If
            If Sql <> "" Then Sql &= StringTable.GetString(145205)
        End If
        Where &= Sql
        If CB_Cancel.Checked Then
            Where &= StringTable.GetString(145212)
        Else
            Where &= StringTable.GetString(145243)
        End If
        If IDate > 0 Then Where &= StringTable.GetString(145318) & IDate
        If FDate > 0 Then Where &= StringTable.GetString(145357) & FDate
        ' Customer code takes priority over customer ID. Single quotes are doubled so the typed
        ' text stays inside the SQL literal.
        If CustomerCodeTxt.Text IsNot Nothing AndAlso Not CustomerCodeTxt.Text = "" Then
            Where &= StringTable.GetString(145396) & CustomerCodeTxt.Text.Replace("'", "''") & StringTable.GetString(13310)
        ElseIf CustomerIDTxt.Text IsNot Nothing AndAlso Not CustomerIDTxt.Text = "" Then
            Where &= StringTable.GetString(145546) & CustomerIDTxt.Text.Replace("'", "''") & StringTable.GetString(145585)
        End If
        Where &= StringTable.GetString(145590)
        ' CurrencyCorrect is spliced into the select text three times, with Where placed between
        ' fixed fragments.
        Dim dt As DataTable = ExcSql(StringTable.GetString(145677) & CurrencyCorrect & StringTable.GetString(145786) & CurrencyCorrect & StringTable.GetString(145972) & CurrencyCorrect & StringTable.GetString(146130) & Where & StringTable.GetString(146304), True, True, True, 30, False, True)
        ' When the query fails with no message, the grid is still bound to Nothing and goes empty.
        If dt Is Nothing And ExpMsg <> "" Then MsgBox(ExpMsg, Verb, MsgTitle)
        DGVOrder.DataSource = dt
        Where &= StringTable.GetString(146391)
        dt = ExcSql(StringTable.GetString(146424) & Where, True, True, True, 30, False, True)
        ' Dividing by CurrencyCorrect and storing the result in a Long rounds half to even. For
        ' example, a divisor of 10 turns 12345 into 1234.5, which is stored as 1234.
        Dim Payment, Discount As Long
        ' On a reported failure both totals stay 0, so the three boxes show zero.
        If dt Is Nothing AndAlso ExpMsg <> "" Then
            MsgBox(ExpMsg, MsgBoxStyle.Exclamation, MsgTitle)
        Else
            Discount = dt.Rows(0)(0) / CurrencyCorrect
            Payment = dt.Rows(0)(1) / CurrencyCorrect
        End If
        TDiscountTxt.Text = Discount.ToString(StringTable.GetString(3733))
        TPayBillTxt.Text = Payment.ToString(StringTable.GetString(3733))
        ' Purchase total is payment plus discount.
        TbuyTxt.Text = (Payment + Discount).ToString(StringTable.GetString(3733))
    End Sub
    Private Sub DGVOrder_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVOrder.CellContentClick
        If e.RowIndex > -1 Then
            ' A row index of -1 is the header. Only the pay column on a row whose type is Cash
            ' starts payment; other cells open the order.
            Dim PaySetActive As Boolean = sender.Columns(e.ColumnIndex).Name = PayCol.Name AndAlso sender.Rows(e.RowIndex).Cells(PayBillTypeCol.Name).Value = PayBillType.Cash
            If PaySetActive Then
                Dim Response = MsgBox(StringTable.GetString(146702), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, StringTable.GetString(85057))
                If Response = MsgBoxResult.Yes Then
                    ' With a False second argument, the result is used as a success flag. On
                    ' success the cell is set to CashP locally, so clicking again no longer
                    ' matches Cash and no re-query is needed.
                    If ExcSql(StringTable.GetString(146739) & 1 & StringTable.GetString(146818) & sender.Rows(e.RowIndex).Cells(OrderIDCol.Name).Value.ToString & StringTable.GetString(3647), False, True, True, 30, False, True) Then
                        sender.Rows(e.RowIndex).Cells(PayBillTypeCol.Name).Value = PayBillType.CashP
                        Dim Res = MsgBox(StringTable.GetString(14780), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, StringTable.GetString(3726))
                    End If
                End If
            Else
                ' ShowDialog fails on a form that is already shown, so any open instance is closed
                ' before the new OrderID is set.
                SelectedOrder.Close()
                SelectedOrder.OrderID = sender.Rows(e.RowIndex).Cells(OrderIDCol.Name).Value
                Dim Res = SelectedOrder.ShowDialog
            End If
        End If
    End Sub
End Class
End Namespace
