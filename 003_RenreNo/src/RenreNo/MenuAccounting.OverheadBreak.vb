' Splits amounts the user types in across the invoice rows of the DGV_Facture grid, and fills the
' stock-account picker when the goods or ingredient choice changes. The split handler first checks
' the chosen date range. It then runs two prompt-and-distribute rounds: the first writes
' Col_WagesCost and the second writes Col_OverHeadCost, each in proportion to a base column the
' user picks. StoreInventoryTable and IngredientInventoryTable are shared state that the
' radio-button handler reads to rebuild the CBStoreInventory list.
Imports System.Net.Mail
Imports LanviRa
Imports CalraRel.Classes.Utils
Imports CalraRel
Imports Newtonsoft.Json
Imports TaxCollectData.Library
Imports OnBarcode.Barcode

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Goods accounts read by RB_Buttun_Change. Rows must carry AccountID and AccountName, and the
    ''' field must be assigned before either radio button changes.
    ''' </summary>
    Private StoreInventoryTable As DataTable
    ''' <summary>
    ''' Ingredient accounts, with the same column and assignment requirements as
    ''' StoreInventoryTable.
    ''' </summary>
    Private IngredientInventoryTable As DataTable

    ''' <summary>
    ''' The two rounds run in order, and the overhead round starts only after the wages round
    ''' finishes. A cancelled prompt or a zero base ends the whole handler, but wage shares already
    ''' written in the first round remain in the grid.
    ''' </summary>
    Private Sub Butt_HeadBreak_Click(sender As Object, e As EventArgs) Handles Butt_HeadBreak.Click
        Dim Myear As Object = YEARCOMBOS.SelectedItem
        ' A negative month item moves the year back one and its absolute value is used. For
        ' example, year 1402, month -11, day 5 gives (1402-1)*10000+11*100+5 = 14011105. Packing
        ' the date as yyyymmdd makes the integer comparison below a chronological one.
        Dim MSign As Integer
        If MONTHCOMBOS.SelectedItem >= 0 Then
            MSign = 0
        Else
            MSign = -1
        End If
        Dim Mdate As Integer = (Myear + MSign) * 10000 + Math.Abs(CInt(MONTHCOMBOS.SelectedItem)) * 100 + DAYCOMBOS.Text
        ' The end date uses the same encoding, with the sign handled inline.
        Dim EndDate As Integer = (YEARCOMBOF.SelectedItem + If(MONTHCOMBOF.SelectedItem < 0, -1, 0)) * 10000 + Math.Abs(CInt(MONTHCOMBOF.SelectedItem)) * 100 + DAYCOMBOF.Text
        ' The dates are only checked here and are not used later in this method.
        If Mdate > EndDate Then
            MsgBox("دامنه تاریخ وارد شده صحیح نمی باشد", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطار")
            Exit Sub
        End If
        'enter a number in millions from the user
        DBValtetec.Close()
        ' The same dialog instance is set up again before each prompt, so its label, caption and
        ' default text are reset every time.
        DBValtetec.NumberOnly = True
        DBValtetec.Panel_Date.Visible = False
        DBValtetec.Text = "ورود عدد"
        DBValtetec.InputLb.Text = "عدد سرشکن شونده خود را به میلیون تومان وارد نمایید"
        DBValtetec.InputTxt.Visible = True
        DBValtetec.InputTxt.TextAlign = HorizontalAlignment.Center
        DBValtetec.InputTxt.RightToLeft = RightToLeft.No
        DBValtetec.Defualt_Txt = 0
        If DBValtetec.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Commas are stripped so that input with thousands separators parses.
            Dim Value As Long = CLng(DBValtetec.InputTxt.Text.Replace(",", ""))
            Dim sum As Long = 0
            ' Yes uses Col_Manhour as the base and No uses Col_Cost; either way the shares go to
            ' Col_WagesCost.
            If MsgBox("آیا پایه تقسیم بندی بر اساس  ساعات کارکرد لحاظ شود؟", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطار") = MsgBoxResult.Yes Then
                ' Only rows that have both a base value and a FactureID are counted. Blank or
                ' summary rows are left out of the base and receive no share.
                For i As Integer = 0 To DGV_Facture.Rows.Count - 1
                    If DGV_Facture.Rows(i).Cells(Col_Manhour.Name).Value IsNot DBNull.Value Then
                        If Not DGV_Facture.Rows(i).Cells(FactureIDCol.Name).Value Is DBNull.Value Then
                            sum += DGV_Facture.Rows(i).Cells(Col_Manhour.Name).Value
                        End If
                    End If
                Next
                ' The zero check prevents division by zero and leaves every grid cell unchanged.
                If sum = 0 Then
                    MsgBox("برای پایه سرشنکن شونده مقدار 0 قابل ارزیابی نیست.", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار")
                    Exit Sub
                End If
                For i As Integer = 0 To DGV_Facture.Rows.Count - 1
                    If Not DGV_Facture.Rows(i).Cells(Col_Manhour.Name).Value Is DBNull.Value AndAlso Not DGV_Facture.Rows(i).Cells(FactureIDCol.Name).Value Is DBNull.Value Then
                        ' Example: Value 1000 with man-hours 2, 3 and 5 (sum 10) writes 200, 300
                        ' and 500. The / operator divides in floating point, so shares can be
                        ' fractional and still add up to Value.
                        DGV_Facture.Rows(i).Cells(Col_WagesCost.Name).Value = (Value * DGV_Facture.Rows(i).Cells(Col_Manhour.Name).Value) / sum
                    End If
                Next
            Else
                ' This base is the row's Col_Cost, filtered by the same FactureID rule.
                For i As Integer = 0 To DGV_Facture.Rows.Count - 1
                    If DGV_Facture.Rows(i).Cells(Col_Cost.Name).Value IsNot DBNull.Value Then
                        If Not DGV_Facture.Rows(i).Cells(FactureIDCol.Name).Value Is DBNull.Value Then
                            sum += DGV_Facture.Rows(i).Cells(Col_Cost.Name).Value
                        End If
                    End If
                Next
                If sum = 0 Then
                    MsgBox("برای پایه سرشنکن شونده مقدار 0 قابل ارزیابی نیست.", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار")
                    Exit Sub
                End If
                For i As Integer = 0 To DGV_Facture.Rows.Count - 1
                    If Not DGV_Facture.Rows(i).Cells(Col_Cost.Name).Value Is DBNull.Value AndAlso Not DGV_Facture.Rows(i).Cells(FactureIDCol.Name).Value Is DBNull.Value Then
                        DGV_Facture.Rows(i).Cells(Col_WagesCost.Name).Value = (Value * DGV_Facture.Rows(i).Cells(Col_Cost.Name).Value) / sum
                    End If
                Next
            End If
        Else
            Exit Sub
        End If
        'end
        'a number entered by the user in millions.
        DBValtetec.Close()
        DBValtetec.NumberOnly = True
        DBValtetec.Panel_Date.Visible = False
        DBValtetec.Text = "ورود عدد"
        DBValtetec.InputLb.Text = "عدد سرشکن شونده خود را به میلیون تومان وارد نمایید"
        DBValtetec.InputTxt.Visible = True
        DBValtetec.InputTxt.TextAlign = HorizontalAlignment.Center
        DBValtetec.InputTxt.RightToLeft = RightToLeft.No
        DBValtetec.Defualt_Txt = 0
        If DBValtetec.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim Value As Long = CLng(DBValtetec.InputTxt.Text.Replace(",", ""))
            Dim sum As Long = 0
            ' Yes uses Col_Cost as the base and No uses TPriceCol.
            If MsgBox("آیا پایه تقسیم بندی بر اساس فروش های محصول لحاظ شود؟", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطار") = MsgBoxResult.Yes Then
                For i As Integer = 0 To DGV_Facture.Rows.Count - 1
                    If DGV_Facture.Rows(i).Cells(Col_Cost.Name).Value IsNot DBNull.Value Then
                        If Not DGV_Facture.Rows(i).Cells(FactureIDCol.Name).Value Is DBNull.Value Then
                            sum += DGV_Facture.Rows(i).Cells(Col_Cost.Name).Value
                        End If
                    End If
                Next
                If sum = 0 Then
                    MsgBox("برای پایه سرشنکن شونده مقدار 0 قابل ارزیابی نیست.", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار")
                    Exit Sub
                End If
                ' Each qualifying row gets Value times its cost divided by the total cost.
                For i As Integer = 0 To DGV_Facture.Rows.Count - 1
                    If Not DGV_Facture.Rows(i).Cells(Col_Cost.Name).Value Is DBNull.Value AndAlso Not DGV_Facture.Rows(i).Cells(FactureIDCol.Name).Value Is DBNull.Value Then
                        DGV_Facture.Rows(i).Cells(Col_OverHeadCost.Name).Value = (Value * DGV_Facture.Rows(i).Cells(Col_Cost.Name).Value) / sum
                    End If
                Next
            Else
                For i As Integer = 0 To DGV_Facture.Rows.Count - 1
                    ' With the price base, a row must also have a Col_Cost value. Rows without
                    ' cost are therefore left out of both the sum and the distribution below, so
                    ' the shares still add up to Value.
                    If DGV_Facture.Rows(i).Cells(Col_Cost.Name).Value IsNot DBNull.Value AndAlso DGV_Facture.Rows(i).Cells(TPriceCol.Name).Value IsNot DBNull.Value Then
                        If Not DGV_Facture.Rows(i).Cells(FactureIDCol.Name).Value Is DBNull.Value Then
                            sum += DGV_Facture.Rows(i).Cells(TPriceCol.Name).Value
                        End If
                    End If
                Next
                If sum = 0 Then
                    MsgBox("برای پایه سرشنکن شونده مقدار 0 قابل ارزیابی نیست.", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "هشدار")
                    Exit Sub
                End If
                For i As Integer = 0 To DGV_Facture.Rows.Count - 1
                    If DGV_Facture.Rows(i).Cells(Col_Cost.Name).Value IsNot DBNull.Value Then
                        If Not DGV_Facture.Rows(i).Cells(TPriceCol.Name).Value Is DBNull.Value AndAlso Not DGV_Facture.Rows(i).Cells(FactureIDCol.Name).Value Is DBNull.Value Then
                            DGV_Facture.Rows(i).Cells(Col_OverHeadCost.Name).Value = (Value * DGV_Facture.Rows(i).Cells(TPriceCol.Name).Value) / sum
                        End If
                    End If
                Next
            End If
        Else
            ' Cancelling here keeps the wage shares from the first round.
            Exit Sub
        End If
        'end
    End Sub

    ''' <summary>
    ''' The handler does not read Checked, so the list it builds follows whichever button raised the
    ''' event, including a button that is being unchecked.
    ''' </summary>
    Private Sub RB_Buttun_Change(sender As RadioButton, e As EventArgs) Handles RB_Good.CheckedChanged, RB_Ingredient.CheckedChanged
        If sender.Name = RB_Good.Name Or sender.Name = RB_Ingredient.Name Then
            Dim mDataTable As New DataTable
            ' The new table takes only the id and name columns, so the combo shows the same shape
            ' whichever source table is used.
            Dim mDataColumn As DataColumn = mDataTable.Columns.Add("AccountID", Type.GetType("System.Int32"))
            Dim mDataColumn2 As DataColumn = mDataTable.Columns.Add("AccountName")
            If sender.Name = RB_Good.Name Then
                For i As Integer = 0 To StoreInventoryTable.Rows.Count - 1
                    Dim mDataRow As DataRow = mDataTable.NewRow
                    mDataRow("AccountID") = StoreInventoryTable.Rows(i).Item("AccountID")
                    mDataRow("AccountName") = StoreInventoryTable.Rows(i).Item("AccountName")
                    mDataTable.Rows.Add(mDataRow)
                Next i
            Else
                For i As Integer = 0 To IngredientInventoryTable.Rows.Count - 1
                    Dim mDataRow As DataRow = mDataTable.NewRow
                    mDataRow("AccountID") = IngredientInventoryTable.Rows(i).Item("AccountID")
                    mDataRow("AccountName") = IngredientInventoryTable.Rows(i).Item("AccountName")
                    mDataTable.Rows.Add(mDataRow)
                Next i
            End If
            ' When IsAnbar is set, an extra last entry with AccountID 0 is added after the
            ' accounts from the source table.
            If IsAnbar Then
                Dim mDataRow As DataRow = mDataTable.NewRow
                mDataRow("AccountID") = 0
                mDataRow("AccountName") = "خرید مستقیم"
                mDataTable.Rows.Add(mDataRow)
            End If
            CBStoreInventory.DataSource = mDataTable
            CBStoreInventory.ValueMember = "AccountID"
            CBStoreInventory.DisplayMember = "AccountName"
            ' The first row is selected. The check that follows assigns the value directly if the
            ' binding still leaves SelectedValue empty.
            If mDataTable.Rows.Count > 0 Then CBStoreInventory.SelectedIndex = 0
            If CBStoreInventory.SelectedValue Is Nothing Then
                If mDataTable.Rows.Count > 0 Then CBStoreInventory.SelectedValue = mDataTable.Rows(0).Item("AccountID")
            End If
            ' A list with a single option is locked, for example when only the AccountID 0 entry
            ' exists. Any longer list stays selectable.
            If mDataTable.Rows.Count = 1 Then
                CBStoreInventory.Enabled = False
            Else
                CBStoreInventory.Enabled = True
            End If

        End If
    End Sub
End Class
End Namespace
