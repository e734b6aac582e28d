' Two UI actions for the order form. One reads an order row by its Guid and, when the value in
' column 37 passes an 11-character, "05"-prefixed check, fills a message template and hands it to
' Boards.SendToBoard on a new thread. The other cancels the current order after validation,
' confirmation and a date choice, then may print a cancel slip, shows a notice and resets the
' form. Both pick right-to-left message box styles from Sys_Info.IsArabic and read shared state on
' Order and Sys_Info rather than taking parameters.
Imports System.Threading
Imports Microsoft
Imports System.ServiceModel
Imports System.Net.Sockets


Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each send replaces this reference with a new thread; an earlier thread is neither joined nor
    ''' checked.
    ''' </summary>
    Private Thread_Board1 As Thread

#Region " ChangeLang"

    ''' <summary>
    ''' Despite its name, this only builds and sends a message for one order; CustomerID is used
    ''' purely as text in that message.
    ''' </summary>
    Private Sub ChangeLang(ByVal CustomerID As Integer, ByVal Order_ID As Guid)
        Try
            Dim DriverID As String = ""
            Dim DriverName As String = ""
            Dim CarNumber As String = ""

            ' SELECT * means every field below is read by ordinal position, so changing the column
            ' order of Orders changes which values are used.
            Dim SQLStr As String = "SELECT *  " &
                                   "FROM [Orders] " &
                                   "Where Order_ID='" & Order_ID.ToString & "';"

            Dim OrderTableData As DataTable = SqlQuery(SQLStr, True, True, True, 30UI, False, True)



            ' A missing table or no matching row shows LangString(70) and returns before any
            ' thread starts.
            If OrderTableData Is Nothing OrElse OrderTableData.Rows.Count = 0 Then
                If Sys_Info.IsArabic Then MsgBox(LangString(70), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, LangString(102))
                If Not Sys_Info.IsArabic Then MsgBox(LangString(70), MsgBoxStyle.Exclamation, LangString(102))
                Exit Sub
            End If


            ' AndAlso short-circuits, so length and prefix are tested only on non-null values;
            ' "05123456789" passes, while a 10-character value or one starting "06" falls to the
            ' Else branch.
            If (OrderTableData.Rows(0)(37) IsNot DBNull.Value AndAlso OrderTableData.Rows(0)(37).ToString.Length = 11 AndAlso OrderTableData.Rows(0)(37).ToString.Substring(0, 2) = "05") Then
                If OrderTableData.Rows(0)(8) IsNot DBNull.Value Then
                    DriverName = OrderTableData.Rows(0)(8)
                End If
                ' Column 22 wins; column 30 is used only when 22 is null, and DriverID stays ""
                ' when both are null.
                If OrderTableData.Rows(0)(22) IsNot DBNull.Value Then
                    DriverID = OrderTableData.Rows(0)(22)
                ElseIf OrderTableData.Rows(0)(30) IsNot DBNull.Value Then
                    DriverID = OrderTableData.Rows(0)(30)
                End If
                If OrderTableData.Rows(0)(42) IsNot DBNull.Value Then
                    CarNumber = OrderTableData.Rows(0)(42)
                End If

                Dim Message As String
                ' An empty template gives fixed text, e.g. CustomerID 42 yields "Your number is
                ' 42.".
                If Sys_Info.MySetting.SMS_Message = "" Then
                    Message = "Your number is " & CType(CustomerID, String) & "."
                Else
                    ' Replacements run left to right and are case-sensitive; #Order_Number#
                    ' receives CarNumber and #Name# receives DriverID. A null column 36 makes CStr
                    ' throw, which the Catch below logs.
                    Message = Sys_Info.MySetting.SMS_Message.Replace("#Order_Number#", CarNumber).Replace("#Customer_Number#", CType(CustomerID, String)).Replace("#Driver_Name#", DriverName).Replace("#Mobile#", CStr(OrderTableData.Rows(0)(36))).Replace("#Name#", DriverID).Replace("#Min#", If(Sys_Info.MyName Is Nothing, "", Sys_Info.MyName))
                End If

                Thread_Board1 = New Thread(AddressOf Boards.SendToBoard)
                ' The thread argument is the column 37 value, ";" and the message, e.g.
                ' "05123456789;Your number is 42."; exceptions inside that thread are outside this
                ' Try.
                Thread_Board1.Start(OrderTableData.Rows(0)(37) & ";" & Message)


            Else
                If Sys_Info.IsArabic Then MsgBox(LangString(71), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, LangString(102))
                If Not Sys_Info.IsArabic Then MsgBox(LangString(71), MsgBoxStyle.Exclamation, LangString(102))
            End If

        Catch ex As Exception
            ' Source is overwritten before logging so the entry is tagged with this action.
            ex.Source = "Change Lang Error"
            Log(ex, True)
        End Try

    End Sub

