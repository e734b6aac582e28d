' Lets the user review the ingredient rows that make up a receipt item, swap a row's ingredient
' for a partner item of the same type, and confirm the selection. On load it fills the grid from
' GetTableUseTypeID and runs Calculate, which is also rerun after each swap. Calculate updates the
' total price and how many units the stock can produce. On OK, the grid rows are turned into the
' Message string and the form closes with DialogResult.OK, which tells the caller to read Message.
Namespace RenreNo
Public Class SelectTeammate
    Public ParentIngredientID As Integer
    Public Message As String
    ''' <summary>
    ''' Zero means no date was given, and the queries then use ExcSQLsrv.ServerYear instead.
    ''' </summary>
    Public RecieveDate As Integer
    Public StoreID As Integer
    ''' <summary>
    ''' Multiplier for each row's quantity. Its absolute value scales the numbers written into
    ''' Message, its sign sets their sign, and the partner stock check in CellClick compares against
    ''' Quantity * AddNumber.
    ''' </summary>
    Public AddNumber As Decimal
    ''' <summary>
    ''' If the caller assigns a table before showing the form, Load binds that table and skips the
    ''' query.
    ''' </summary>
    Public DT As DataTable
    Private Sub SelectTeammate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.KeyPreview = True
        Me.Text += " در تاریخ " + RecieveDate.ToString("0")
        If DT Is Nothing Then
            ' The date key is the year times 10000 plus ExcSQLsrv.YearEndMonthDay. For example, a
            ' RecieveDate of 5 gives 50000 + YearEndMonthDay.
            DT = ExcSQLsrv.Runsql("select IngredientTypeID,Inventory,Topic,Cost,Quantity,Teammatable,Store,IngredientID,'بستن' as SelectCol from GetTableUseTypeID(" & StoreID & "," & (If(RecieveDate = 0, CLng(ExcSQLsrv.ServerYear) * 10000 + ExcSQLsrv.YearEndMonthDay, CLng(RecieveDate) * 10000 + ExcSQLsrv.YearEndMonthDay)) & ",0," & StoreID & "," & ParentIngredientID & ")", True, True, True, 30UI, False, True)
        End If
        DGV_Teammate.DataSource = DT
        ' Users without the BuyFreeIs right never see the price column or the total.
        If Not PublicValue.CheckUserAccess("BuyFreeIs") Then
            DGV_Teammate.Columns(PriceCol.Name).Visible = False
            Label18.Visible = False
            PriceTxt.Visible = False
        End If
        Calculate()
    End Sub
    ''' <summary>
    ''' Recomputes both summaries from the bound grid. Price sums price × quantity over rows that
    ''' have an ingredient ID and a price, so 1500 × 2 + 300 × 1 shows as 3,300.
    ''' </summary>
    Private Sub Calculate()
        Dim Price As Decimal = 0
        For ttt = 0 To DGV_Teammate.Rows.Count - 1
            ' Message is reset here so that Butt_OK_Click starts from the header name.
            If ttt = 0 Then
                Message = MsgHeckName
            End If
            If DGV_Teammate.Rows(ttt).Cells(IngredientIDCol.Name).Value IsNot DBNull.Value Then
                If DGV_Teammate.Rows(ttt).Cells(PriceCol.Name).Value IsNot DBNull.Value Then
                    Price += DGV_Teammate.Rows(ttt).Cells(PriceCol.Name).Value * DGV_Teammate.Rows(ttt).Cells(Col_Quantity.Name).Value
                End If
            End If
        Next


        'محاسبه موجودی کل و قابلیت تولید با توجس به سه ستون مقدار و موجودی شخصی و شریک ماقکس قابلیت تولید 
        Dim CountProducible As Integer = 1000000
        For cj As Integer = 0 To DGV_Teammate.RowCount - 1
            If DGV_Teammate.Rows(cj).Cells(Col_Inventory.Name).Value IsNot DBNull.Value AndAlso DGV_Teammate.Rows(cj).Cells(Col_Quantity.Name).Value IsNot DBNull.Value AndAlso DGV_Teammate.Rows(cj).Cells(Col_Quantity.Name).Value > 0 Then
                ' The quotient is rounded down to a whole number. So 5 / 2 gives 2 and 7 / 2
                ' gives 3.
                Dim CountRest As Integer = CInt(Math.Floor(CDec(DGV_Teammate.Rows(cj).Cells(Col_Inventory.Name).Value) / CDec(DGV_Teammate.Rows(cj).Cells(Col_Quantity.Name).Value)))
                If CountRest < CountProducible Then
                    CountProducible = CountRest
                End If
                ' Example: inventories 10 and 7 with quantities 2 and 3 give row counts 5 and 2,
                ' so the label shows 2.
                DGV_Teammate.Rows(cj).Cells(Col_ProducibleQuantity.Name).Value = CountRest
            End If
        Next

        ' If no row qualified, the sentinel is still in place and the label is left blank.
        Lb_ProducibleQuantity.Text = If(CountProducible = 1000000, "", CountProducible)

        PriceTxt.Text = Price.ToString("N0")
    End Sub
    ''' <summary>
    ''' Builds Message from the rows and checks for conflicts. It only closes the form with OK when
    ''' every check passes and any prompt is answered Yes.
    ''' </summary>
    Private Sub Butt_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Butt_OK.Click
        Dim DT As DataTable = DGV_Teammate.DataSource
        'ساخت لیست برای بررسی
        Dim NewIDList As New List(Of Integer)
        Dim CheckKarSame As Boolean = False
        For ttt = 0 To DT.Rows.Count - 1
            If ttt = 0 Then
                Message = MsgHeckName
            End If
            ' A missing or null Quantity counts as zero, so that row adds nothing to Message.
            Dim QuantityIsZero As Boolean = If(DT.Rows(ttt)("Quantity") IsNot Nothing AndAlso DT.Rows(ttt)("Quantity") IsNot DBNull.Value, DT.Rows(ttt)("Quantity") = 0, True)
            ' The Teammatable flag is only read when both it and the type ID are present.
            ' Otherwise the row is treated as not teammatable.
            If If(DT.Rows(ttt)("IngredientTypeID") IsNot Nothing AndAlso DT.Rows(ttt)("IngredientTypeID") IsNot DBNull.Value AndAlso DT.Rows(ttt)("Teammatable") IsNot Nothing AndAlso DT.Rows(ttt)("Teammatable") IsNot DBNull.Value, DT.Rows(ttt)("Teammatable"), False) Then
                If Not QuantityIsZero Then
                    ' Two non-zero teammatable rows with the same type ID set the flag for the
                    ' warning shown after the loop.
                    If NewIDList.Exists(Function(c) c = DT.Rows(ttt)("IngredientTypeID")) Then
                        CheckKarSame = True
                    End If
                    NewIDList.Add(DT.Rows(ttt)("IngredientTypeID"))
                End If
            Else
                ' A non-teammatable row with zero quantity stops the whole confirmation with no
                ' Message change kept.
                If QuantityIsZero Then
                    MsgBox("شما تیک هم قیمت را برای فروشنده دارای موجودی نزده اید")
                    Exit Sub
                End If
            End If
            If Not QuantityIsZero Then
                ' Example: a Quantity of 2 with AddNumber −1.5 gives 1000000 × 2 × 1.5 × 1000 =
                ' 3000000000. That is why this is a Long and not an Integer.
                Dim i As Long = 1000000 * DT.Rows(ttt)("Quantity") * Math.Abs(AddNumber) * 1000
                Message &= Math.Sign(AddNumber) * (DT.Rows(ttt)("IngredientID") + i.ToString(DeviceIntFormat))
            End If
            ' The separator is added only after non-zero rows. A zero-quantity last row can still
            ' leave a trailing separator, which is trimmed below.
            If ttt <> DT.Rows.Count - 1 Then
                If Not QuantityIsZero Then
                    Message &= " و "
                End If
            End If
        Next
        ' If Message has no real content, it becomes Nothing. Otherwise its trailing
        ' three-character separator is removed and the footer text is appended.
        If Message.Length > 5 AndAlso Message.Contains(MsgHeckName) Then
            If Message.EndsWith(" و ") Then
                Message = Message.Substring(0, Message.Length - 3)
            End If
            Message &= MsgHeck
        Else
            Message = Nothing
        End If
        If CheckKarSame Then
            Dim DG As DialogResult = MsgBox("فروشندگان دارای موجودی با ID یکسان قابل برداشت دارید. اگر چک سند شخصی بدهید دارای این موجودیهای مختلف رسیست را کسر میکند.(متناسب با هر فروشنده)" & vbCrLf & "آیا ادامه میدهید.", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "هشدار")
            If DG <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
        End If
        ' Users with the BuyFreeIs right must confirm the shown total. Answering No leaves the
        ' form open.
        If PublicValue.CheckUserAccess("BuyFreeIs") Then
            Dim UD As DialogResult = MsgBox("قیمت فروشندگان صفر می باشد." & vbNewLine & PriceTxt.Text & " به جای صفر برای شما در رسید ثبت شود؟", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "هشدار")
            If UD = Windows.Forms.DialogResult.Yes Then
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        Else
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Clicking the select column of a teammatable row opens SelectParent, listing items of that
    ''' row's type, and copies the chosen item's ID, topic, cost and stock into the row.
    ''' </summary>
    Private Sub DGV_Teammate_CellClick(ByVal sender As DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGV_Teammate.CellClick
        If e.RowIndex > -1 Then
            If sender.Columns(e.ColumnIndex).Name = SelectCol.Name Then
                Dim ID As Integer = sender.Rows(e.RowIndex).Cells(IngredientIDCol.Name).Value
                Dim Type As Integer = sender.Rows(e.RowIndex).Cells(IngredientTypeIDCol.Name).Value
                Dim Quantity As Decimal = sender.Rows(e.RowIndex).Cells(Col_Quantity.Name).Value
                If CBool(sender.Rows(e.RowIndex).Cells(TeammatableCol.Name).Value) Then
                    ' Unlike the Load query, this one passes the year as the third argument and
                    ' the row's type ID as the last.
                    Dim dt As DataTable = ExcSQLsrv.Runsql("select IngredientTypeID,Inventory,Topic,cost,Quantity,Teammatable,Store,IngredientID,SelectCol,GlymeID from GetTableUseTypeID(" & StoreID & "," & (If(RecieveDate = 0, CLng(ExcSQLsrv.ServerYear) * 10000 + ExcSQLsrv.YearEndMonthDay, CLng(RecieveDate) * 10000 + ExcSQLsrv.YearEndMonthDay)) & "," & (If(RecieveDate = 0, ExcSQLsrv.ServerYear, RecieveDate)) & "," & StoreID & "," & Type & ")", True, True, True, 30UI, False, True)
                    My.Forms.SelectParent.Close()
                    My.Forms.SelectParent.DGVGoodType.DataSource = dt
                    My.Forms.SelectParent.StartPosition = FormStartPosition.Manual
                    My.Forms.SelectParent.Location = New Point(500, 200)
                    My.Forms.SelectParent.ClearButt.Visible = False
                    My.Forms.SelectParent.Width += 130
                    My.Forms.SelectParent.DGVGoodType.Columns(My.Forms.SelectParent.CostCol.Name).Visible = True
                    My.Forms.SelectParent.DGVGoodType.Columns(My.Forms.SelectParent.StoreCol.Name).Visible = True
                    My.Forms.SelectParent.Text = "انتخاب جنسی که هم کار با این جنس میباشد"
                    If My.Forms.SelectParent.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' The chosen item needs stock of at least Quantity × AddNumber. For
                        ' example, a quantity of 2 with AddNumber 3 needs 6, so a stock of 5 is
                        ' rejected.
                        If My.Forms.SelectParent.Store < (Quantity * AddNumber) Then
                            MsgBox("موجودی کافی از این محصول در شخص مورد نظر شما وجود ندارد.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "هشدار")
                        Else
                            DGV_Teammate.Rows(e.RowIndex).Cells(IngredientIDCol.Name).Value = My.Forms.SelectParent.ParentID
                            DGV_Teammate.Rows(e.RowIndex).Cells(TopicCol.Name).Value = My.Forms.SelectParent.Topic
                            DGV_Teammate.Rows(e.RowIndex).Cells(PriceCol.Name).Value = My.Forms.SelectParent.Cost
                            DGV_Teammate.Rows(e.RowIndex).Cells(Col_Inventory.Name).Value = My.Forms.SelectParent.Store
                            Application.DoEvents()
                        End If
                    End If
                    ' This runs even if the dialog was cancelled or the stock check failed, which
                    ' then only repeats the current totals.
                    Calculate()
                Else
                    MsgBox("برای این شماره جنسی هم کار نگذاشته شده است.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "هشدار")
                    Exit Sub
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Quantity can only be edited on teammatable rows. A non-empty entry that cannot convert to
    ''' Integer cancels the edit.
    ''' </summary>
    Private Sub DGV_Teammate_CellValidating(ByVal sender As DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DGV_Teammate.CellValidating
        If e.RowIndex > -1 Then
            If sender.Columns(e.ColumnIndex).Name = Col_Quantity.Name Then
                If Not If(sender.Rows(e.RowIndex).Cells(IngredientTypeIDCol.Name).Value IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(IngredientTypeIDCol.Name).Value IsNot DBNull.Value AndAlso sender.Rows(e.RowIndex).Cells(TeammatableCol.Name).Value IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(TeammatableCol.Name).Value IsNot DBNull.Value, sender.Rows(e.RowIndex).Cells(TeammatableCol.Name).Value, False) Then
                    Dim chd = sender.CancelEdit
                Else
                    If Not String.IsNullOrEmpty(Convert.ToString(e.FormattedValue)) Then
                        Try
                            Dim gh As Integer = e.FormattedValue
                        Catch ex As Exception
                            sender.CancelEdit()
                            Exit Sub
                        End Try
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Handling this event stops the grid from showing its default error dialog. The bad edit is
    ''' dropped instead.
    ''' </summary>
    Private Sub DGV_Teammate_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DGV_Teammate.DataError
        sender.CancelEdit()
    End Sub
End Class
End Namespace
