' Sends a sale's bills and payments to the database as delimited strings and returns what the
' stored procedure gives back. SetBillAmountOfSale packs each bill field into its own
' pipe-delimited list and each payment into a comma-and-pipe record. It sets obSale.Paid from the
' payment types, then passes these lists and the sale's scalar fields to
' usp_xrm_SaveAndReturnBillsForSaleObject. It fills a DataTable from the result and returns
' Nothing if anything fails.
Namespace A
Partial Module modDB
#Region "DB Variables"
    'DataBase

#End Region
#Region "DB Functions"
    ''' <summary>
    ''' Set Bill Amount Of Sale
    ''' </summary>
    ''' <param name="obSale"></param>
    ''' <returns>DataTable</returns>
    Public Function SetBillAmountOfSale(ByVal obSale As Sales.SaleObject) As DataTable
        Dim addAmount = 0
        ' Every per-bill list starts with a leading pipe and gets a closing pipe after the loop.
        ' For bills with invoice numbers A and B the list becomes "|A|B|", and with no bills it is
        ' "||".
        Dim invoiceNums As String = "|"
        Dim quantities As String = "|"
        Dim amounts As String = "|"
        Dim rrns As String = "|"
        Dim descriptions2 As String = "|"
        Dim billTypes As String = "|"
        Dim cardNumbers As String = "|"
        Dim billCount As Integer = 0
        Dim totalAmount As Int64 = 0
        Dim sPayments As String = ""
        For Each bill In obSale.Bills
            ' The Integer is read as a Boolean, so the separator goes before every bill except the
            ' first.
            If billCount Then
                invoiceNums &= "|"
                quantities &= "|"
                amounts &= "|"
                rrns &= "|"
                billTypes &= "|"
                cardNumbers &= "|"
                descriptions2 &= "|"
            End If
            invoiceNums &= bill.InvoiceNum
            ' When obSale.Number is 6 the quantity is sent negated. For example, a quantity of 3
            ' becomes "-3" in the list.
            quantities &= CInt(If(obSale.Number = 6, -1, 1)) * bill.Quantity
            amounts &= (bill.Amount + CType(addAmount, Decimal))
            rrns &= bill.RRN
            billTypes &= bill.BillType
            cardNumbers &= bill.CardNumber
            descriptions2 &= bill.DescriptionNo2
            ' Convert.ToInt64 rounds the Decimal running sum to the nearest whole number on each
            ' bill, so fractions are rounded at every step rather than once at the end.
            totalAmount = Convert.ToInt64(totalAmount + (bill.Amount + CType(addAmount, Decimal)) * bill.Quantity)
            billCount += 1
        Next
        invoiceNums &= "|"
        quantities &= "|"
        amounts &= "|"
        rrns &= "|"
        billTypes &= "|"
        cardNumbers &= "|"
        descriptions2 &= "|"
        ' Paid is False if any payment has the Credit type, and True otherwise, including when
        ' Payments is Nothing.
        If obSale.Payments IsNot Nothing AndAlso obSale.Payments.ToList.FindIndex(Function(c) c.PayBillTypeID = PayBillType.Credit) > -1 Then
            obSale.Paid = False
        Else
            obSale.Paid = True
        End If
        sPayments = ""
        Try
            ' If Payments is Nothing the upper bound is -1, so the loop does not run and sPayments
            ' stays empty. Each payment becomes seven comma-separated fields in a fixed order, and
            ' payments are joined by pipes.
            For i = 0 To If(obSale.Payments Is Nothing, -1, obSale.Payments.Length - 1)
                If i > 0 Then sPayments &= "|"
                sPayments &= obSale.Payments(i).PayBillTypeID
                sPayments &= "," & obSale.Payments(i).Amount
                sPayments &= "," & obSale.Payments(i).RRN
                sPayments &= "," & obSale.Payments(i).AccountID
                sPayments &= "," & obSale.Payments(i).DueDate
                sPayments &= "," & obSale.Payments(i).Description
                sPayments &= "," & obSale.Payments(i).PayTypeID
            Next

            Dim dt As New DataTable
            ' The Using block disposes the connection even when Fill throws and the outer Catch
            ' takes over.
            Using cn As New SqlClient.SqlConnection(ConnectionString & "")
                Dim cmd As New SqlClient.SqlCommand
                cmd.Connection = cn
                cmd.CommandTimeout = 60
                Dim da As New SqlClient.SqlDataAdapter(cmd)
                ' A failed open is handled here rather than by the outer Catch. It marks
                ' ActivationClass.IsConnected False and fills the module-level message fields for
                ' the caller to show. It logs with False instead of True.
                Try
                    cn.Open()
                Catch ex As Exception
                    ex.Source = "563d39a8855feca1ee27a8e18db94b994"
                    LogError(ex, False)
                    ActivationClass.IsConnected = False
                    MessageTitle = "Error"
                    MessageText = "Connection to the database failed."
                    MessageStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
                    Return Nothing
                End Try
                ' The connected flag is set True only after a successful open.
                ActivationClass.IsConnected = True

                cmd.CommandType = System.Data.CommandType.StoredProcedure
                cmd.Parameters.Clear()

                Dim ctBill_ID =
                        cmd.Parameters.Add(
                            "@ctBill_ID", SqlDbType.UniqueIdentifier)
                cmd.Parameters(
                    "@ctBill_ID").Value = obSale.ctBill_ID
                Dim InvoiceNum =
                        cmd.Parameters.Add(
                            "@InvoiceNum", SqlDbType.VarChar)
                cmd.Parameters(
                    "@InvoiceNum").Value = invoiceNums
                Dim Amount =
                        cmd.Parameters.Add(
                            "@Amount", SqlDbType.VarChar)
                cmd.Parameters(
                    "@Amount").Value = amounts
                Dim RRN =
                        cmd.Parameters.Add(
                            "@RRN", SqlDbType.VarChar)
                cmd.Parameters("@RRN").Value = If(rrns = "",
                                                  Nothing, rrns)
                cmd.Parameters.Add("@CardNumber", SqlDbType.VarChar)
                cmd.Parameters("@CardNumber").Value = cardNumbers
                Dim Description =
                        cmd.Parameters.Add("@Description", SqlDbType.NVarChar)
                cmd.Parameters("@Description").Value = obSale.Description
                cmd.Parameters.Add("@DescriptionNo2", SqlDbType.NVarChar)
                cmd.Parameters("@DescriptionNo2").Value = descriptions2
                Dim Referall =
                        cmd.Parameters.Add(
                            "@Referall", SqlDbType.BigInt)
                cmd.Parameters("@Referall").Value = obSale.ZPoint
                Dim Number =
                        cmd.Parameters.Add(
                            "@Number", SqlDbType.Int)
                cmd.Parameters(
                    "@Number").Value = obSale.Number
                Dim Paid =
                        cmd.Parameters.Add(
                            "@Paid", SqlDbType.Bit)
                cmd.Parameters(
                    "@Paid").Value = obSale.Paid
                cmd.Parameters.Add("@ID", SqlDbType.BigInt)
                cmd.Parameters(
                    "@ID").Value = obSale.ID
                cmd.Parameters.Add("@SaleID", SqlDbType.Int)
                cmd.Parameters("@SaleID").Value = obSale.SaleID
                cmd.Parameters.Add("@Payments", SqlDbType.VarChar)
                cmd.Parameters("@Payments").Value = sPayments
                Dim RefTableUID =
                        cmd.Parameters.Add(
                            "@RefTableUID", SqlDbType.Int)
                cmd.Parameters("@RefTableUID").Value = obSale.RefTableUID
                Dim RefTableRecID =
                        cmd.Parameters.Add(
                            "@RefTableRecID", SqlDbType.Int)
                ' A RefTableRecID of 0 is sent as SQL NULL; any other value is passed as is.
                cmd.Parameters(
                    "@RefTableRecID").Value = IIf(obSale.RefTableRecID = 0,
                                                 System.DBNull.Value, obSale.RefTableRecID)
                cmd.Parameters.Add(
                            "@Spare", SqlDbType.VarChar)
                ' @Spare is always sent as NULL.
                cmd.Parameters(
                    "@Spare").Value = DBNull.Value

                cmd.CommandText = "usp_xrm_SaveAndReturnBillsForSaleObject"

                ' The connection is already open, so Fill leaves it open and the explicit Close
                ' below releases it.
                Dim rowCount =
                        da.Fill(dt)

                cn.Close()
            End Using
            Return dt
        Catch ex As Exception
            ex.Source = "SetBillAmountOfSale"
            LogError(ex, True)
            Return Nothing
        End Try

    End Function

#End Region
End Module
End Namespace