#End Region



    Private Sub CancelButt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButt.Click
        ' An empty goods grid or an order ID of 0 means there is nothing to cancel.
        If DGVSelectedGoods.Rows.Count = 0 Or Order.Cur_Order.cOrder_ID = 0 Then
            If Sys_Info.IsArabic Then MsgBox(LangString(72), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, LangString(102))
            If Not Sys_Info.IsArabic Then MsgBox(LangString(72), MsgBoxStyle.Exclamation, LangString(102))
            Exit Sub
        End If
        If DGVOrdersIndex = "Waiting" Then
            If Sys_Info.IsArabic Then MsgBox(LangString(73), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, LangString(102))
            If Not Sys_Info.IsArabic Then MsgBox(LangString(73), MsgBoxStyle.Exclamation, LangString(102))
            Exit Sub
        End If
        ' Without the CancelPaidOrder permission a paid order always stops here; when cPayWay is
        ' "" it stops with no message.
        If DGVOrdersIndex = "Paid" Then
            If Not Order.IsAllowed("CancelPaidOrder") Then
                If Order.Cur_Payment.cPayWay = "Account" Then
                    If Sys_Info.IsArabic Then MsgBox(LangString(47), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, LangString(102))
                    If Not Sys_Info.IsArabic Then MsgBox(LangString(47), MsgBoxStyle.Exclamation, LangString(102))
                ElseIf Order.Cur_Payment.cPayWay <> "" Then
                    If Sys_Info.IsArabic Then MsgBox(LangString(94), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, LangString(102))
                    If Not Sys_Info.IsArabic Then MsgBox(LangString(94), MsgBoxStyle.Exclamation, LangString(102))
                End If
                Exit Sub
            End If
        End If
        Dim Res As MsgBoxResult
        If Sys_Info.IsArabic Then Res = MsgBox(LangString(82), MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, LangString(99))
        If Not Sys_Info.IsArabic Then Res = MsgBox(LangString(82), MsgBoxStyle.YesNo + MsgBoxStyle.Question, LangString(99))
        ' Answering anything but Yes leaves the order untouched.
        If Res <> MsgBoxResult.Yes Then Exit Sub
        Dim NewDate As Integer
        ' With "now" checked, a time before RestHour*100 is moved through CloseDay, e.g. RestHour
        ' 4 and CurTime 230 gives 230 < 400.
        If (CBNowDate.Checked) Then
            NewDate = cMiladiDate
            If CurTime < (Sys_Info.RestHour * 100) And NewDate = cMiladiDate Then
                NewDate = CloseDay(NewDate)
            End If
        Else
            ' The combo items are joined as text before parsing, so the number has yyyyMMdd form
            ' only when each item carries its own leading zeros.
            NewDate = CInt(YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem)
        End If

        Dim tmpTable As DataTable = ReadOrder(Order.Cur_Order.cOrder_Guid)


        ' Called before and outside the Try, so an exception here leaves the handler without
        ' printing, resetting or logging.
        OrderPayValue(True, False, Selected_Order_Type, NewDate)


        Try
            ' Printing happens only when No_Print is True.
            If Order.Print_Ord_Info.No_Print Then

                Dim MyCancelPrint As New CancelPrint
                If Sys_Info.MyName IsNot Nothing Then
                    MyCancelPrint.MyName = Sys_Info.MyName
                End If
                MyCancelPrint.PrintNumber = CStr(Order.Cur_Order.cOrder_ID)
                MyCancelPrint.PrintDate = CurDate.YearStr & " - " & CurDate.MonthStr & " - " & CurDate.DayStr
                ' Minutes are padded to two digits, so CurTime 905 prints as "9:05".
                MyCancelPrint.PrintTime = CStr(Math.Floor(CurTime / 100)) & ":" & CInt(CurTime Mod 100).ToString("00")

                MyCancelPrint.TotalPrice = CStr(PrintBasketTotal(Order.Cur_Order.Goods.ToArray, Sys_Info.PType, 0, 0, 0, 0, 0, 0, 0))

                MyCancelPrint.FastPrint = FastPrint
                ' Right and top margins are packed into one integer, e.g. Right 0.5 and Top 20
                ' give 500 + 20 = 520.
                MyCancelPrint.PrinterMargin = CInt(PrinterMargin.Right * 1000) + CInt(PrinterMargin.Top)
                MyCancelPrint.PrinterName = PrinterName
                MyCancelPrint.Print_DataGridView()
                ' The printed number falls back to the order ID when cOrder_Number is 0, and
                ' IsCanceled marks the slip as a cancellation.
                Order.Print_Ord2(New Order.OrdInfo With {.Ord_ID = Order.Cur_Order.cOrder_ID, .Ord_Number = If(Order.Cur_Order.cOrder_Number = 0, Order.Cur_Order.cOrder_ID, Order.Cur_Order.cOrder_Number), .Ord_Date = Order.Cur_Order.cOrder_Date, .Ord_Goods = Order.Cur_Order.Goods.ToArray, .Ord_Count = Order.Cur_Order.GoodsCount, .IsCanceled = True})

            End If

            If Sys_Info.IsArabic Then MsgBox(LangString(172) & ", " & CStr(Order.Cur_Order.cOrder_ID) & LangString(173) & " - ", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, LangString(161))
            If Not Sys_Info.IsArabic Then MsgBox(LangString(172) & ", " & CStr(Order.Cur_Order.cOrder_ID) & LangString(173) & " - ", MsgBoxStyle.OkOnly, LangString(161))

            ' Reset runs only after the notice is closed and only if nothing above threw.
            Reset_Click()

        Catch ex As Exception
            ex.Source = "CancelButt Error"
            Log(ex, True)
        End Try
        ' Focus returns to the grid even after a logged exception, though not after the early
        ' exits.
        DGVSelectedGoods.Focus()

    End Sub


    Private Sub SearchNumber_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchNumber.GotFocus

    End Sub

    Private Sub SearchNumber_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchNumber.LostFocus

    End Sub
End Class
End Namespace
