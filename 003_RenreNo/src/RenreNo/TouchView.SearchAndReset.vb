' Looks up a single order by number and date and loads its goods into the selected-goods grid, and
' returns the form to an empty new order. ShowSearch takes the query result and picks the
' canceled, paid or open order grid by the flags on its first row. It copies that grid's column
' layout onto a temporary bound grid and passes that grid's first row to DGVRow, which fills
' ListTable and the order text boxes. The Reset button queues Reset_Click. That method clears
' ListTable and the text boxes, replaces CurrentOrder, and reloads the order grid for the chosen
' date.
Imports CalraRel.DataSource

Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Goods table bound to DGVSelectedGoods. ShowSearch replaces it only when DGVRow returns a
    ''' table, and Reset_Click empties its rows in place before rebinding.
    ''' </summary>
    Dim ListTable As DataTable
    Private GoodType As PressStatuse
    ''' <summary>
    ''' Placed between the last order id and its total in the status text built by Reset_Click.
    ''' </summary>
    Private StatusSeparator As String

    Private Sub ShowSearch(number As Integer, orderDate As Integer)
        Try
            ' The query text is built from the order number three times, the order date and the
            ' fiscal year, then run through GetRow.
            Dim sqlText As String = "" & number & "" & number & "" & number & "" & orderDate & "" & SystemSetting.FiscalYear
            Dim showTable As DataTable = GetRow(sqlText, True)
            If showTable.Rows.Count > 0 Then
                Dim showDGV As New DataGridView
                Dim useDGV As DataGridView
                Dim foundIndex As String

                ' Hosting showDGV on a form gives it a binding context, so setting DataSource
                ' creates rows that DGVRow can read. The form is disposed right after DGVRow
                ' returns.
                Dim ShowForm As New Form
                ShowForm.Controls.Add(showDGV)

                ' Canceled is checked first, so a row with both IsCanceled = 1 and Checkout = 1
                ' goes to DGVCanceledOrders.
                If showTable.Rows(0)("IsCanceled") <> 0 Then
                    foundIndex = DGVCanceledOrders.Name
                    useDGV = DGVCanceledOrders
                ElseIf showTable.Rows(0)("Checkout") <> 0 Then
                    foundIndex = DGVPayBillOrders.Name
                    useDGV = DGVPayBillOrders
                Else
                    foundIndex = DGVOrders.Name
                    useDGV = DGVOrders
                End If

                Dim i As Integer = 0
                ' Each column is copied with its DataPropertyName, so the temporary grid binds the
                ' same fields under the same names as the grid it stands in for. i is the index of
                ' the column just added.
                For Each column As DataGridViewColumn In useDGV.Columns
                    showDGV.Columns.Add(column.Name, column.HeaderText)
                    showDGV.Columns(i).DataPropertyName = column.DataPropertyName
                    i += 1
                Next

                showDGV.DataSource = showTable

                StatusTxt.Font = New Font("Tahoma", 14.25, FontStyle.Bold)
                ' If DGVRow returns Nothing, the previous ListTable stays bound.
                Dim resultTable As DataTable = CType(DGVRow(foundIndex, showDGV.Rows(0), DGVSelectedGoods, StatusTxt, TotalPriceTxt, DiscountTxt, OrderNumberTxt, Nothing, False), DataTable)
                ListTable = If(resultTable Is Nothing, ListTable, resultTable)
                ShowForm.Dispose()

                DGVSelectedGoods.DataSource = ListTable

                CurrentOrder.CheckSelfDGV = False

                ResetRadif(DGVSelectedGoods)

                ' Column visibility changes only when the order's payments include Last_SaloonID
                ' or MODE002 is off. The literal names match only if the grids' Name values are
                ' these strings.
                If CurrentOrder.Payments.ToList.FindIndex(Function(w) w.Id = Last_SaloonID) > -1 OrElse Not PageModSet("MODE002") Then
                    If foundIndex = "DGVOrders" Then
                        DGVOrdersIndex = ""
                        DGVSelectedGoods.Columns("DiscountPrice").Visible = True
                        DGVSelectedGoods.Columns("Delete").Visible = Not SystemSetting.HideDelete
                        DGVSelectedGoods.Columns("ApplyLastPrice").Visible = Not SystemSetting.HideDelete
                    ElseIf foundIndex = "DGVCanceledOrders" Then
                        DGVOrdersIndex = "DGVCanceledOrders"
                        DGVSelectedGoods.Columns("DiscountPrice").Visible = False
                        DGVSelectedGoods.Columns("Delete").Visible = False
                        DGVSelectedGoods.Columns("ApplyLastPrice").Visible = False
                    ElseIf foundIndex = "DGVPayBillOrders" Then
                        DGVOrdersIndex = "DGVPayBillOrders"
                        DGVSelectedGoods.Columns("DiscountPrice").Visible = False
                        DGVSelectedGoods.Columns("Delete").Visible = False
                        DGVSelectedGoods.Columns("ApplyLastPrice").Visible = False
                    End If
                End If

                ' The name counts as present only if something remains after removing every "ک".
                ' For example, "کک" leaves "" and the box stays as it was.
                If CurrentOrder.CustomerName IsNot Nothing AndAlso CurrentOrder.CustomerName.Replace("ک", "") <> "" Then
                    If SystemSetting.IsCinema OrElse Not SystemSetting.DBDeployment = DBDeploys.CustomServer Then
                        CustomerInfoText.Visible = True
                    End If

                    CustomerInfoText.Text = CurrentOrder.CustomerName
                    CustomerInfoText.BringToFront()
                End If
            Else
                ' Sound setting on gives a critical right-to-left box, and off gives an
                ' exclamation box. Both use the same texts.
                If SystemSetting.SoundIsEnable Then MsgBox(Lang(70), vbCritical Or vbMsgBoxRight Or vbMsgBoxRtlReading, Lang(102))
                If Not SystemSetting.SoundIsEnable Then MsgBox(Lang(70), vbExclamation, Lang(102))
            End If
            ' Cleared whether or not the order was found.
            SearchNumber.Text = ""
        Catch ex As Exception
            ex.Source = "TouchView - 466"
            ErrorHandling(ex, True)
        End Try
    End Sub

    Public Sub _Reset_Click() Handles Reset.Click
        ' BeginInvoke posts the reset to the UI thread, so it runs after the click handler has
        ' returned.
        BeginInvoke(New SubDelegate(AddressOf Reset_Click))
    End Sub

    Public Sub Reset_Click()
        Dim OF_Index As Integer
        Try
            If PosTerminal.IsCashier Then
                Price1.Text = ""
                Price2.Text = ""
            End If

            CurrentOrder.SelectingGoods = New List(Of SelectedGood)
            OrderNumberTxt.Text = Lang(157)
            OrderNumberTxt.TextAlign = HorizontalAlignment.Center
            StatusTxt.Font = New Font("Tahoma", 10, FontStyle.Bold)
            ' The total is divided by PriceUnit and grouped in thousands. For example, 150000 / 10
            ' gives "15,000", while a zero total gives an empty string under this format.
            If Not LastOrder.OrderID.ToString.Contains("Bespok") Then StatusTxt.Text = Lang(6) & "  " & LastOrder.OrderID & StatusSeparator & Lang(7) & "  " & (LastOrder.TotalPrice / PriceUnit).ToString("###,###,###,###,###,###,###") Else StatusTxt.Text = ""
            OrderTimeTxt.Text = ""
            TotalPriceTxt.Text = 0
            DiscountTxt.Text = 0
            SearchNumber.Text = ""
            CurrentOrder.OrderID = 0
            DGVOrdersIndex = ""

            ListTable.Rows.Clear()
            DGVSelectedGoods.DataSource = ListTable
            CurrentOrder.CheckSelfDGV = False

            DGVSelectedGoods.Columns("DiscountPrice").Visible = True
            DGVSelectedGoods.Columns("Delete").Visible = Not SystemSetting.HideDelete
            DGVSelectedGoods.Columns("ApplyLastPrice").Visible = Not SystemSetting.HideDelete
        Catch ex As Exception
            ex.Source = "TouchView - 517"
            ErrorHandling(ex, True)
        End Try

        ' A separate Try, so a failure while clearing the screen still lets a fresh OrderState be
        ' created.
        Try
            If cEnviroment Is Nothing Then cEnviroment = New EnviromentInfo

            CurrentOrder = New OrderState
            CurrentOrder.OrderType = 2
            BespokenTxt.Text = ""
            BespokenTxt.Visible = False
            ElseBespokenTxt.Text = ""
            ElseBespokenTxt.Visible = False
            ElseBespokenLab.Visible = False
            CustomerInfoText.Text = ""
            CustomerInfoText.Visible = False

        Catch ex As Exception
            ex.Source = "TouchView - 533"
            ErrorHandling(ex, True)
        End Try


        GoodType = PressStatuse.GoodID

        ' The grid takes focus only while Panel1 is 50 pixels wide or narrower.
        If Not Panel1.Width > 50 Then DGVSelectedGoods.Focus()

        If CBNowDate.Checked Then
            ' Before OrderFrom * 100 on PCTime the date index comes from CalcOrderNum. For
            ' example, OrderFrom 6 gives a threshold of 600.
            OF_Index = If(PCTime < (SystemSetting.OrderFrom * 100), CalcOrderNum(PCDate), PCDate)
        Else
            Try
                ' If nothing is selected or the text is not numeric, the conversion throws and
                ' OF_Index stays 0. Otherwise year 1400, month 01 and day 09 join as 14000109.
                Dim yearValue As Integer = CInt(YEARCOMBOS.SelectedItem)
                OF_Index = CInt(YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem)
            Catch ex As Exception
            End Try
        End If

        ReloadDGVOrders(True, True, Selected_Order_Type, OF_Index)
        ' Replaces the EnviromentInfo that may have been created above.
        cEnviroment = New EnviromentInfo

        ' Only cashier mode refreshes saloons and tables, and the tables are filtered by
        ' Last_SaloonID.
        If SystemSetting.CashierMode Then
            RefreshSaloons(True, True)
            UpdateSaloons()
            RefreshTables(True, True)
            UpdateTables(Last_SaloonID)
        End If
    End Sub

End Class
End Namespace
