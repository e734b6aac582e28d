' Saves a sale invoice's payment bill by flattening its lines and payments into delimited strings.
' These strings, with the invoice's header fields, go to the set_PaymentBill stored procedure. The
' invoice lines are sorted first, and each per-line list holds one value per line in the same
' position. Before the call the method sets the invoice's WorkStationOnline flag, and once the
' connection opens it sets the shared DatabaseConnected flag. It returns the procedure's first
' result set as a DataTable, or Nothing when the connection cannot be opened or any step throws,
' logging the error either way.
Imports System.Data.SqlClient
Imports RenreNo

Namespace A
    Partial Module PosDatabase

        ''' <summary>
        ''' Changes billInfo itself: its InvoiceLines list is reordered in place and
        ''' WorkStationOnline is overwritten, so callers see both after the call.
        ''' </summary>
        Function SavePaymentBill(ByVal billInfo As SaleInvoices.InvoiceRecord) As DataTable
            Try

                ' Each Sort replaces the order left by the one before it, and List.Sort is not
                ' stable, so the lines reach the database ordered by DiscountRate, with equal
                ' rates in no guaranteed order.
                billInfo.InvoiceLines.Sort(Function(x, y) x.GoodsCode.CompareTo(y.GoodsCode))
                billInfo.InvoiceLines.Sort(Function(x, y) x.PriceAmount.CompareTo(y.PriceAmount))
                billInfo.InvoiceLines.Sort(Function(x, y) x.DiscountRate.CompareTo(y.DiscountRate))

                Dim dueDates = ""
                Dim rrns = ""
                Dim portions = ""
                Dim descriptions = ""
                Dim accounts = ""
                Dim paidFlags = ""
                Dim itemIndex As Integer = 0
                Dim total As Long = 0

                ' The lists are built in parallel, so the nth entry of rrns, dueDates, portions,
                ' descriptions and accounts all come from the nth sorted line; two lines with
                ' GoodsCode A then B give rrns "A,B".
                For Each item In billInfo.InvoiceLines
                    ' The comma goes before every line but the first, so no leading or trailing
                    ' separator is left.
                    If itemIndex <> 0 Then

                        rrns &= ","
                        dueDates &= ","
                        portions &= ","
                        descriptions &= ","
                        accounts &= ","

                    End If

                    rrns &= item.GoodsCode
                    dueDates &= item.PriceAmount
                    portions &= item.RawQuantity
                    descriptions &= item.TaxRate
                    accounts &= item.DiscountRate
                    paidFlags &= item.ccc897a05e559c6e9c349ba57accc34e7

                    total = total + (CDec(item.RawQuantity) * item.PriceAmount)

                    itemIndex += 1

                Next

                dueDates &= ""
                rrns &= ""
                portions &= ""
                descriptions &= ""
                accounts &= ""
                paidFlags &= ""

                ' Any payment with PayBillTypeID 4 marks the invoice offline; a Nothing payments
                ' array, or one with no such payment, marks it online.
                If Not billInfo.InvoicePayments Is Nothing AndAlso billInfo.InvoicePayments.ToList.FindIndex(Function(pay) pay.PayBillTypeID = 4) > -1 Then

                    billInfo.WorkStationOnline = False

                Else

                    billInfo.WorkStationOnline = True

                End If

                Dim payments = ""
                ' A Nothing payment array gives no payment lines, as the check above allows.
                For i = 0 To If(billInfo.InvoicePayments Is Nothing, -1, billInfo.InvoicePayments.Length - 1)
                    If i > 0 Then payments &= ","
                    ' Each payment becomes seven pipe-separated fields in a fixed order, and
                    ' payments are joined by commas, so two payments give
                    ' "t|a|r|c|d|s|p,t|a|r|c|d|s|p".
                    payments &= billInfo.InvoicePayments(i).PayBillTypeID & "|" & billInfo.InvoicePayments(i).Amount & "|" & billInfo.InvoicePayments(i).RRN & "|" & billInfo.InvoicePayments(i).AccountID & "|" & billInfo.InvoicePayments(i).DueDate & "|" & billInfo.InvoicePayments(i).Description & "|" & billInfo.InvoicePayments(i).PayTypeID
                Next

                Dim resultTable As New DataTable

                ' The timeout text is appended directly, so BaseConnectionString must already end
                ' with a semicolon for the result to parse; CommandTimeout below separately limits
                ' the procedure call to 60 seconds.
                Using connection As New SqlConnection(BaseConnectionString & "Connection Timeout=1000;")

                    Dim command As New SqlCommand
                    command.Connection = connection
                    command.CommandTimeout = 60
                    Dim adapter As New SqlDataAdapter(command)

                    Try
                        ' A failed open is logged, recorded in DatabaseConnected and the shared
                        ' DbFailure title, message and style, and returns Nothing; the Using block
                        ' still disposes the connection.
                        connection.Open()
                    Catch ex As Exception
                        ex.Source = "PaymentBill_Set"
                        WriteErrorLog(ex, False)
                        SaleInvoices.DatabaseConnected = False
                        DbFailureTitle = "خطای سرور"
                        DbFailureMessage = "متاسفانه در برقراری ارتباط با سرور خطایی رخ داده است لطفا مجددا تست کنید"
                        DbFailureStyle = MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading

                        Return Nothing

                    End Try

                    ' Set only after a successful open, so a caller that receives Nothing can tell
                    ' a connection failure (flag False) from a later error (flag True).
                    SaleInvoices.DatabaseConnected = True
                    command.CommandType = CommandType.StoredProcedure
                    command.Parameters.Clear()
                    command.Parameters.Add("@UnitId", SqlDbType.UniqueIdentifier)
                    ' A default Guid (New Guid) is sent as NULL.
                    command.Parameters("@UnitId").Value = If(billInfo.EntryId = New Guid, DBNull.Value, billInfo.EntryId)
                    command.Parameters.Add("@Amount", SqlDbType.Int)
                    command.Parameters("@Amount").Value = billInfo.PriceAmount
                    command.Parameters.Add("@Barcode", SqlDbType.NVarChar)
                    ' A barcode made only of tabs and pipes, such as "|<tab>|", counts as empty
                    ' and is sent as NULL; otherwise the original string, tabs and pipes included,
                    ' is sent.
                    command.Parameters("@Barcode").Value = If(billInfo.BillBarcode Is Nothing OrElse billInfo.BillBarcode.Replace(vbTab, "").Replace("|", "") = "", DBNull.Value, billInfo.BillBarcode)
                    command.Parameters.Add("@PayBillTypeID", SqlDbType.Int)
                    command.Parameters("@PayBillTypeID").Value = billInfo.c86bf9c6366cc1833974872fbb02b199d
                    ' Zero means unset for these codes and is sent as NULL, the same rule used for
                    ' OtherDebtKind, YearNumber and the status field below.
                    command.Parameters.Add("@PayTypeID", SqlDbType.Int).Value = If(billInfo.PayTypeCode = 0, DBNull.Value, billInfo.PayTypeCode)
                    command.Parameters.Add("@ShPayTypeId", SqlDbType.Int).Value = If(billInfo.ShPayTypeCode = 0, DBNull.Value, billInfo.ShPayTypeCode)
                    command.Parameters.Add("@UserID", SqlDbType.Int)
                    command.Parameters("@UserID").Value = billInfo.InvoiceCustomer.CustomerNumber

                    command.Parameters.Add("@DueDates", SqlDbType.VarChar)
                    command.Parameters("@DueDates").Value = dueDates
                    command.Parameters.Add("@RRNs", SqlDbType.VarChar)
                    command.Parameters("@RRNs").Value = rrns
                    command.Parameters.Add("@Portion", SqlDbType.VarChar)
                    command.Parameters("@Portion").Value = portions
                    command.Parameters.Add("@Account", SqlDbType.VarChar)
                    ' With no invoice lines, accounts stays empty and is sent as NULL, while the
                    ' other line lists go as empty strings.
                    command.Parameters("@Account").Value = IIf(accounts = "", DBNull.Value, accounts)

                    command.Parameters.Add("@Descriptions", SqlDbType.VarChar)
                    command.Parameters("@Descriptions").Value = IIf(descriptions Is Nothing, DBNull.Value, descriptions)
                    command.Parameters.Add("@isPaid", SqlDbType.NVarChar)
                    command.Parameters("@isPaid").Value = IIf(paidFlags Is Nothing, DBNull.Value, paidFlags)

                    command.Parameters.Add("@Is114", SqlDbType.Bit)
                    command.Parameters("@Is114").Value = billInfo.Is114Pay
                    command.Parameters.Add("@isHelper", SqlDbType.Bit)
                    ' @isHelper is sent as NULL on every call.
                    command.Parameters("@isHelper").Value = DBNull.Value
                    command.Parameters.Add("@DebtID", SqlDbType.BigInt)
                    command.Parameters("@DebtID").Value = billInfo.c40e3f2b71ebb5ab94080980a181985bb
                    command.Parameters.Add("@BarcodeIdentifier", SqlDbType.BigInt)
                    command.Parameters("@BarcodeIdentifier").Value = billInfo.BarcodeIdNumber
                    command.Parameters.Add("@FireInsTodayId", SqlDbType.BigInt)
                    command.Parameters("@FireInsTodayId").Value = billInfo.FireInsTodayCode
                    command.Parameters.Add("@OtherDebtType", SqlDbType.TinyInt)
                    command.Parameters("@OtherDebtType").Value = If(billInfo.OtherDebtKind = 0, DBNull.Value, billInfo.OtherDebtKind)

                    command.Parameters.Add("@OtherDebtStatus", SqlDbType.TinyInt)
                    command.Parameters("@OtherDebtStatus").Value = If(billInfo.c721d57809c068ed7895efed83fc39d3d = 0, DBNull.Value, billInfo.c721d57809c068ed7895efed83fc39d3d)
                    command.Parameters.Add("@YearNo", SqlDbType.TinyInt)
                    command.Parameters("@YearNo").Value = If(billInfo.YearNumber = 0, DBNull.Value, billInfo.YearNumber)

                    command.Parameters.Add("@AccountId", SqlDbType.Int)
                    command.Parameters("@AccountId").Value = billInfo.ceee7d19c818d3be54bc0ef497701db7f
                    command.Parameters.Add("@Payments", SqlDbType.VarChar)
                    command.Parameters("@Payments").Value = payments
                    command.Parameters.Add("@BillID", SqlDbType.NVarChar)
                    command.Parameters("@BillID").Value = IIf(billInfo.c492122916e71555a4cb39ac8976eb1dd Is Nothing, DBNull.Value, billInfo.c492122916e71555a4cb39ac8976eb1dd)
                    command.Parameters.Add("@PaymentID", SqlDbType.NVarChar)
                    command.Parameters("@PaymentID").Value = IIf(billInfo.PaymentCode Is Nothing, DBNull.Value, billInfo.PaymentCode)

                    command.Parameters.Add("@MunicipalID", SqlDbType.NVarChar)
                    ' Only pipes are stripped here, unlike the barcode fields, so a code made of
                    ' tabs alone is sent as it is.
                    command.Parameters("@MunicipalID").Value = IIf(billInfo.MunicipalCode Is Nothing OrElse billInfo.MunicipalCode.Replace("|", "") = "", DBNull.Value, billInfo.MunicipalCode)

                    command.Parameters.Add("@PaymentID_Main", SqlDbType.BigInt)
                    command.Parameters("@PaymentID_Main").Value = billInfo.c5c2c81f763f82f0df4135063697901ef
                    command.Parameters.Add("@BarcodeOwner", SqlDbType.NVarChar)
                    command.Parameters("@BarcodeOwner").Value = If(billInfo.BillBarcodeOwner Is Nothing OrElse billInfo.BillBarcodeOwner.Replace(vbTab, "").Replace("|", "") = "", DBNull.Value, billInfo.BillBarcodeOwner)

                    command.Parameters.Add("@BillInfoID", SqlDbType.BigInt)
                    command.Parameters("@BillInfoID").Value = billInfo.BillInfoCode
                    command.Parameters.Add("@BillID_Main", SqlDbType.BigInt)
                    command.Parameters("@BillID_Main").Value = billInfo.MainBillCode
                    command.Parameters.Add("@PeyId", SqlDbType.NVarChar)
                    ' Carries the same PaymentCode as @PaymentID, but only when it has at least
                    ' five characters; "1234" goes to @PaymentID and NULL here.
                    command.Parameters("@PeyId").Value = IIf(billInfo.PaymentCode Is Nothing OrElse billInfo.PaymentCode.Length < 5, DBNull.Value, billInfo.PaymentCode)

                    command.CommandText = "set_PaymentBill"
                    ' Fill runs the procedure on the already open connection and loads its first
                    ' result set into resultTable. Fill leaves a connection it did not open still
                    ' open, so it is closed explicitly.
                    Dim rowCount As Integer = adapter.Fill(resultTable)

                    connection.Close()

                End Using

                Return resultTable
            Catch ex As Exception
                ' Any other failure, such as a Nothing InvoiceCustomer or a value that does not
                ' fit its parameter type, is logged and also returns Nothing, leaving
                ' DatabaseConnected as it stood.
                ex.Source = "set_PaymentBill"
                WriteErrorLog(ex, True)
                Return Nothing
            End Try

        End Function

    End Module
End Namespace
