' Handles mouse clicks on the table buttons of the order screen, acting on the table whose TableID
' matches the clicked button's Tag. Each click first resets the screen and reloads the saloons and
' tables, so TablesList is refreshed before any decision is made. Depending on the table's
' TableStatus, a right click can delete the table's pre-orders or post-orders after confirmation,
' and another click selects the table into BusinessInfoSrvc.TableID. For status 2, the table's
' post-order for the chosen day is loaded into DGVSelectedGoods. Labels forward their mouse-down
' to BtnTable_Click.
Imports RenreNo.Constants.ToolBox
Imports RenreNo.Constants.OrderForms
Imports System.Data.SqlClient
Imports OnBarcode.Barcode.BarcodeScanner
Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the DataTable that OrginalRowToDGV builds from a loaded post-order; it is then bound
    ''' as the data source of DGVSelectedGoods.
    ''' </summary>
    Dim DGVOrdersdatasource As DataTable

    ''' <summary>
    ''' Sender is typed as the clicked Button and e as MouseEventArgs, because the handler reads the
    ''' button's Tag as the table ID and branches on which mouse button was pressed.
    ''' </summary>
    Private Sub BtnSaloon_Click(ByVal SendTextBox As System.Windows.Forms.Button, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A button without a Tag is ignored entirely, including the reset and reloads below.
        If SendTextBox.Tag Is Nothing = False Then
            ' The reset and reloads run before the lookup so that TablesList is refreshed before
            ' its status is read.
            Reset_Click()
            UpdateSaloons()
            RefreshTablesList(True, True)
            UpdateTables(Last_SaloonID)
            ' FindIndex returns -1 when no loaded table has this ID, and the click then does
            ' nothing further.
            Dim iind As Integer = TablesList.ToList.FindIndex(Function(ByVal x As TableType) x.TableID = SendTextBox.Tag)
            If iind > -1 Then
                ' Status 1: a right click offers to delete the table's rows in Tbl_PreOrders, and
                ' any other button selects the table.
                If TablesList(iind).TableStatus = 1 Then
                    If e.Button = Windows.Forms.MouseButtons.Right Then
                        Dim ans As DialogResult
                        ' On touch devices the prompt uses right-aligned, right-to-left layout;
                        ' both paths show the same text and title.
                        If POS_Class.Settings.TouchDevice Then
                            ans = MsgBox(Info(76), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Info(100))
                        Else
                            ans = MsgBox(Info(76), MsgBoxStyle.Question + MsgBoxStyle.YesNo, Info(100))
                        End If
                        If ans = Windows.Forms.DialogResult.Yes Then
                            ' Rows are matched by the table's TableName, not by the button's Tag,
                            ' and the list is reloaded afterwards so the buttons reflect the
                            ' deletion.
                            DoDatabaseWork("Delete From Tbl_PreOrders Where TableID='" & TablesList(iind).TableName & "'", False, True, True, 30UI, False, True)
                            RefreshTablesList(True, True)
                            UpdateTables(Last_SaloonID)
                        End If
                    Else
                        ' Selecting only records the ID and paints the border red; no order is
                        ' loaded here.
                        StaticVariables.BusinessInfoSrvc.TableID = SendTextBox.Tag
                        SendTextBox.FlatAppearance.BorderColor = Color.Red
                    End If
                ElseIf TablesList(iind).TableStatus = 3 Then
                    If e.Button = Windows.Forms.MouseButtons.Right Then
                        Dim ans As DialogResult
                        If POS_Class.Settings.TouchDevice Then
                            ans = MsgBox(Info(76), MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Info(100))
                        Else
                            ans = MsgBox(Info(76), MsgBoxStyle.Question + MsgBoxStyle.YesNo, Info(100))
                        End If
                        If ans = Windows.Forms.DialogResult.Yes Then
                            DoDatabaseWork("Delete From Tbl_PostOrders Where TableID='" & TablesList(iind).TableName & "'", False, True, True, 30UI, False, True)
                            RefreshTablesList(True, True)
                            UpdateTables(Last_SaloonID)
                        End If
                    Else
                        StaticVariables.BusinessInfoSrvc.TableID = SendTextBox.Tag
                        SendTextBox.FlatAppearance.BorderColor = Color.Red
                    End If
                ElseIf TablesList(iind).TableStatus = 2 Then
                    Dim ReadyOrderIndexer As Integer
                    Try
                        ' With the current-date box checked, the day number comes from
                        ' CustomSaveDayNumber. For example, with DayNumberClose 4 the threshold is
                        ' 400, so a NowDateNumber of 330 falls below it and the previous day
                        ' number is used.
                        If CBNowDate.Checked = True Then
                            If NowDateNumber < POS_Class.Settings.DayNumberClose * 100 Then
                                ReadyOrderIndexer = StaticVariables.GetPreviousDayNumber(CustomSaveDayNumber)
                            Else
                                ReadyOrderIndexer = CustomSaveDayNumber
                            End If
                            ' Reset_Click runs when the year, month and day selections joined
                            ' together differ from CustomSaveDayNumber.
                            If CustomSaveDayNumber <> YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem Then
                                Reset_Click()
                            End If
                        Else
                            ' Otherwise the day number is the three selections joined as text and
                            ' converted to Integer, so 12, 34 and 56 give 123456. A selection that
                            ' fails conversion is swallowed, and ReadyOrderIndexer stays 0.
                            Try
                                Dim Year As Integer = YEARCOMBOS.SelectedItem
                                ReadyOrderIndexer = YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem
                            Catch ex As Exception
                            End Try
                        End If
                        ' For an Integer, 0 compares equal to Nothing, so the lookup is skipped
                        ' when no day number was built; the messages after the Try still run.
                        If ReadyOrderIndexer <> Nothing Then
                            Dim PO_SourceTableName As String
                            ' The string is a table name plus a WHERE clause passed to
                            ' GetDataStructure. It filters by the table's name and the order
                            ' number.
                            PO_SourceTableName = "Tbl_PostOrders WHERE TableID=" & TablesList(iind).TableName & " And OrderNumber=" & ReadyOrderIndexer
                            Dim HasPostOrder As DataTable = GetDataStructure(PO_SourceTableName, True)
                            If HasPostOrder.Rows.Count > 0 Then

                                If e.Button = Windows.Forms.MouseButtons.Right Then

                                    ' A right click never loads the order. A paid order shows
                                    ' Info(293) and reloads the tables, an unpaid one only warns
                                    ' with Info(83), and both return before the closing messages.
                                    If HasPostOrder.Rows(0).Item("Paid") Then
                                        Dim TableName As String = GetTableName(HasPostOrder.Rows(0).Item("SaloonID"), HasPostOrder.Rows(0).Item("TableID"), ReadyOrderIndexer)
                                        MsgBox(Info(293), MsgBoxStyle.MsgBoxRtlReading)
                                        Reset_Click()
                                        RefreshTablesList(True, True)
                                        UpdateTables(Last_SaloonID)
                                    Else
                                        If POS_Class.Settings.TouchDevice Then
                                            Dim ans As MsgBoxResult = MsgBox(Info(83), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading)
                                        End If
                                        If Not POS_Class.Settings.TouchDevice Then
                                            Dim ans As MsgBoxResult = MsgBox(Info(83), MsgBoxStyle.Exclamation)
                                        End If
                                    End If
                                    Return
                                Else
                                    ' DGV1 is a throwaway grid on a new Form that is never shown.
                                    ' It mirrors the columns of the grid the post-order belongs
                                    ' to, so its first row can be passed to OrginalRowToDGV like a
                                    ' row from that grid.
                                    Dim DGV1 As New DataGridView
                                    Dim SourceDatagrid2 As New DataGridView
                                    Dim frm As New Form
                                    frm.Controls.Add(DGV1)
                                    Dim SourceDatagrid As String
                                    ' Invalided takes priority over Paid when choosing the source
                                    ' grid; orders that are neither map to DGVOrders.
                                    If HasPostOrder.Rows(0).Item("Invalided") <> 0 Then
                                        SourceDatagrid = DGVCanceledOrders.Name
                                        SourceDatagrid2 = DGVCanceledOrders
                                    Else
                                        If HasPostOrder.Rows(0).Item("Paid") <> 0 Then
                                            SourceDatagrid = DGVPayBillOrders.Name
                                            SourceDatagrid2 = DGVPayBillOrders
                                        Else
                                            SourceDatagrid = DGVOrders.Name
                                            SourceDatagrid2 = DGVOrders
                                        End If
                                    End If
                                    Dim cc As Integer = 0
                                    ' Names, headers and DataPropertyName are copied so that the
                                    ' bound HasPostOrder columns land under the same names the
                                    ' source grid uses.
                                    For Each Column As DataGridViewColumn In SourceDatagrid2.Columns
                                        DGV1.Columns.Add(Column.Name, Column.HeaderText)
                                        DGV1.Columns(cc).DataPropertyName = Column.DataPropertyName
                                        cc += 1
                                    Next
                                    ' HasPostOrder has at least one row here, so DGV1.Rows.Item(0)
                                    ' exists for the call below.
                                    DGV1.DataSource = HasPostOrder
                                    StatusTxt.Font = New Font(ConstantFontName, 14.25, FontStyle.Bold)
                                    DGVOrdersdatasource = OrginalRowToDGV(SourceDatagrid, DGV1.Rows.Item(0), DGVSelectedGoods, StatusTxt, TotalPriceTxt, DiscountTxt, OrderNumberTxt, Nothing, False)
                                    DGVSelectedGoods.DataSource = DGVOrdersdatasource
                                    BusinessInfoSrvc.Discount_Travel_SaloonInitialize = False
                                    ResetRadif(DGVSelectedGoods)

                                    ' Column visibility is changed only when a payment by
                                    ' Info(148) exists or restaurant mode is off. DGVOrdersIndex
                                    ' records which grid the loaded order came from.
                                    If BusinessInfoSrvc.Payments.ToList.FindIndex(Function(ByVal y As Payment) y.PayedBy = Info(148)) > -1 OrElse StaticVariables.IsRestaurantMode(Info(196)) = False Then
                                        If SourceDatagrid = "DGVOrders" Then
                                            DGVOrdersIndex = ""
                                            DGVSelectedGoods.Columns(ProductNameCol).Visible = True
                                            ' For ordinary orders the discount columns are hidden
                                            ' only in offline mode; for paid or cancelled orders
                                            ' they are always hidden.
                                            DGVSelectedGoods.Columns(GenericDiscountCol).Visible = Not POS_Class.Settings.OfflineMode
                                            DGVSelectedGoods.Columns(GenericDiscountText2Col).Visible = Not POS_Class.Settings.OfflineMode
                                        ElseIf SourceDatagrid = "DGVPayBillOrders" Then
                                            DGVOrdersIndex = "DGVPayBillOrders"
                                            DGVSelectedGoods.Columns(ProductNameCol).Visible = False
                                            DGVSelectedGoods.Columns(GenericDiscountCol).Visible = False
                                            DGVSelectedGoods.Columns(GenericDiscountText2Col).Visible = False
                                        ElseIf SourceDatagrid = "DGVCanceledOrders" Then
                                            DGVOrdersIndex = "DGVCanceledOrders2"
                                            DGVSelectedGoods.Columns(ProductNameCol).Visible = False
                                            DGVSelectedGoods.Columns(GenericDiscountCol).Visible = False
                                            DGVSelectedGoods.Columns(GenericDiscountText2Col).Visible = False
                                        End If
                                    End If
                                    ' A customer barcode that is blank after removing spaces is
                                    ' ignored. Otherwise its text is set, but the box is made
                                    ' visible only when the setting allows it or the device is not
                                    ' in touch mode.
                                    If BusinessInfoSrvc.CustomerBarcode IsNot Nothing AndAlso BusinessInfoSrvc.CustomerBarcode.Replace(" ", "") <> "" Then
                                        If POS_Class.Settings.ShowCustomerBarcodeInpostorder OrElse Not (POS_Class.Settings.DeviceMode = POS_Class.DeviceModes.Touch) Then
                                            CustomerInfoText.Visible = True
                                        End If
                                        CustomerInfoText.Text = BusinessInfoSrvc.CustomerBarcode
                                        CustomerInfoText.BringToFront()
                                    End If

                                End If
                            Else
                                ' No post-order exists for this table and day, so Info(70) is
                                ' shown, right-to-left on touch devices.
                                If POS_Class.Settings.TouchDevice Then
                                    MsgBox(Info(70), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Exclamation, Info(102))
                                End If
                                If Not POS_Class.Settings.TouchDevice Then
                                    Dim ans As MsgBoxResult = MsgBox(Info(70), MsgBoxStyle.Exclamation, Info(102))
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        ' Any failure in the lookup or load is reported with a fixed source tag
                        ' and ends the handler, skipping the closing messages.
                        ex.Source = "Touchview : SelectedtableClick : Error   8321"
                        ShowException(ex, True)
                        Return
                    End Try
                    ' This runs after every status 2 click that did not return, including when no
                    ' order was found, so the customer type message appears in those cases too.
                    SearchNumber.Text = BusinessInfoSrvc.CustomerType
                    MsgBox(Info(174) & " " & BusinessInfoSrvc.CustomerType & Info(175) & " ",
                           MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading, Info(102))
                    DGVSelectedGoods.Focus()
                Else
                    If TablesList(iind).TableStatus = 1 Or TablesList(iind).TableStatus = 3 Then
                        StaticVariables.BusinessInfoSrvc.TableID = SendTextBox.Tag
                        SendTextBox.FlatAppearance.BorderColor = Color.Red
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Sends a mouse-down on a label to BtnTable_Click, with the label's parent control as sender
    ''' and no event arguments.
    ''' </summary>
    Private Sub LB_MouseDown(ByVal sender As System.Windows.Forms.Label, ByVal e As System.EventArgs)
        BtnTable_Click(sender.Parent, Nothing)
    End Sub

End Class
End Namespace
