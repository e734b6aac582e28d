' Prints the receipt for one grid row's Tacc record. It loads that record, splits its stored date
' into Persian-calendar parts and unpacks its packed payment list. It then builds the customer
' text from either external invoice data or the matching order history. When PrintNotExit is set,
' it prints the ticket, may start a background thread for the customer copy, and closes the Tacc
' before or after printing according to CloseTaccAfterPrint. Any exception is logged and not
' passed to the caller.
Imports System.Globalization
Imports System.Threading
Imports RenreNo

Namespace A
Partial Module StartUp
    ''' <summary>
    ''' columnSuffix picks which TaccID column of the row to read, cashAmount is used only by the
    ''' restaurant order-history query, and printCustomer decides whether a customer copy may be
    ''' started.
    ''' </summary>
    Private Sub PrintRowTicket(ByVal row As DataGridViewRow, ByVal printCustomer As Boolean, ByVal printTicketType As Integer, ByVal cashAmount As Integer, ByVal columnSuffix As String)
        Try
            Dim customerText As String = ""
            Dim customerName As String = ""
            Dim orderPayAmount As Long
            Dim payments As New List(Of Payment)()
            ' Parsing and re-formatting the cell value normalises the GUID text, and a value that
            ' is not a GUID throws here and goes to the Catch block.
            Dim sql As String = "select * from Tacc where taccid = '" & Guid.Parse(row.Cells("TaccID" & columnSuffix).Value.ToString()).ToString() & "'"
            Dim dt As DataTable = ExecuteDataTable(sql, True)
            ' When no record matches, a detached empty row takes its place, so later reads see
            ' DBNull instead of failing on a missing row index.
            Dim taccRow As DataRow = If(dt.Rows.Count <> 0, dt.Rows(0), dt.NewRow)

            Dim tDate As String = taccRow("TDate")
            Dim sOut As TCalendar
            ' TDate is read positionally: characters 0–3 are the year, 4–5 the month and 6–7 the
            ' day.
            sOut.Year = tDate.Substring(0, 4)
            sOut.Month = tDate.ToString().Substring(4, 2)
            sOut.Day = tDate.ToString().Substring(6, 2)
            sOut.DayName = ""
            ' CalendarMonths is zero-based, so month 1 reads element 0.
            sOut.MonthName = CalendarMonths(sOut.Month - 1)
            ' The serial is the eight-character date followed by the counter padded to three
            ' digits, so a counter of 7 adds "007" and gives eleven characters.
            sOut.Serial = tDate & CInt(taccRow("TaccTwCoun")).ToString("000")
            Dim pc As New PersianCalendar()

            Dim dt2 As DateTime = New DateTime(sOut.Year, sOut.Month, sOut.Day, pc)
            ' DayOfWeek numbers Sunday as 0, so adding 1 modulo 7 makes Saturday (6) index 0 and
            ' Sunday index 1, which means CalendarDays is read starting from Saturday.
            sOut.DayName = CalendarDays((pc.GetDayOfWeek(dt2) + 1) Mod 7)


            ' In this branch one default payment of type 1 is added, so index is -1 and p is 0.
            If (taccRow("TaccPayBillTypeIDs") Is Nothing OrElse taccRow("TaccPayBillTypeIDs") Is DBNull.Value) Then
                Dim pbt As New Payment()
                pbt.PayBillTypeID = 1
                payments.Add(pbt)
            Else
                ' Entries are separated by commas and fields by colons in the order
                ' type:amount:RRN:account. For example, "1:50000:X:2" gives type 1, amount 50000,
                ' RRN "X" and account 2, and an entry with fewer than four fields throws.
                Dim payParts() As String = taccRow("TaccPayBillTypeIDs").ToString().Split(",")

                For i As Integer = 0 To payParts.Length - 1
                    Dim pbt As New Payment()
                    pbt.PayBillTypeID = CInt(payParts(i).Split(":")(0))
                    pbt.Amount = CLng(payParts(i).Split(":")(1))
                    pbt.RRN = payParts(i).Split(":")(2)
                    pbt.AccountID = CInt(payParts(i).Split(":")(3))
                    ' Due date, description and pay type are optional trailing fields, and each is
                    ' set only when present and non-empty.
                    If (payParts(i).Split(":").Length > 4 AndAlso payParts(i).Split(":")(4) <> "") Then
                        pbt.DueDate = CInt(payParts(i).Split(":")(4))
                    End If
                    If (payParts(i).Split(":").Length > 5 AndAlso payParts(i).Split(":")(5) <> "") Then
                        pbt.Description = payParts(i).Split(":")(5)
                    End If
                    If (payParts(i).Split(":").Length > 6 AndAlso payParts(i).Split(":")(6) <> "") Then
                        pbt.PayTypeID = CShort(payParts(i).Split(":")(6))
                    End If
                    payments.Add(pbt)
                Next

            End If
            ' Finds the first payment whose type belongs to this order-related set, or -1 if none
            ' does. That index later selects the order-history text and affects whether the ticket
            ' is printed.
            Dim index As Integer = payments.FindIndex(Function(ab) ab.PayBillTypeID = 18 OrElse ab.PayBillTypeID = 19 OrElse ab.PayBillTypeID = 10 OrElse ab.PayBillTypeID = 15 OrElse ab.PayBillTypeID = 30 OrElse ab.PayBillTypeID = 17 OrElse ab.PayBillTypeID = 21 OrElse ab.PayBillTypeID = 20 OrElse ab.PayBillTypeID = 39 OrElse ab.PayBillTypeID = 3 OrElse ab.PayBillTypeID = 26 OrElse ab.PayBillTypeID = 37)
            Dim qwer As List(Of Payment) = payments.ToList()
            Dim pIns As Payment = qwer.Find(Function(ab) ab.PayBillTypeID = 1)
            ' The Long amount is converted to UInt64, so a negative cash amount raises an overflow
            ' that ends in the Catch block.
            Dim p As UInt64 = If(pIns Is Nothing, 0, pIns.Amount)
            Dim cf As List(Of Condition) = GetConditions(taccRow, True)
            ' Conditions are sorted by Name so the ticket lists them in a stable order.
            cf.Sort(Function(x, y) StrComp(x.Name, y.Name))

            Dim co As Guid = If(taccRow("TaccID"), Guid.Empty)
            Dim cc As String = ""
            ' The FiscalPOSID setting is passed to the printer, and it stays empty when that
            ' setting is absent.
            Dim ccIndex As Integer = myConfigDataList.ToList().FindIndex(Function(md) md.ConfigName = "FiscalPOSID")
            If ccIndex > -1 Then
                cc = myConfigDataList(ccIndex).ConfigValue
            End If
            ' The external-invoice branch is the only place customerName is filled, so every other
            ' case sends an empty name to the customer thread.
            If (taccRow("ExternalType") IsNot DBNull.Value AndAlso (taccRow("Name") = ExternalPaymentType.Facture Or taccRow("Name") = ExternalPaymentType.SaveFacture)) Then
                customerText = Language.Texts(148) & "" & taccRow("Names") & vbCrLf _
                               & Language.Texts(149) & "" & taccRow("ExternalType") & vbCrLf _
                               & Language.Texts(150) & "" & taccRow("AccountTypeID") & vbCrLf _
                               & Language.Texts(151) & "" & If(taccRow("") Is DBNull.Value, taccRow(""), taccRow("")) _
                               & If(taccRow("") IsNot DBNull.Value, "" & Language.Texts(152) & "" & GetCaption(CInt(taccRow(""))), "")
                customerName = Language.Texts(148) & "" & taccRow("Names")
            Else
                If index > -1 Then
                    Dim orderNames As String = ""
                    ' The order number is the part of the RRN before the first hyphen, so RRN
                    ' "5123-7" looks up order 5123. It must be numeric or the conversion throws.
                    Dim dtOrderHistory As DataTable = ExecuteQuery("select * from dbo.OrdersHistory where OrderID = " & Convert.ToInt64(payments(index).RRN.Split("-")(0)) & "", True, True, True, 30, False, True)
                    If dtOrderHistory IsNot Nothing AndAlso dtOrderHistory.Rows.Count > 0 Then
                        orderNames = Language.Texts(153) & "" & dtOrderHistory.Rows(0)("Names")
                    End If


                    If AppConfig.Station = StationType.Restaurant Then
                        Dim payTypeNames() As String = {" ", " ", " ", " "}
                        ' cashAmount is divided with integer division to get the account ID, so
                        ' 2503 becomes 25.
                        Dim dOrderHistoriesout As DataTable = ExecuteQuery("select distinct PayBillDyanmicPaytypeID from OrdersHistory where AccountID = " & cashAmount \ 100 & " and taccid in (SELECT taccid FROM dbo.tacc WHERE tnum = " & Convert.ToInt64(payments(index).RRN.Split("-")(0)) & ")", True, True, True, 30, False, True)
                        ' The first result selects from the four-element payTypeNames, so it must
                        ' lie between 0 and 3. An empty result throws on Rows(0).
                        Dim coTDIPaymentIndex As Integer = dOrderHistoriesout.Rows(0)(0)
                        ' This amount is passed to the printer through CInt, so a value above the
                        ' Int32 range overflows.
                        orderPayAmount = payments(index).Amount
                        customerText = Language.Texts(147) & "" & taccRow("Names") & vbCrLf _
                                       & orderNames & vbCrLf _
                                       & Language.Texts(155) & "" & payments(index).RRN.Split("-")(0) & vbCrLf _
                                       & Language.Texts(154) & "" & payTypeNames(coTDIPaymentIndex) & vbCrLf _
                                       & Language.Texts(156)
                    Else
                        ' Outside restaurants the full RRN is printed, not just the order number.
                        customerText = Language.Texts(147) & "" & taccRow("Names") & vbCrLf _
                                       & orderNames & vbCrLf _
                                       & Language.Texts(155) & "" & payments(index).RRN & vbCrLf _
                                       & Language.Texts(156)
                    End If

                End If
            End If

            Dim personName As String = ""
            If taccRow("personactid") IsNot DBNull.Value AndAlso PersonTafsiliList IsNot Nothing Then
                ' The person's display name is found by matching the Tacc's personactid Guid, and
                ' it stays empty when nothing matches.
                Dim personTafsiliIndex As Integer = PersonTafsiliList.ToList().FindIndex(Function(ab) ab.PersonActID = CType(taccRow("personactid"), Guid))
                If personTafsiliIndex > -1 Then
                    personName = PersonTafsiliList(personTafsiliIndex).Name
                End If

            End If
            If AppConfig.PrintNotExit Then
                ' The Tacc is closed exactly once. Without CloseTaccAfterPrint it closes here
                ' whatever the print result, and otherwise it closes after printing only if cb1 is
                ' true.
                If Not CloseTaccAfterPrint Then
                    Dim closeResult As Object = CloseTacc(co)
                End If
                Dim cb1 As Boolean
                ' The ticket is skipped only when three things hold together: selling is off (and
                ' the save-invoice-only facture case does not apply), no order payment was found,
                ' and the name is not PayIn.
                If Not ((Not (SellSettings.SellEnabled Or (SellSettings.SaveInvoiceOnly AndAlso taccRow("Name") = ExternalPaymentType.Facture))) And index = -1 And Not (taccRow("Name") = ExternalPaymentType.PayIn)) Then
                    cb1 = PrintCustomerTicket(taccRow("TaccNum"), taccRow("Name"), sOut, taccRow("TaccTwCoun").ToString().Replace("", ""), If(taccRow("AccountTypeID") Is DBNull.Value, Nothing, taccRow("AccountTypeID")), payments.ToArray(), cf.ToArray(), If(taccRow("PrintCustomerTypeID") Is DBNull.Value, 0, taccRow("PrintCustomerTypeID")), customerText, If(taccRow("AccountID") Is DBNull.Value, 0, taccRow("AccountID")), If(taccRow("TaccTotalAmount") Is DBNull.Value, 0, taccRow("TaccTotalAmount")), False, cc, If(taccRow("customertypeid") Is DBNull.Value, 0, taccRow("customertypeid")), False, False, If(taccRow("TaccPersonNum") Is DBNull.Value, 0, taccRow("TaccPersonNum")), personName, CInt(orderPayAmount), p, 0, If(taccRow("TaccParentID") Is DBNull.Value, 0, taccRow("TaccParentID")), If(taccRow("TaccInternalParentID") Is DBNull.Value, 0, taccRow("TaccInternalParentID")))
                Else
                    ' A skipped print counts as success, so the customer copy and the later close
                    ' still run.
                    cb1 = True
                End If
                If cb1 Then
                    ' A customer copy is started only if the caller asked for one, a customer
                    ' printer exists and the computed print type differs from PayInContinueCash.
                    If printCustomer AndAlso CustomerPrinter IsNot Nothing AndAlso If(taccRow("PrintCustomerTypeID") Is DBNull.Value, 0, (taccRow("Name") = ExternalPaymentType.Facture Or taccRow("PrintCustomerTypeID"))) <> PrintCustomerType.PayInContinueCash Then
                        Dim threadArgs As ThreadArg
                        threadArgs.TaccNum = taccRow("TaccNum")
                        ' With no internal parent, the Tacc's own number is used as its parent
                        ' number.
                        threadArgs.ParentNum = If(taccRow("TaccInternalParentID") Is DBNull.Value, taccRow("TaccNum"), taccRow("TaccInternalParentID"))
                        threadArgs.TaccTwCoun = taccRow("TaccTwCoun")
                        threadArgs.TaccTDate = sOut
                        threadArgs.Ifos = cf.ToArray()
                        threadArgs.Name = taccRow("Name")
                        threadArgs.Pays = payments.ToArray
                        threadArgs.PrintTicketType = If(taccRow("PrintCustomerTypeID") Is DBNull.Value, 0, taccRow("PrintCustomerTypeID"))
                        threadArgs.TotalAmount = If(taccRow("TaccTotalAmount") Is DBNull.Value, 0, taccRow("TaccTotalAmount"))
                        threadArgs.customerName = customerName
                        threadArgs.IsSendMessage = False
                        threadArgs.CustomerTypeID = If(taccRow("customertypeid") Is DBNull.Value, 0, taccRow("customertypeid"))
                        threadArgs.IsRetPrint = False

                        Dim cbf As Thread = Nothing
                        cbf = New Thread(New ParameterizedThreadStart(AddressOf PrintCustomerThread))
                        ' The thread is not joined, so the close below and the method's return can
                        ' happen while the customer copy is still printing.
                        cbf.Start(threadArgs)
                    End If
                    If CloseTaccAfterPrint Then
                        CloseTacc(co)
                    End If
                End If
            End If
            ' This log line is written only when every step above finished without an exception.
            WriteLog(CStr(CurrentUserID) & "" & CStr(CurrentStationID) & "" & CStr(AppSession.SessionID))
        Catch ex As Exception
            ex.Source = "StartUp"
            ' The exception is logged and not rethrown, so the caller receives no sign that
            ' printing failed.
            LogError(ex, True)
        End Try
    End Sub
End Module
End Namespace
