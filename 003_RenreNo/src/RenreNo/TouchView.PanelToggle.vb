' Collapses and expands the side panel Panel1, and reprints the most recent invoice.
' LeftandRight_Click toggles the panel between a 30-pixel strip and its full width, with separate
' geometry for the classic layout (left edge, 255 wide) and other layouts (right edge, 475 wide).
' PrintLastInvoice adds card-terminal details to RetailModule.LastInvoice, marks it as a copy and
' passes it to one of two print paths. Both methods share the RetailModule options, the focus
' grids and the BillNumberSuffix field.
Imports SergeUtils
Imports BarcodeLib.Barcode.QRCode
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports RenreNo.MainSystem
Imports System.Net.WebClient
Imports OnBarcode.Barcode.BarcodeScanner

Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Appended after the bill id in the compact-mode status text when the classic panel collapses.
    ''' </summary>
    Private BillNumberSuffix As String

    Private Sub LeftandRight_Click(sender As Object, e As EventArgs) Handles Panel1.Click, LeftandRight.Click
        ' Control.MousePosition is in screen coordinates, not relative to the sender.
        Dim mouseX As Integer = Control.MousePosition.X
        ' A call with no event args fakes a click at X = 15. In the classic layout 15 < 50, so a
        ' 255-wide panel passes the mouse test and collapses.
        If e Is Nothing Then mouseX = 15
        ' And binds tighter than Or, so there is one collapse test per layout. For non-classic
        ' layouts the panel must not sit within 51 px of the screen's right edge. For classic it
        ' must be wider than 50. In both cases the click must come from something other than
        ' Panel1, or fall near the toggle button.
        If (Not (MainSystem.Config.Layout = MainSystem.LayoutKind.Classic) And Panel1.Location.X < RetailModule.ScreenWidth - 51) And (CallByName(sender, StringTable.Get(67764), CallType.Get) <> Panel1.Name Or mouseX < LeftandRight.Location.X + Panel1.Location.X + LeftandRight.Width + 20) Or (MainSystem.Config.Layout = MainSystem.LayoutKind.Classic And Panel1.Width > 50) And (CallByName(sender, StringTable.Get(67764), CallType.Get) <> Panel1.Name Or mouseX < 50) Then
            ' The panel is already collapsed, so a repeat click does nothing and children are not
            ' shifted twice.
            If Panel1.Width = 30 Then Return
            Panel1.AutoScroll = False
            Panel1.Width = 30
            If MainSystem.Config.Layout = MainSystem.LayoutKind.Classic Then
                If RetailModule.Options.CompactMode Then
                    LbDiscount.Visible = False
                    LbDiscountUnit.Visible = False
                    DiscountTxt.Visible = False
                    If RetailModule.Options.ShowPrices Then
                        Price1.Visible = True
                        Price2.Visible = True
                    End If
                    StatusTxt.Visible = True
                    StatusTxt.Font = New Font(StringTable.Get(1529), 10.0F, FontStyle.Bold)
                    ' The status line is filled only when the bill id's text lacks the
                    ' string-table marker; otherwise it is cleared.
                    If Not RetailModule.CurrentBill.Id.ToString().Contains(StringTable.Get(89655)) Then
                        StatusTxt.Text = Lang.Texts(6) & StringTable.Get(198637) & RetailModule.CurrentBill.Id & BillNumberSuffix & Lang.Texts(7) & StringTable.Get(198637) & (RetailModule.CurrentBill.Total / MainSystem.CurrencyDivider).ToString(StringTable.Get(3733))
                    Else
                        StatusTxt.Text = ""
                    End If
                End If
                ' Moving each child 225 px left matches the 225 px right shift on expand (255 -
                ' 225 = 30), so repeated toggles leave the children where they started.
                For Each ctrl As Control In Panel1.Controls
                    ctrl.Location = New Point(ctrl.Location.X - 225, ctrl.Location.Y)
                Next
                Panel1.Location = New Point(0, Panel1.Location.Y)
                LeftandRight.Text = StringTable.Get(29759)
                DGVSelectedGoods.Focus()
            Else
                ' Keeps the strip flush with the form's right edge, leaving 15 px for the vertical
                ' scrollbar when it is visible.
                If Me.VerticalScroll.Visible Then
                    Panel1.Location = New Point(Me.Width - Panel1.Width - 15, Panel1.Location.Y)
                Else
                    Panel1.Location = New Point(Me.Width - Panel1.Width - 0, Panel1.Location.Y)
                End If
                LeftandRight.Text = StringTable.Get(29735)
            End If
        ElseIf Not (MainSystem.Config.Layout = MainSystem.LayoutKind.Classic) And Panel1.Location.X >= RetailModule.ScreenWidth - 51 Or MainSystem.Config.Layout = MainSystem.LayoutKind.Classic And Panel1.Width < 50 Then
            ' Only the 30-pixel collapsed state is expanded, which keeps the child offsets paired
            ' with the collapse branch.
            If Not (Panel1.Width = 30) Then Return
            If MainSystem.Config.Layout = MainSystem.LayoutKind.Classic Then
                Panel1.Location = New Point(0, Panel1.Location.Y)
                Panel1.Width = 255
                Panel1.AutoScroll = True
                For Each ctrl As Control In Panel1.Controls
                    ctrl.Location = New Point(ctrl.Location.X + 225, ctrl.Location.Y)
                Next
                LeftandRight.Text = StringTable.Get(29735)
                If RetailModule.Options.CompactMode Then
                    LbDiscount.Visible = True
                    LbDiscountUnit.Visible = True
                    DiscountTxt.Visible = True
                    StatusTxt.Visible = False
                    If RetailModule.Options.ShowPrices Then
                        Price1.Visible = False
                        Price2.Visible = False
                    End If
                End If
                ' Focus moves to the order grid while the panel is open; collapsing returns it to
                ' the selected-goods grid.
                DGVPayBillOrders.Focus()
            Else
                ' The panel is placed before its width is set, using the target width so its right
                ' edge lands at the form edge (16 px in from it when the scrollbar shows).
                Dim panelWidth As Integer = 475
                If Me.VerticalScroll.Visible Then
                    Panel1.Location = New Point(Me.Width - panelWidth - 16, Panel1.Location.Y)
                Else
                    Panel1.Location = New Point(Me.Width - panelWidth - 0, Panel1.Location.Y)
                End If
                Panel1.Width = panelWidth
                Panel1.AutoScroll = True
                LeftandRight.Text = StringTable.Get(29759)
            End If
        End If
    End Sub

    Private Sub PrintLastInvoice(sender As Button, e As EventArgs)
        ' Reprinting needs both the AllowReprint option and the permission looked up from the
        ' string table.
        If RetailModule.Options.AllowReprint Then
            If RetailModule.HasPermission(StringTable.Get(894857)) Then
                ' An id of 0 means no invoice is available to reprint, so only a warning is shown.
                If RetailModule.LastInvoice.Id = 0L Then
                    If MainSystem.Config.IsRightToLeft Then
                        MsgBox(Lang.Texts(85), MsgBoxStyle.Exclamation Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, Lang.Texts(102))
                    End If
                    If Not MainSystem.Config.IsRightToLeft Then
                        MsgBox(Lang.Texts(85), MsgBoxStyle.Exclamation, Lang.Texts(102))
                    End If
                Else
                    Dim payments As List(Of Payment) = RetailModule.LastInvoice.Payments.ToList()
                    ' Only the first payment accepted by IsCardPayment contributes terminal
                    ' details.
                    Dim index As Integer = payments.FindIndex(AddressOf IsCardPayment)
                    If index > -1 Then
                        Dim terminalLine As String = ""
                        ' The lookup key is the part of the card payment's RRN before the first
                        ' "-", converted to Int64. For example, "123-45" queries with 123.
                        ' Convert.ToInt64 throws if that part is not numeric.
                        Dim table As DataTable = CType(MainSystem.GetData(StringTable.Get(894878) & Convert.ToInt64(RetailModule.LastInvoice.Payments(index).RRN.Split(New Char() {"-"c})(0)) & StringTable.Get(3647), True, True, True, 30UI, False, True), DataTable)
                        ' The terminal line is added only when the query returns at least one row;
                        ' otherwise it stays empty.
                        If table IsNot Nothing AndAlso table.Rows.Count > 0 Then terminalLine = Lang.Texts(153) & StringTable.Get(198637) & table.Rows(0)(StringTable.Get(4394)) & ControlChars.Cr & ControlChars.Lf
                        If table IsNot Nothing AndAlso table.Rows.Count > 0 Then
                            If MainSystem.Config.PrintMode = MainSystem.PrintModes.Thermal Then
                                ' PaymentNote combines a column from the first row, the optional
                                ' terminal line and the full RRN, each labelled with a Lang text.
                                RetailModule.LastInvoice.PaymentNote = Lang.Texts(147) & StringTable.Get(198637) & table.Rows(0)(StringTable.Get(15464)) & ControlChars.Cr & ControlChars.Lf & terminalLine & Lang.Texts(155) & StringTable.Get(198637) & RetailModule.LastInvoice.Payments(index).RRN & ControlChars.Cr & ControlChars.Lf & Lang.Texts(156)
                            Else
                                RetailModule.LastInvoice.PaymentNote = Lang.Texts(147) & StringTable.Get(198637) & table.Rows(0)(StringTable.Get(15464)) & ControlChars.Cr & ControlChars.Lf & terminalLine & Lang.Texts(155) & StringTable.Get(198637) & RetailModule.LastInvoice.Payments(index).RRN & ControlChars.Cr & ControlChars.Lf & Lang.Texts(156)
                            End If
                        End If
                    End If
                    ' The invoice is reprinted as a copy for the customer with payment details.
                    ' Kitchen and label output are off, the drawer stays closed and the printer
                    ' name is cleared.
                    RetailModule.LastInvoice.IsCopy = True
                    RetailModule.LastInvoice.PrintCustomerCopy = True
                    RetailModule.LastInvoice.PrintKitchen = False
                    RetailModule.LastInvoice.PrintLabel = False
                    RetailModule.LastInvoice.PrintPayment = True
                    RetailModule.LastInvoice.ReceiptRequested = True
                    RetailModule.LastInvoice.OpenDrawer = False
                    RetailModule.LastInvoice.PrinterName = ""
                    ' The designer path prints the invoice object itself and then runs AfterPrint.
                    ' The other path passes every invoice field to PrintBill one by one.
                    If RetailModule.UseReceiptDesigner Then
                        RetailModule.PrintInvoice(RetailModule.LastInvoice)
                        AfterPrint(RetailModule.LastInvoice.ReceiptRequested, RetailModule.LastInvoice.PrintCustomerCopy)
                    Else
                        RetailModule.PrintBill(RetailModule.LastInvoice.Items, CInt(RetailModule.LastInvoice.Id), RetailModule.LastInvoice.Payments, RetailModule.LastInvoice.Customer, RetailModule.LastInvoice.Discount, RetailModule.LastInvoice.Tax, RetailModule.LastInvoice.IsCopy, RetailModule.LastInvoice.Notes, RetailModule.LastInvoice.PaymentNote, RetailModule.LastInvoice.TableName, RetailModule.LastInvoice.WaiterName, RetailModule.LastInvoice.CompactMode, RetailModule.LastInvoice.ServiceCharge, RetailModule.LastInvoice.PrintCustomerCopy, RetailModule.LastInvoice.DeliveryAddress, RetailModule.LastInvoice.Remarks, RetailModule.LastInvoice.PrintKitchen, RetailModule.LastInvoice.PrintLabel, RetailModule.LastInvoice.PrinterName, CInt(RetailModule.LastInvoice.Copies), RetailModule.LastInvoice.Cashier, RetailModule.LastInvoice.Terminal, True, True, False, RetailModule.LastInvoice.OrderType, RetailModule.LastInvoice.DeliveryCharge, False, RetailModule.LastInvoice.ReferenceNo, RetailModule.LastInvoice.PaidAmount, RetailModule.LastInvoice.ChangeAmount)
                    End If
                End If
            End If
            ' Runs whenever reprinting is allowed, including after a permission refusal or the
            ' no-invoice warning.
            DGVSelectedGoods.Focus()
        End If
    End Sub
End Class
End Namespace
