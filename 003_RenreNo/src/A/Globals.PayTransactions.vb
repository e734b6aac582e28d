' Writes a payment transaction and its bills to the database through the InsertPayTransBill stored
' procedure, and returns the result set the procedure produces. Each per-bill field is flattened
' into its own comma-separated string, and the positions in these strings line up bill by bill.
' Bill types are packed into a single string using commas and hash signs. The terminal code comes
' from the module-level Terminal setting, so Terminal must be assigned before the call. Once
' packing of the bill types begins, any failure is logged and the caller gets Nothing.
Imports System.Data.SqlClient
Imports TaxCollectData.Library

Namespace A
Partial Module Globals
    Public Terminal As TerminalSettings

    Public Function InsertPayTransBill(trans As PayService.PayRequest) As DataTable
        ' Each of these strings gathers one field across all bills, so position n in every list
        ' belongs to the same bill.
        Dim amounts, payTypes, batchNos, accountNos, codes, referenceNos As String, index As Integer = 0, total As Long = 0, rrns As String, accountIds As String, descriptions As String, billTypes As String
        Dim batchOffset As Integer

        ' The bill loop below runs outside the Try. A null Bills collection, or a BatchNo that
        ' CDec cannot convert, therefore throws to the caller instead of returning Nothing.
        amounts = ""
        payTypes = "" ''PayType
        batchNos = ""
        accountNos = ""
        codes = ""
        referenceNos = ""
        rrns = "" ''RRN
        accountIds = "" ''AccountID
        descriptions = "" ''Description

        ''Loop through collection of Bills
        For Each bill As BillItem In trans.Bills
            ' A comma goes before every bill except the first, so three bills give "a,b,c" with no
            ' leading or trailing comma.
            If index <> 0 Then
                payTypes &= "," : codes &= "," : referenceNos &= "," : amounts &= "," : batchNos &= "," : accountNos &= "," : rrns &= "," : accountIds &= "," : descriptions &= ","
            End If

            payTypes &= bill.PayType
            rrns &= bill.RRN
            accountIds &= bill.AccountID
            ' A missing description becomes an empty slot, which keeps later descriptions in their
            ' positions.
            descriptions &= If(bill.Description IsNot Nothing, bill.Description, "")
            ' Categories 6 and 8 store the amount negated. An Amount of 500 is appended as -500
            ' under Category 6, and as 500 under any other category.
            amounts &= (If(trans.Category = 6 Or trans.Category = 8, -1, 1) * bill.Amount)
            batchNos &= CDec(bill.BatchNo) + batchOffset
            codes &= bill.Code
            referenceNos &= bill.ReferenceNo
            accountNos &= bill.AccountNo

            total = Convert.ToInt64(total + (CDec(bill.BatchNo) + batchOffset) * bill.Amount)
            index += 1

        Next

        ' Each per-bill list ends with a single quote character after its last value.
        payTypes &= "'"
        codes &= "'"
        referenceNos &= "'"
        amounts &= "'"
        batchNos &= "'"
        accountNos &= "'"
        rrns &= "'"
        accountIds &= "'"
        descriptions &= "'"

        billTypes = ""
        Try
            ' Each bill type becomes
            ' PayBillTypeID#Amount#RRN#AccountID#DueDate#Description#PayTypeID, and the entries
            ' are joined by commas, so two types give "id1#...#pt1,id2#...#pt2". An empty
            ' BillTypes array leaves the string empty.
            For billIndex As Integer = 0 To trans.BillTypes.Length - 1
                If billIndex > 0 Then
                    billTypes &= ","
                End If
                billTypes &= trans.BillTypes(billIndex).PayBillTypeID
                billTypes &= "#" & trans.BillTypes(billIndex).Amount
                billTypes &= "#" & trans.BillTypes(billIndex).RRN
                billTypes &= "#" & trans.BillTypes(billIndex).AccountID
                billTypes &= "#" & trans.BillTypes(billIndex).DueDate
                billTypes &= "#" & trans.BillTypes(billIndex).Description
                billTypes &= "#" & CInt(trans.BillTypes(billIndex).PayTypeID)
            Next

            Dim ds As New DataTable
            Using connection As New SqlConnection(ConnectionString & "")
                Dim command As New SqlCommand()
                command.Connection = connection
                command.CommandTimeout = 60
                Dim da As New SqlDataAdapter(command)
                ' A failed open is handled here, not in the outer Catch. It is logged with False
                ' instead of True, sets ActivationClass.IsConnected to false, fills the message
                ' fields and returns Nothing.
                Try
                    connection.Open()
                Catch ex As Exception
                    ex.Source = ""
                    LogError(ex, False)
                    ActivationClass.IsConnected = False
                    MessageTitle = ""
                    MessageText = ""
                    MessageStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
                    Return Nothing
                End Try
                ' Reached only after the connection opens successfully.
                ActivationClass.IsConnected = True
                command.CommandTimeout = 60
                command.CommandType = CommandType.StoredProcedure
                ' Parameters are added in a fixed order, and the procedure name is set last, just
                ' before Fill.
                command.Parameters.Clear()
                command.Parameters.Add("@TransID", SqlDbType.UniqueIdentifier)
                command.Parameters("@TransID").Value = trans.TransID
                ' The lists are bound as follows: payTypes to @PayType, batchNos to @Batch,
                ' amounts to @InvoiceNo, accountNos to @AcctId, codes to @DueDate, referenceNos to
                ' @RRN, rrns to @BankCode, accountIds to @Description and descriptions to
                ' @PayDesc.
                command.Parameters.Add("@PayType", SqlDbType.VarChar)
                command.Parameters("@PayType").Value = payTypes
                command.Parameters.Add("@Batch", SqlDbType.VarChar)
                command.Parameters("@Batch").Value = batchNos
                command.Parameters.Add("@InvoiceNo", SqlDbType.VarChar)
                command.Parameters("@InvoiceNo").Value = amounts
                command.Parameters.Add("@AcctId", SqlDbType.VarChar)
                command.Parameters("@AcctId").Value = If(accountNos = "", Nothing, accountNos)
                command.Parameters.Add("@Category", SqlDbType.Int)
                command.Parameters("@Category").Value = trans.Category
                command.Parameters.Add("@Success", SqlDbType.Bit)
                command.Parameters("@Success").Value = trans.Success
                command.Parameters.Add("@Refunded", SqlDbType.Bit)
                command.Parameters("@Refunded").Value = trans.Refunded
                command.Parameters.Add("@PayTypeID", SqlDbType.Int)
                ' A zero ID is sent as database NULL. The same applies below to the merchant,
                ' merchant channel and business type IDs.
                command.Parameters("@PayTypeID").Value = IIf(trans.PaymentType.ID = 0, DBNull.Value, trans.PaymentType.ID)
                command.Parameters.Add("@Reffno", SqlDbType.BigInt)
                command.Parameters("@Reffno").Value = trans.ReferenceNo
                command.Parameters.Add("@WSAPI", SqlDbType.Int)
                command.Parameters("@WSAPI").Value = trans.WebServiceApi
                command.Parameters.Add("@TerminalNo", SqlDbType.Int)
                command.Parameters("@TerminalNo").Value = Terminal.Code
                command.Parameters.Add("@BillTypeID", SqlDbType.VarChar)
                command.Parameters("@BillTypeID").Value = billTypes
                command.Parameters.Add("@CardTypeID", SqlDbType.Int)
                command.Parameters("@CardTypeID").Value = trans.CardTypeID
                command.Parameters.Add("@ShowTrans", SqlDbType.Bit)
                command.Parameters("@ShowTrans").Value = trans.ShowTrans
                command.Parameters.Add("@DueDate", SqlDbType.VarChar)
                command.Parameters("@DueDate").Value = codes
                command.Parameters.Add("@TraceNo", SqlDbType.BigInt)
                command.Parameters("@TraceNo").Value = trans.TraceNo
                command.Parameters.Add("@RRN", SqlDbType.VarChar)
                command.Parameters("@RRN").Value = referenceNos
                command.Parameters.Add("@BankCode", SqlDbType.VarChar)
                command.Parameters("@BankCode").Value = rrns
                command.Parameters.Add("@Description", SqlDbType.VarChar)
                command.Parameters("@Description").Value = accountIds
                command.Parameters.Add("@MerchantID", SqlDbType.Int)
                command.Parameters("@MerchantID").Value = IIf(trans.MerchantID = 0, DBNull.Value, trans.MerchantID)
                command.Parameters.Add("@MerchantChannelID", SqlDbType.Int)
                command.Parameters("@MerchantChannelID").Value = IIf(trans.MerchantChannelID = 0, DBNull.Value, trans.MerchantChannelID)
                command.Parameters.Add("@BusinessTypeID", SqlDbType.Int)
                command.Parameters("@BusinessTypeID").Value = IIf(trans.BusinessTypeID = 0, DBNull.Value, trans.BusinessTypeID)
                command.Parameters.Add("@CardNo", SqlDbType.NVarChar)
                command.Parameters("@CardNo").Value = trans.CardNo
                command.Parameters.Add("@PayDesc", SqlDbType.NVarChar)
                command.Parameters("@PayDesc").Value = descriptions
                command.Parameters.Add("@ApproveCode", SqlDbType.VarChar)
                ' The approval code is always sent as NULL.
                command.Parameters("@ApproveCode").Value = DBNull.Value
                command.Parameters.Add("@TerminalUsageTypeID", SqlDbType.Int)
                command.Parameters("@TerminalUsageTypeID").Value = trans.TerminalUsageTypeID
                command.CommandText = "InsertPayTransBill"
                ' Fill runs the procedure and loads any rows it returns into ds. The returned row
                ' count is not used afterward.
                Dim returnValue As Integer = da.Fill(ds)
                connection.Close()
            End Using
            InsertPayTransBill = ds
        Catch ex As Exception
            ' Any other exception, including one raised while reading BillTypes or Terminal, is
            ' logged with True, and the caller receives Nothing.
            ex.Source = "InsertPayTransBill"
            LogError(ex, True)
            InsertPayTransBill = Nothing
        End Try
    End Function
End Module
End Namespace
